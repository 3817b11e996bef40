Imports System.Reflection

''' <summary>Each task of the window, run from its control, with the rules it rests on.</summary>
Public Class ControlTests
    ''' <summary>
    ''' Calls a protected Control method such as OnKeyDown or OnLostFocus by reflection, so the
    ''' control's handlers run as if the event came from input, with no message loop or focus
    ''' needed.
    ''' </summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal handler As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    <Fact>
    Public Sub LinkedAccountIsShownAtOnceOverTheRestoredRange()
        ' Reopen shows 1100 over 1–30 Nov 2026 in a first window, then opens a second window on
        ' the same startup folder with sLinkDoc "1100". The account and its rows come up without a
        ' Show click.
        Using frm = Reopen(linkDoc:="1100")
            Assert.Equal("Cash", frm.acctcdfm_desc.Text)
            ' The opening row carries the range start as its date, branch 0, a blank type and
            ' number, and the opening debit 100 as the balance.
            Assert.Equal("2026-11-01|0|||100|0|100", Rows(frm)(0))
            Assert.Equal(5, frm.DataGridView1.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub LookupPickFillsCodeAndDescriptionAndClosingKeepsTheCode()
        Using frm = Ledger.Open()
            Dim listed As String() = Nothing
            ' The answer reads the codes the lookup lists, then double-clicks the third row (index
            ' 2). HelpShow returns that row's acctcode as the pick.
            Answering(Sub() frm.h_acctcdfm.PerformClick(),
                Sub(f)
                    Dim grid = CType(f.Controls(0), DataGridView)
                    listed = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("acctcode").Value.ToString()).ToArray()
                    DoubleClickRow(grid, 2)
                End Sub)
            ' Only the active accounts of branch 1 are listed, in code order.
            Assert.Equal({"1100", "2100", "3100"}, listed)
            Assert.Equal("3100", frm.acctcdfm.Text)
            Assert.Equal("Bank", frm.acctcdfm_desc.Text)

            frm.acctcdfm.Text = "2100"
            ' F2 opens the lookup again, and the timer closes it without a pick. HelpShow then
            ' returns currentvalue, so the code stays "2100" and only one window is seen.
            Dim seen = Answering(Sub() Raise(frm.acctcdfm, "OnKeyDown", New KeyEventArgs(Keys.F2)))
            Assert.Equal(1, seen.Count)
            Assert.Equal("2100", frm.acctcdfm.Text)
            Assert.Equal("Sales", frm.acctcdfm_desc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DescriptionFollowsTheCodeAndAnUnknownCodeKeepsThePrevious()
        Using frm = Ledger.Open()
            frm.acctcdfm.Text = "3100"
            Assert.Equal("Bank", frm.acctcdfm_desc.Text)
            ' 4100 is not among the listed accounts, so the description keeps the last one found.
            frm.acctcdfm.Text = "4100"
            Assert.Equal("Bank", frm.acctcdfm_desc.Text)
            frm.acctcdfm.Text = "2100"
            frm.acctcdfm_desc.Text = ""
            ' With the description cleared by hand, losing focus looks the code up again.
            Raise(frm.acctcdfm, "OnLostFocus", EventArgs.Empty)
            Assert.Equal("Sales", frm.acctcdfm_desc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShowKeepsTheDayLimitAndNeedsABranch()
        Using frm = Ledger.Open()
            ' The limit is 30 days. A start 29 days back is the earliest date accepted, so no
            ' message appears and datefm is kept.
            sReportLimitDays = 30
            frm.datefm.Value = Today.AddDays(-29)
            frm.dateto.Value = Today
            Assert.Empty(Answering(Sub() frm.cmdShowReport.PerformClick()))
            Assert.Equal(Today.AddDays(-29), frm.datefm.Value.Date)

            frm.datefm.Value = Today.AddDays(-30)
            ' The grid is emptied first, so the zero-row check below proves that the rejected Show
            ' filled nothing.
            frm.DataGridView1.DataSource = Nothing
            Dim seen = Answering(Sub() frm.cmdShowReport.PerformClick())
            ' A start 30 days back is refused. The message names Today−29, which comes from limit
            ' 30 minus 1.
            Assert.Equal({"Please dont use date beyond { " & Format(Today.AddDays(-29), sDtFormatMMM) & " } "}, seen)
            Assert.Equal(Today.AddDays(-29), frm.datefm.Value.Date)
            ' On refusal, datefm is reset to the earliest allowed day and dateto to tomorrow, so
            ' the next click (333) passes.
            Assert.Equal(Today.AddDays(1), frm.dateto.Value.Date)
            Assert.Equal(0, frm.DataGridView1.RowCount)
            Assert.Empty(Answering(Sub() frm.cmdShowReport.PerformClick()))

            ' With the limit at 0, the November 2026 range is accepted whatever today's date is.
            sReportLimitDays = 0
            Show(frm, "1100", 1)
            Assert.Equal(3, frm.DataGridView1.RowCount)
            ' Show saves the range start in parameters/datefm.txt as yyyy-MM-dd, which is what
            ' Reopen later restores.
            Assert.Equal("2026-11-01", IO.File.ReadAllText(IO.Path.Combine(sStartupPath, "parameters", "datefm.txt")))

            ' With no branch checked, Show stops with a message and leaves the previous three rows
            ' in place.
            seen = Answering(Sub() Show(frm, "2100"))
            Assert.Equal({"Invalid Branch Selection!"}, seen)
            Assert.Equal(3, frm.DataGridView1.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub BlankCodeTakesTheLowestAccountAndExcludeOpeningDropsTheOpening()
        Using frm = Ledger.Open()
            frm.ExcludeOpening.Checked = True
            ' A blank code takes the lowest active account, 1100. Excluding the opening row, the
            ' running balance starts at 0, so the first row's balance is its own 250.75.
            Show(frm, "", 1, 2)
            Assert.Equal("1100", frm.acctcdfm.Text)
            Assert.Equal("2026-11-03|1|JV|2|250.75|0|250.75", Rows(frm)(0))
            ' The debit total is 250.75 + 12.5 = 263.25, and 263.25 − 30 = 233.25. Both are 100
            ' less than with the opening included.
            Assert.Equal("263.25 30.00 233.25", Totals(frm))
        End Using
    End Sub

    <Fact>
    Public Sub NavigationStepsThroughTheActiveAccountsAndClearsPastEitherEnd()
        Using frm = Ledger.Open()
            Show(frm, "1100", 1)
            Dim steps As New List(Of String)
            For Each button In {frm.BForward, frm.BForward, frm.BForward, frm.BLast, frm.BBack, frm.BFirst, frm.BBack}
                button.PerformClick()
                steps.Add(frm.acctcdfm.Text & " " & frm.acctcdfm_desc.Text & " " & frm.DataGridView1.RowCount)
            Next
            ' Forward walks 1100, 2100, 3100 in code order. One step past the last account clears
            ' the code, keeps the old description and empties the grid. Last, Back and First come
            ' back, and Back before 1100 clears again.
            Assert.Equal({"2100 Sales 1", "3100 Bank 1", " Bank 0", "3100 Bank 1", "2100 Sales 1", "1100 Cash 3", " Cash 0"}, steps)
        End Using
    End Sub

    <Fact>
    Public Sub BranchButtonsCheckAllOrOnlyTheUsersBranch()
        Using frm = Ledger.Open()
            frm.BranAll.PerformClick()
            ' BranAll checks all three branches. BranDefault then leaves only sBranCode 1.
            Assert.Equal(3, frm.BranchList.CheckedItems.Count)
            frm.BranDefault.PerformClick()
            Assert.Equal({"1 - Head Office"}, frm.BranchList.CheckedItems.Cast(Of Object).Select(Function(x) x.ToString()))
            frm.acctcdfm.Text = "1100"
            frm.datefm.Value = #11/1/2026#
            frm.dateto.Value = #11/30/2026#
            frm.cmdShowReport.PerformClick()
            ' With branch 1 alone, branch 2's credit of 30 drops out. The debit is 100 + 250.75 +
            ' 12.5 = 363.25, and it is shown with a credit of "00.00".
            Assert.Equal("363.25 00.00 363.25", Totals(frm))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheSourceVoucherButNotOnTheOpeningRow()
        Using frm = Ledger.Open()
            Show(frm, "1100", 1)
            Dim lines As String() = Nothing
            ' Row 1 is JV 2, and its source-voucher list is titled with the type and number. The
            ' answer reads its two lines.
            Dim seen = Answering(Sub() DoubleClickRow(frm.DataGridView1, 1),
                Sub(f) lines = CType(f.Controls(0), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("acctcode").Value & " " & r.Cells("debit").Value & " " & r.Cells("credit").Value)).ToArray())
            Assert.Equal({"JV 2"}, seen)
            Assert.Equal({"1100 250.75 0", "2100 0 250.75"}, lines)
            ' Row 0 is the opening row, which has no voucher lines, so no window opens.
            Assert.Empty(Answering(Sub() DoubleClickRow(frm.DataGridView1, 0)))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewAndPrintShowTheGridAsHtml()
        Using frm = Ledger.Open()
            ' With nothing shown, Preview gives a message instead of a report.
            Assert.Equal({"Data not exist for selected criteria"}, Answering(Sub() frm.cmdPrvw.PerformClick()))
            Show(frm, "1100", 1, 2)
            For Each button In {frm.cmdPrvw, frm.cmdPrnt}
                Assert.Equal({"General Ledger"}, Answering(Sub() button.PerformClick()))
            Next
            ' Mono's WebBrowser keeps no DocumentText: the HTML is read from the form that built it.
            Dim html As String = GetType(GLViewLdgr_Ctrl).GetMethod("ConvertToHtmlFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
            ' The company name is HTML-escaped ("&" becomes "&amp;"). The period uses dd-MMM-yyyy,
            ' while row dates use dd-MM-yyyy.
            Assert.Contains("<h1>Demo &amp; Co</center></h1>", html)
            Assert.Contains("For the Period : 01-Nov-2026 - 30-Nov-2026", html)
            Assert.Contains("Account : 1100 - Cash", html)
            Assert.Contains(">05-11-2026</td>", html)
            Assert.Contains("<td align='right' valign='top' style='border: solid 1px blue;'>250.75</td>", html)
            Assert.Contains("Total : </td>", html)
            Assert.Contains(">333.25</td></tr></table>", html)
            Assert.True(frm.cmdPrnt.Visible)
        End Using
        ' With the fourth character of sAccess set to 0, the Print button is hidden. The default
        ' "1111111" shows it.
        Using frm = Ledger.Open(access:="1110111")
            Assert.False(frm.cmdPrnt.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CloseButtonAndBothExitMenusCloseTheWindow()
        Dim frm As GLViewLdgr_Ctrl = Nothing
        ' A new window is opened for each command, because each of the three commands disposes the
        ' one before.
        For Each click As Action In {Sub() frm.cmdExt.PerformClick(), Sub() frm.ExitToolStripMenuItem2.PerformClick(), Sub() frm.ExitToolStripMenuItem.PerformClick()}
            frm = Ledger.Open()
            click()
            Assert.True(frm.IsDisposed)
        Next
    End Sub

    <Fact>
    Public Sub EnterMovesToTheNextField()
        ' Mono runs ProcessCmdKey only in a real message loop, and SendKeys goes to the window that
        ' the window manager made active: the test command starts one.
        Dim frm = Ledger.Open()
        Dim focused As New List(Of String)
        Dim ticks As Integer
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick,
                Sub()
                    ticks += 1
                    If ticks = 1 Then frm.Activate() : frm.acctcdfm.Focus()
                    If ticks > 1 Then focused.Add(frm.ActiveControl.Name)
                    ' Tick 1 activates the window, focuses the code box and sends Enter. Ticks 2
                    ' and 3 record the focused control and send Enter. Tick 4 records the last one
                    ' and closes, which gives three names.
                    If ticks < 4 Then SendKeys.Send("{ENTER}") Else frm.Close()
                End Sub
            timer.Start()
            Application.Run(frm)
        End Using
        Assert.Equal({"datefm", "dateto", "BranchList"}, focused)
    End Sub
End Class
