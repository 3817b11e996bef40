''' <summary>Opening the window and Show, as the host runs them.</summary>
Public Class ViewerTests
    <Fact>
    Public Sub OpeningRestoresTheSavedRangeAndChecksOnlyTheUsersBranch()
        ' The second window restores the 1–30 Nov 2026 range saved by the first, and it starts
        ' with only the user's branch checked.
        Using frm = Reopen()
            Dim version = FileVersionInfo.GetVersionInfo(IO.Path.Combine(Folder, "GLVIEWLDGRCTRL.dll")).FileVersion
            ' The title joins sMenudesc, sCompName, sUserId and the file version of the built
            ' assembly.
            Assert.Equal("General Ledger @ Demo Co (tester) Rel. " & version, frm.Text)
            Assert.Equal(#11/1/2026#, frm.datefm.Value.Date)
            Assert.Equal(#11/30/2026#, frm.dateto.Value.Date)
            Assert.Equal({"1 - Head Office"}, frm.BranchList.CheckedItems.Cast(Of Object).Select(Function(x) x.ToString()))
            Assert.True(frm.BranchList.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ShowListsTheAccountWithOpeningRunningBalanceAndTotals()
        Using frm = Ledger.Open()
            Show(frm, "1100", 1, 2)
            ' The running balance adds each debit and subtracts each credit: 100 → 350.75 → 320.75
            ' → 333.25.
            Assert.Equal({"2026-11-01|0|||100|0|100",
                          "2026-11-03|1|JV|2|250.75|0|350.75",
                          "2026-11-05|2|JV|7|0|30|320.75",
                          "2026-11-10|1|TR|9|12.5|0.0|333.25"}, Rows(frm))
            ' The totals include the opening row, so the debit is 100 + 250.75 + 12.5 = 363.25.
            Assert.Equal("363.25 30.00 333.25", Totals(frm))
            Assert.Equal("Cash", frm.acctcdfm_desc.Text)
            Assert.Equal("S.No.", frm.DataGridView1.Columns(0).HeaderText)
            Assert.True(frm.cmdPrnt.Enabled)
        End Using
    End Sub
End Class
