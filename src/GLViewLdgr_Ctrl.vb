' Shows a general-ledger listing for one account over a date range and a set of branches, with a
' running balance, and turns it into an HTML report. Load reads the access flags and saved dates,
' fills the branch list, and shows the ledger at once if an account code is preset. The Show
' Report button saves the dates, applies the day limit, rebuilds sbranlist from the checked
' branches, fills in an account code if none is given, then calls ShowLedger. The navigation
' buttons move to the previous, next, first or last account code and call ShowLedger with whatever
' sbranlist already holds. ShowLedger fills dtTable, the grid and the total boxes, and
' ConvertToHtmlFile reads those later, so printing depends on ShowLedger having run.
Imports System.Reflection
Imports System.Text

Public Class GLViewLdgr_Ctrl
    Dim misErrors As VariantType
    ''' <summary>
    ''' Scratch SQL text shared by every query method. Each method rebuilds it from the start before
    ''' use.
    ''' </summary>
    Dim mQuery As String
    Dim TmpQuery As String
    Dim mErrMessage As String
    ''' <summary>
    ''' Set in Load from single characters of sAccess, where "1" means allowed.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean
    ''' <summary>
    ''' Result of the last ShowLedger call. Its closamnt column is filled with the running balance,
    ''' and the table backs the grid.
    ''' </summary>
    Dim dtTable As DataTable
    Dim macctcode As String
    Dim AlowExport As Boolean
    Dim AlowEmail As Boolean
    ' prevents beep noise trapping the Enter key
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                             ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' WParam of the key message holds the bare virtual-key code. keyData also carries modifier
        ' bits, so Enter is tested on the WParam value.
        Dim KeyCode As Keys = CType(msg.WParam.ToInt32(), Keys)

        Select Case KeyCode

            Case Keys.Enter
                ' Controls are matched on their exact runtime type name. A control derived from
                ' TextBox has a different name and gets the default handling.
                Dim mObj As String = Me.ActiveControl.GetType.Name.Trim.ToUpper


                If mObj = "TextBox".ToUpper Then
                    ' The Tab keystroke moves focus to the next control in tab order. Returning
                    ' True marks Enter as handled, so the base key processing never sees it.
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                ElseIf mObj = "ComboBox".ToUpper Then
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                ElseIf mObj = "DateTimePicker".ToUpper Then
                    System.Windows.Forms.SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If

            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function
    Private Sub GLViewLdgr_Ctrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myrows As Integer
        Dim mdtbranches As DataTable

        '---------- VERSION CONTROL ------------------

        Dim CompVersion As String = ""
        Dim myAssemblyName As AssemblyName
        Dim myfilename As String

        ' The version shown comes from a DLL named after this assembly under sComponentPath. If
        ' that file is absent, CompVersion stays empty and the title ends in "Rel. ".
        myAssemblyName = Me.GetType.Assembly.GetName
        myfilename = myAssemblyName.Name
        myfilename = myfilename + ".dll"

        If IO.File.Exists(sComponentPath & "\" & myfilename) Then ' get dll version.
            Dim fvi As Object
            fvi = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & myfilename)
            CompVersion = fvi.FileVersion.ToString
        End If

        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Rel. " & CompVersion
        '---------- VERSION CONTROL ------------------

        AlowAdd = Mid(sAccess, 1, 1) = "1"
        ' Positions in sAccess are read as flags: 1 add, 2 edit, 3 delete, 4 print, 6 export, 7
        ' email. Mid past the end of the string returns an empty string, so a short sAccess gives
        ' False.
        AlowEdt = Mid(sAccess, 2, 1) = "1"
        AlowDel = Mid(sAccess, 3, 1) = "1"

        AlowPrnt = Mid(sAccess, 4, 1) = "1"
        AlowExport = Mid(sAccess, 6, 1) = "1"
        AlowEmail = Mid(sAccess, 7, 1) = "1"
        cmdPrnt.Visible = AlowPrnt

        ' Errors are ignored while the saved dates are read. A missing, unreadable or non-date
        ' file leaves mdatefm and mdateto as they were.
        On Error Resume Next
        If IO.File.Exists(sStartupPath & "\parameters\datefm.txt") Then
            mdatefm = CDate(System.IO.File.ReadAllText(sStartupPath & "\parameters\datefm.txt"))
        End If
        If IO.File.Exists(sStartupPath & "\parameters\dateto.txt") Then
            mdateto = CDate(System.IO.File.ReadAllText(sStartupPath & "\parameters\dateto.txt"))
        End If
        ' Error trapping is turned off again so that later failures in Load raise normally.
        On Error GoTo 0

        datefm.Value = mdatefm
        dateto.Value = mdateto

        '------------------ load branches list-----------------------

        BranchList.Enabled = True
        ' The list is cleared first so that each item index equals its row index in dtbranches,
        ' which SetItemCheckState below relies on.
        BranchList.Items.Clear()

        mdtbranches = dtbranches
        '---------poblate branchlist------------
        For myrows = 0 To mdtbranches.Rows.Count - 1
            ' Item text has the form "code - description". cmdShowReport_Click and
            ' BranDefault_Click both recover the code from this text, so the format must stay.
            ' Only the current branch sBranCode starts checked.
            BranchList.Items.Add(mdtbranches.Rows(myrows).Item("brancode") & " - " & mdtbranches.Rows(myrows).Item("brandesc"))
            If mdtbranches.Rows(myrows).Item("brancode") = sBranCode Then
                BranchList.SetItemCheckState(myrows, CheckState.Checked)
            End If
        Next

        ' With a single branch, the list and its buttons are hidden. The pre-checked item is still
        ' what cmdShowReport_Click reads.
        BranchList.Visible = snoofbranches > 1
        BranAll.Visible = snoofbranches > 1
        BranDefault.Visible = snoofbranches > 1

        ' Assigning Text fires acctcdfm_TextChanged, which looks up the account description.
        If Len(Trim(sLinkDoc)) <> 0 Then
            acctcdfm.Text = sLinkDoc

        End If

        ' With an account code already present, the ledger is shown straight from the picker
        ' dates. This path skips the day-limit check and the sbranlist rebuild that
        ' cmdShowReport_Click performs.
        If Len(Trim(acctcdfm.Text)) > 0 Then
            mdatefm = Format(datefm.Value, sDTDefaultFMT)
            mdateto = Format(dateto.Value, sDTDefaultFMT)
            misErrors = Nothing
            If misErrors > 0 Then
                Exit Sub
            Else
                ShowLedger()
            End If
        End If

    End Sub
    ''' <summary>
    ''' HelpShow returns the chosen code. The description is replaced only when an active account
    ''' with that code exists in branch sBranCode; otherwise the old text remains.
    ''' </summary>
    Private Sub h_acctcdfm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_acctcdfm.Click
        acctcdfm.Text = HelpShow("acctcode", Me.Name, acctcdfm.Text, "acctcode")
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "
        ' Single quotes in the code are doubled so the value stays inside the SQL string literal.
        ' sBranCode is inserted unquoted and compared as a number.
        mQuery = mQuery & "and brancode=" & sBranCode & " and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "

        Dim dt As DataTable
        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt.Rows(0).Item("acctdesc")), "", dt.Rows(0).Item("acctdesc"))
        End If
        acctcdfm.Focus()
    End Sub
    Private Sub acctcdfm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles acctcdfm.KeyDown
        ' F2 opens the same account lookup as the help button. The description is filled in by the
        ' TextChanged handler.
        If e.KeyCode = Keys.F2 = True Then
            acctcdfm.Text = HelpShow("acctcode", Me.Name, acctcdfm.Text, "acctcode")
            acctcdfm.Focus()
        End If
    End Sub
    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowReport.Click
        Dim mdt As DataTable

        mdatefm = datefm.Value
        mdateto = dateto.Value

        On Error Resume Next
        ' The chosen dates are written out for the next Load to restore them. Write failures are
        ' ignored so the report still runs.
        System.IO.File.WriteAllText(sStartupPath & "\parameters\datefm.txt", Format((mdatefm), sDtQuery))
        System.IO.File.WriteAllText(sStartupPath & "\parameters\dateto.txt", Format((mdateto), sDtQuery))
        On Error GoTo 0

        '------------ restrict number of days-------------
        Dim mdayscount As Integer
        ' A limit of 0 turns the check off. The count includes today: a from-date 10 days back
        ' gives 11. For example, with a limit of 90 and a from-date 100 days back, the count is
        ' 101. The range is then reset to 89 days back (a count of 90, the oldest the limit takes)
        ' through 30 days after that, the pickers are updated, and nothing is shown.
        If sReportLimitDays <> 0 Then
            mdayscount = 0

            mdayscount = DateDiff(DateInterval.Day, mdatefm, Now)
            mdayscount += 1
            If mdayscount > sReportLimitDays Then
                mdatefm = Now.AddDays((sReportLimitDays - 1) * -1)
                mdateto = mdatefm.AddDays(30)
                MsgBox("Please dont use date beyond { " & Format((mdatefm), sDtFormatMMM) & " } ")
                datefm.Value = mdatefm
                dateto.Value = mdateto

                Exit Sub
            End If

        End If

        'end---------- restrict number of days-------------

        '---------------build selected branches -------------------------------------

        sbranlist = ""
        Dim objItem As Object
        ' Each checked item is upper-cased, split on "-", and only the first piece is kept. For
        ' example, items "3 - Main" and "5 - East" give the list "3 ,5 ". ShowLedger then places
        ' it unquoted inside "brancode in(...)".
        For Each objItem In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
            Else
            End If

            Dim svalue As String = UCase(objItem.ToString)

            ' create array of delimiters or separator
            Dim delimeterChars() As String = {"-"}
            Dim words() As String = svalue.Split(delimeterChars, StringSplitOptions.RemoveEmptyEntries)

            For Each word As String In words
                sbranlist = sbranlist & word
                Exit For
            Next

            '--------end--------------------

        Next objItem

        ' With no branch checked, the method stops here, so ShowLedger is never reached with an
        ' empty list from this button.
        If Len(Trim(sbranlist)) <= 0 Then
            MsgBox("Invalid Branch Selection!")

            Exit Sub
        End If

        '-------------------end Build Branches----------------------------------

        misErrors = Nothing
        ' An empty account box is filled with the lowest active account code in the current
        ' branch, so the report always has an account to show.
        If Len(Trim(acctcdfm.Text)) <= 0 Then
            mQuery = "Select min(acctcode) as acctcode from glaccts" & sYearTag & " "
            mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
            mQuery = mQuery & "and brancode=" & sBranCode & " "
            If Len(Trim(acctcdfm.Text)) <> 0 Then
                mQuery = mQuery & "and acctcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
            End If
            mQuery = mQuery & "order by acctcode "
            mdt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
            If mdt.Rows.Count >= 1 Then
                ' A NULL from MIN, which happens when the branch has no active accounts, leaves
                ' the box empty.
                acctcdfm.Text = IIf(IsDBNull(mdt.Rows(0).Item("acctcode")), "", mdt.Rows(0).Item("acctcode"))
            End If
        End If

        Dim dt As DataTable

        ' Refreshes the description for the code now in the box before the ledger is built.
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt.Rows(0).Item("acctdesc")), "", dt.Rows(0).Item("acctdesc"))

        End If

        ShowLedger()
    End Sub
    Private Sub ShowLedger()
        Dim mdocbal As Decimal
        Dim mrow As DataRow
        Cursor = Cursors.AppStarting

        ' One query wraps a derived table dt3 built from UNION ALL parts. The first three parts
        ' are gltran lines in the period and the debit and credit sides of gltranlink in the
        ' period, all with seqno 2. The fourth, unless ExcludeOpening is checked, is one
        ' opening-balance row per account with seqno 1. UNION ALL matches columns by position, so
        ' every part must list code, debit, credit, branch, type, number, date, remarks, refno,
        ' refdate and counter-code in that order.
        mQuery = "select dt3.AcctCode,x.AcctDesc,dt3.VochDate,dt3.SeqNo,"
        mQuery = mQuery & "dt3.BranCode,dt3.VochType,dt3.VochNo,dt3.Refno,dt3.Remarks,"
        ' ClosAmnt is a placeholder literal so the column exists in the result. The loop after the
        ' query overwrites it.
        mQuery = mQuery & "isnull(dt3.debit,0) as Debit,isnull(dt3.credit,0) as Credit,000000000000.00 as ClosAmnt "
        mQuery = mQuery & "from ("
        mQuery = mQuery & "select 2 as Seqno,a.acctcode,isnull(a.dramount,0) as debit,isnull(a.cramount,0) as credit,"
        mQuery = mQuery & "a.brancode,a.vochtype,a.vochno,a.vochdate,a.remarks,a.refno,a.refdate,a.acctcorr as corrcode "
        mQuery = mQuery & "from gltran" & sYearTag & " a "
        ' Style 112 renders vochdate as yyyymmdd text, so the time of day is ignored and both ends
        ' of the range are inclusive. sdtqueryiso must therefore produce the same eight-digit
        ' form.
        mQuery = mQuery _
            & "where (a.iscancel is null or a.iscancel<=0) " _
            & "and convert(varchar(8),a.vochdate,112) between '" & Format((mdatefm), sdtqueryiso) _
            & "' and '" & Format((mdateto), sdtqueryiso) & "' "
        mQuery = mQuery & "and a.acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        ' An empty sbranlist drops the branch filter and covers every branch.
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If

        mQuery = mQuery & "union all "

        'record from gltranlink as debit
        'to show original gltran branch
        mQuery = mQuery & "select 2 as Seqno,a.dracctcode,sum(isnull(a.dramount,0)) as debit,0.0000 as credit,"
        mQuery = mQuery & "a.brancode,a.vochtype,a.vochno,a.vochdate,a.drremarksm,a.refno,a.refdate,a.cracctcode as corrcode "
        mQuery = mQuery & "from gltranlink" & sYearTag & " a "
        mQuery = mQuery _
            & "where (a.iscancel is null or a.iscancel<=0) " _
            & "and convert(varchar(8),a.vochdate,112) between '" & Format((mdatefm), sdtqueryiso) _
            & "' and '" & Format((mdateto), sdtqueryiso) & "' "
        mQuery = mQuery & "and a.dracctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        mQuery = mQuery & "group by a.dracctcode,a.brancode,a.vochtype,a.vochno,a.vochdate,a.drremarksm,a.refno,a.refdate,a.cracctcode "

        mQuery = mQuery & "union all "
        'record from gltranlink as credit
        'to show original gltran branch
        mQuery = mQuery & "select 2 as Seqno,a.cracctcode,0,sum(isnull(a.cramount,0)),"
        mQuery = mQuery & "a.brancode,a.vochtype,a.vochno,a.vochdate,a.crremarksm,a.refno,a.refdate,a.dracctcode as corrcode "
        mQuery = mQuery & "from gltranlink" & sYearTag & " a "
        mQuery = mQuery _
            & "where (a.iscancel is null or a.iscancel<=0) " _
            & "and convert(varchar(8),a.vochdate,112) between '" & Format((mdatefm), sdtqueryiso) _
            & "' and '" & Format((mdateto), sdtqueryiso) & "' "
        mQuery = mQuery & "and a.cracctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
        End If
        mQuery = mQuery & "group by a.cracctcode,a.brancode,a.vochtype,a.vochno,a.vochdate,a.crremarksm,a.refno,a.refdate,a.dracctcode "

        ' The opening row carries the net of all movements before mdatefm in the Debit column, and
        ' it may be negative. Its date is mdatefm and its branch is 0. For example, a gltran net
        ' of +500, link debits of 200 and link credits of 300 give an opening of 400.
        If ExcludeOpening.Checked = False Then
            mQuery = mQuery & "union all "
            mQuery = mQuery & "select 1,dt.code1,sum(isnull(dt.Opening,0)),0,"
            mQuery = mQuery & "0,' ',' ','" & Format((mdatefm), sDtQuery) & "','OPENING BALANCE',' ',null,' ' "
            mQuery = mQuery & "from ("

            'as debit
            mQuery = mQuery & "select a.acctcode as code1,sum(a.amount*a.drcrsign) as opening "
            mQuery = mQuery & "from gltran" & sYearTag & " a "
            mQuery = mQuery & "left join glaccts" & sYearTag & " b on b.brancode=a.brancode and b.acctcode=a.acctcode  "
            mQuery = mQuery _
                & "where (a.iscancel is null or a.iscancel<=0) " _
                & "and convert(varchar(8),a.vochdate,112)<'" & Format((mdatefm), sdtqueryiso) & "' "
            ' "Between X and X" here is simply equality on the selected code.
            mQuery = mQuery & "and a.acctcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
            If Len(Trim(sbranlist)) > 0 Then
                mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
            End If
            mQuery = mQuery & "group by a.acctcode "

            mQuery = mQuery & "union all "
            'to use original gltran branch on gltranlink
            mQuery = mQuery & "select a.dracctcode as code1,sum(isnull(a.dramount,0)) as opening "
            mQuery = mQuery & "from gltranlink" & sYearTag & " a "
            mQuery = mQuery & "left join glaccts" & sYearTag & " b on b.brancode=a.brancode and b.acctcode=a.dracctcode  "
            mQuery = mQuery _
                & "where (a.iscancel is null or a.iscancel<=0) " _
                & "and convert(varchar(8),a.vochdate,112)<'" & Format((mdatefm), sdtqueryiso) & "' "
            mQuery = mQuery & "and a.dracctcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
            If Len(Trim(sbranlist)) > 0 Then
                mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
            End If
            mQuery = mQuery & "group by a.dracctcode "


            mQuery = mQuery & "union all "
            'as credit CRACCTCODE
            mQuery = mQuery & "select a.cracctcode as code1,sum(isnull(a.cramount,0))*-1 as opening "
            mQuery = mQuery & "from gltranlink" & sYearTag & " a "
            mQuery = mQuery & "left join glaccts" & sYearTag & " b on b.brancode=a.brancode and b.acctcode=a.cracctcode  "
            mQuery = mQuery _
                & "where (a.iscancel is null or a.iscancel<=0) " _
                & "and convert(varchar(8),a.vochdate,112)<'" & Format((mdatefm), sdtqueryiso) & "' "
            mQuery = mQuery & "and a.cracctcode between '" & Replace(acctcdfm.Text, "'", "''") & "' and '" & Replace(acctcdfm.Text, "'", "''") & "' "
            If Len(Trim(sbranlist)) > 0 Then
                mQuery = mQuery & "and a.brancode in(" & sbranlist & ") "
            End If
            mQuery = mQuery & "group by a.cracctcode "
            mQuery = mQuery & ") dt "
            ' The outer grouping merges the three partial sums into one opening figure per
            ' account.
            mQuery = mQuery & "group by dt.code1 "
        End If

        mQuery = mQuery & ") dt3 "
        ' The description comes from glaccts matched on both branch and code. The opening row uses
        ' branch 0, so it finds a description only if an account exists under branch 0.
        mQuery = mQuery & "left join glaccts" & sYearTag & " x on x.brancode=dt3.brancode and x.acctcode=dt3.acctcode "
        ' Sorting by seqno puts the opening row (1) ahead of the period rows (2). The running
        ' balance below depends on this row order.
        mQuery = mQuery & "order by dt3.acctcode,x.acctdesc,dt3.seqno,dt3.vochdate,dt3.vochtype,dt3.vochno "

        dtTable = getdataseq(dsnCompType, dsnCompStr, mQuery)

        'cleanup balances-------------------------------------------------
        ttrdr.Text = 0
        ttrcr.Text = 0
        mdocbal = 0
        For Each mrow In dtTable.Rows
            ttrdr.Text = Val(ttrdr.Text) + Val(mrow("debit").ToString)
            ttrcr.Text = Val(ttrcr.Text) + Val(mrow("credit").ToString)

            mdocbal = mdocbal + Val(mrow("debit").ToString)
            mdocbal = mdocbal - Val(mrow("credit").ToString)
            mrow("closamnt") = mdocbal

        Next

        With DataGridView1
            ' The grid binds to the table's default view, so the closamnt values written above
            ' appear directly.
            .DataSource = dtTable.DefaultView
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            .AllowUserToResizeColumns = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect

        End With

        With DataGridView1
            '---------show header text
            .Columns("rowid").Width = 75
            .Columns("rowid").HeaderText = "S.No."
            .Columns("acctcode").Width = 80
            ' Hidden columns are also left out of the HTML report, because ConvertToHtmlFile
            ' writes only visible columns.
            .Columns("acctcode").Visible = False
            .Columns("acctdesc").Width = 250
            .Columns("acctdesc").Visible = False
            .Columns("vochdate").Width = 70
            .Columns("Seqno").Width = 10
            .Columns("Seqno").Visible = False
            .Columns("brancode").Width = 35
            .Columns("vochtype").Width = 45
            .Columns("vochno").Width = 70
            .Columns("refno").Width = 70

            .Columns("remarks").Width = 200

            .Columns("Debit").Width = 100
            ' Right alignment is what ConvertToHtmlFile uses to pick its amount formatting, so any
            ' new amount column needs this style to print the same way.
            .Columns("Debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Credit").Width = 100
            .Columns("Credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ClosAmnt").Width = 100
            .Columns("ClosAmnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With
        ' Closing balance is total debit minus total credit, which equals the last row's closamnt.
        ' The format "#,#00.00" turns 1234.5 into "1,234.50" and 5 into "05.00".
        tclosamnt.Text = Val(ttrdr.Text) - Val(ttrcr.Text)
        ttrdr.Text = Format(Val(ttrdr.Text), "#,#00.00")
        ttrcr.Text = Format(Val(ttrcr.Text), "#,#00.00")
        tclosamnt.Text = Format(Val(tclosamnt.Text), "#,#00.00")

        ' Printing is enabled only when there are rows to print.
        If DataGridView1.RowCount > 0 Then
            cmdPrnt.Enabled = True
        Else
            cmdPrnt.Enabled = False
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Moves to the highest active code in branch sBranCode that is below the current one.
    ''' Comparison is string order, so "10" sorts before "9". When no code is lower, MAX returns one
    ''' NULL row and the box is cleared. The ledger is then rebuilt with the existing sbranlist.
    ''' </summary>
    Private Sub BBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BBack.Click
        Dim dt As DataTable
        mQuery = "Select max(acctcode) as acctcode from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and brancode=" & sBranCode & " and acctcode<'" & Replace(acctcdfm.Text, "'", "''") & "' "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm.Text = IIf(IsDBNull(dt.Rows(0).Item("acctcode")), "", dt.Rows(0).Item("acctcode"))

        End If

        Dim dt2 As DataTable

        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        dt2 = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt2.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt2.Rows(0).Item("acctdesc")), "", dt2.Rows(0).Item("acctdesc"))
        End If
        ShowLedger()
    End Sub
    ''' <summary>
    ''' Moves to the lowest active code above the current one, in string order. When none is higher,
    ''' the box is cleared. The existing sbranlist is reused.
    ''' </summary>
    Private Sub BForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BForward.Click
        Dim dt As DataTable
        mQuery = "Select min(acctcode) as acctcode from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and brancode=" & sBranCode & " and acctcode>'" & Replace(acctcdfm.Text, "'", "''") & "' "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm.Text = IIf(IsDBNull(dt.Rows(0).Item("acctcode")), "", dt.Rows(0).Item("acctcode"))
        End If

        Dim dt2 As DataTable
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
        mQuery = mQuery & "and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        dt2 = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt2.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt2.Rows(0).Item("acctdesc")), "", dt2.Rows(0).Item("acctdesc"))
        End If
        ShowLedger()
    End Sub
    ''' <summary>
    ''' Jumps to the lowest active code in the current branch and shows its ledger.
    ''' </summary>
    Private Sub BFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BFirst.Click
        Dim dt As DataTable
        mQuery = "Select min(acctcode) as acctcode from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm.Text = IIf(IsDBNull(dt.Rows(0).Item("acctcode")), "", dt.Rows(0).Item("acctcode"))
        End If

        Dim dt2 As DataTable
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        dt2 = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt2.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt2.Rows(0).Item("acctdesc")), "", dt2.Rows(0).Item("acctdesc"))
        End If

        ShowLedger()
    End Sub
    ''' <summary>
    ''' Jumps to the highest active code in the current branch and shows its ledger.
    ''' </summary>
    Private Sub BLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BLast.Click
        Dim dt As DataTable
        mQuery = "Select max(acctcode) as acctcode from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm.Text = IIf(IsDBNull(dt.Rows(0).Item("acctcode")), "", dt.Rows(0).Item("acctcode"))
        End If

        Dim dt2 As DataTable

        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "
        dt2 = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt2.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt2.Rows(0).Item("acctdesc")), "", dt2.Rows(0).Item("acctdesc"))
        End If

        ShowLedger()
    End Sub
    ''' <summary>
    ''' Refreshes the description when the code box loses focus. A code that matches no active
    ''' account leaves the previous description unchanged.
    ''' </summary>
    Private Sub acctcdfm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles acctcdfm.LostFocus
        Dim dt As DataTable
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt.Rows(0).Item("acctdesc")), "", dt.Rows(0).Item("acctdesc"))
        End If
    End Sub
    ''' <summary>
    ''' Runs a database lookup on every text change, including each keystroke and each code
    ''' assignment. The description changes only when the whole text exactly matches an active
    ''' account code.
    ''' </summary>
    Private Sub acctcdfm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles acctcdfm.TextChanged
        Dim dt As DataTable
        mQuery = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & sBranCode & " "
        mQuery = mQuery & "and acctcode='" & Replace(acctcdfm.Text, "'", "''") & "' "

        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            acctcdfm_desc.Text = IIf(IsDBNull(dt.Rows(0).Item("acctdesc")), "", dt.Rows(0).Item("acctdesc"))
        End If
    End Sub
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Errors while reading the cells are skipped. A double-click on the header row has
        ' RowIndex -1, so vbranch stays 0 and the strings stay Nothing when ShowSourceDoc is
        ' called. The opening row passes branch 0 and blank type and number.
        On Error Resume Next
        Dim vcode As String
        Dim vid As String
        Dim vbranch As Integer
        With DataGridView1
            vbranch = .Rows(e.RowIndex).Cells("brancode").Value
            vcode = .Rows(e.RowIndex).Cells("vochtype").Value
            vid = .Rows(e.RowIndex).Cells("vochno").Value
        End With
        On Error GoTo 0
        ShowSourceDoc(vbranch, vcode, vid)
    End Sub
    Private Sub cmdPrvw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrvw.Click
        ' Each output button passes its own destination code to RefrPrnt: 1 preview, 2 print, 3, 4
        ' and 5 from the handlers below.
        RefrPrnt(1)
    End Sub
    Private Sub cmdPrnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click

        RefrPrnt(2)
    End Sub
    Private Sub cmdPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefrPrnt(4)
    End Sub
    Private Sub cmdeMail_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefrPrnt(5)
    End Sub
    ''' <summary>
    ''' Needs a grid filled by ShowLedger and the formatted total boxes. It builds the HTML with
    ''' ConvertToHtmlFile and shows it modally in a ShowHTMLRpt browser, then disposes the dialog
    ''' once it is closed.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)

        Dim TmpStr As String = ""

        misErrors = Nothing
        If misErrors > 0 Then Exit Sub
        ' An empty grid stops here with a message and produces no report.
        If DataGridView1.Rows.Count <= 0 Then
            Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If


        Cursor = Cursors.AppStarting

        TmpStr = ConvertToHtmlFile()

        Cursor = Cursors.Default
        Dim myhtmlrpt As New ShowHTMLRpt
        With myhtmlrpt
            .WebBrowser1.DocumentText = TmpStr
            .ShowDialog()
            .Dispose()
        End With

    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub
    Private Sub GLViewLdgr_Ctrl_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Cursor = Cursors.Default
    End Sub
    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub BranAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranAll.Click
        Dim i As Integer
        ' Every item is checked. Unchecked items cannot be left behind, because each index is
        ' visited.
        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    ''' <summary>
    ''' The branch code at the start of each item, taken as a number, is compared with sBranCode.
    ''' Matching items are checked and all others unchecked.
    ''' </summary>
    Private Sub BranDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranDefault.Click

        Dim i As Integer
        BranchList.ClearSelected()
        For i = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = i
            ' Val reads the leading digits of the item text, so "12 - North" gives 12, and
            ' everything from the first non-numeric character on is ignored.
            If Val(BranchList.Items(i).ToString) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes a report header (company, period and account), then a table. The table has one header
    ''' cell per visible grid column and one row per grid row, with a totals row at the end. Each
    ''' cell is formatted by column type. A name containing DATE gives a centred dd-MM-yyyy date. A
    ''' right-aligned column gives the raw amount. Any other column gives HTML-encoded text. A null
    ''' or blank value gives a non-breaking space.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim sb As New StringBuilder
        Dim x, y As Integer

        sb.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        sb.Append("<head>")
        sb.Append("<title>")
        sb.Append("</title>")
        sb.Append("<style>")
        sb.Append("p.ex1 {")
        sb.Append("padding-bottom: 25px;")
        sb.Append("}")
        sb.Append("</style>")
        sb.Append("</head>")
        sb.Append("<body>")
        sb.Append("<br />")
        sb.Append("<center><h1>" & System.Net.WebUtility.HtmlEncode(scompnameprint) & "</center></h1>")
        sb.Append("<center><h3>General Ledger</center></h3>")
        ' Both period dates are read from the pickers at print time. If the pickers were changed
        ' after the ledger was shown, the heading may not match the rows.
        sb.Append("<center><h3>For the Period : " & Format(datefm.Value, sDtFormatMMM) & " - " & Format((dateto.Value), sDtFormatMMM) & "</center></h3>")
        sb.Append("<br />")
        sb.Append("<center><h3>Account : " & System.Net.WebUtility.HtmlEncode(acctcdfm.Text) & " - " & System.Net.WebUtility.HtmlEncode(acctcdfm_desc.Text) & "</center></h3>")
        sb.Append("<br />")
        sb.Append("<p class='ex1'>")
        sb.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        sb.Append("style='border: solid 1px blue; font-size: x-small;'>")
        sb.Append("<tr align='center' valign='top'>")
        For x = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns(x).Visible = True Then
                sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                sb.Append(DataGridView1.Columns(x).HeaderText)
                sb.Append("</td>")
            End If
        Next
        sb.Append("</tr>")

        For x = 0 To DataGridView1.Rows.Count - 1
            sb.Append("<tr align='left' valign='top'>")
            For y = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(y).Visible = True Then


                    If DataGridView1.Columns(y).Name.ToUpper.Contains("DATE") = True Then
                        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(x).Cells(y).Value) = True Then
                            ' "&nbsp" keeps empty cells from collapsing, so their borders still
                            ' draw.
                            sb.Append("&nbsp")
                        Else
                            ' Blank text such as the single spaces in the opening row's type and
                            ' number columns is also written as a non-breaking space.
                            If Len(Trim(DataGridView1.Rows(x).Cells(y).Value)) <= 0 Then
                                sb.Append("&nbsp")
                            Else
                                ' Dates are printed as day-month-year regardless of the formats
                                ' used on screen or in the queries.
                                sb.Append(Format(DataGridView1.Rows(x).Cells(y).Value, "dd-MM-yyyy"))
                            End If

                        End If

                        sb.Append("</td>")
                    ElseIf DataGridView1.Columns(y).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight = True Then
                        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(x).Cells(y).Value) = True Then
                            sb.Append("&nbsp")
                        Else
                            If Len(Trim(DataGridView1.Rows(x).Cells(y).Value)) <= 0 Then
                                sb.Append("&nbsp")
                            Else
                                sb.Append(DataGridView1.Rows(x).Cells(y).Value)
                            End If
                        End If
                        sb.Append("</td>")
                    Else
                        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(x).Cells(y).Value) = True Then
                            sb.Append("&nbsp")
                        Else
                            If Len(Trim(DataGridView1.Rows(x).Cells(y).Value)) <= 0 Then
                                sb.Append("&nbsp")
                            Else
                                sb.Append(System.Net.WebUtility.HtmlEncode(Convert.ToString(DataGridView1.Rows(x).Cells(y).Value)))
                            End If
                        End If
                        sb.Append("</td>")
                    End If
                End If
            Next
            sb.Append("</tr>")
        Next

        ' The totals row assumes ShowLedger's layout, with seven visible non-amount columns
        ' followed by Debit, Credit and ClosAmnt. The label plus six blank cells fill the first
        ' seven, so the three totals line up under the amount columns. Making another column
        ' visible requires another blank cell here.
        sb.Append("<tr align='center' valign='top'>")
        sb.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        sb.Append("Total : ")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' These are the already formatted texts from ShowLedger, so the totals print with
        ' thousands separators and two decimals.
        sb.Append(ttrdr.Text)
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sb.Append(ttrcr.Text)
        sb.Append("</td>")

        sb.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sb.Append(tclosamnt.Text)
        sb.Append("</td>")
        sb.Append("</tr>")

        sb.Append("</table>")
        sb.Append("</p>")
        sb.Append("</body>")
        sb.Append("</html>")

        Return sb.ToString
    End Function

    Private Sub cmdprnt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes destination code 3 to RefrPrnt.
        RefrPrnt(3)
    End Sub
End Class
