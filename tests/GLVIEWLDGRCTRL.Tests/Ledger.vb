Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: a temporary SQLite database made from db/schema.sql and ledger.sql through the
''' SQL Server stand-in, the session values a host sets, and the ledger window shown on them.
''' </summary>
Module Ledger
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Sets the session values on a new database and shows the window (Load runs).</summary>
    Function Open(Optional ByVal linkDoc As String = "", Optional ByVal access As String = "1111111", Optional ByVal startup As String = Nothing) As GLViewLdgr_Ctrl
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        If startup Is Nothing Then
            startup = IO.Path.Combine(IO.Path.GetTempPath(), "ledger-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(IO.Path.Combine(startup, "parameters"))
            dsnCompType = "SqlServerStandIn"
            dsnCompStr = "Data Source=" & IO.Path.Combine(startup, "ledger.db")
            DBFunctions.getdata(dsnCompType, dsnCompStr, IO.File.ReadAllText(IO.Path.Combine(Folder, "schema.sql")) & IO.File.ReadAllText(IO.Path.Combine(Folder, "ledger.sql")))
        End If
        sStartupPath = startup
        sComponentPath = Folder.TrimEnd(IO.Path.DirectorySeparatorChar)
        sMenudesc = "General Ledger" : sCompName = "Demo Co" : scompnameprint = "Demo & Co" : sUserId = "tester"
        sAccess = access : sBranCode = 1 : sYearTag = "" : sbranlist = "" : sReportLimitDays = 0 : sLinkDoc = linkDoc
        mdatefm = Today : mdateto = Today
        dtbranches = DBFunctions.getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from branches order by brancode")
        snoofbranches = dtbranches.Rows.Count
        Dim frm As New GLViewLdgr_Ctrl
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Shows account 1100 once, so its range is saved, then opens the window again.</summary>
    Function Reopen(Optional ByVal linkDoc As String = "") As GLViewLdgr_Ctrl
        Using first = Open()
            Show(first, "1100", 1)
        End Using
        Return Open(linkDoc, startup:=sStartupPath)
    End Function

    ''' <summary>Sets the range and the checked branches, then clicks Show.</summary>
    Sub Show(ByVal frm As GLViewLdgr_Ctrl, ByVal acctcode As String, ByVal ParamArray branches() As Integer)
        frm.acctcdfm.Text = acctcode
        frm.datefm.Value = #11/1/2026#
        frm.dateto.Value = #11/30/2026#
        For i As Integer = 0 To frm.BranchList.Items.Count - 1
            frm.BranchList.SetItemChecked(i, branches.Contains(CInt(Val(frm.BranchList.Items(i).ToString))))
        Next
        frm.cmdShowReport.PerformClick()
    End Sub

    ''' <summary>The ledger rows as "date|branch|type|no|debit|credit|balance".</summary>
    Function Rows(ByVal frm As GLViewLdgr_Ctrl) As String()
        Return frm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(
            Function(r) String.Join("|", Format(r.Cells("vochdate").Value, "yyyy-MM-dd"), r.Cells("brancode").Value,
                Trim(r.Cells("vochtype").Value), Trim(r.Cells("vochno").Value), r.Cells("debit").Value, r.Cells("credit").Value, r.Cells("closamnt").Value)).ToArray()
    End Function

    Function Totals(ByVal frm As GLViewLdgr_Ctrl) As String
        Return frm.ttrdr.Text & " " & frm.ttrcr.Text & " " & frm.tclosamnt.Text
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each modal window it opens: answer (if given) acts on it,
    ''' then it is closed. Returns each window's message (a message box) or title.
    ''' </summary>
    Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                        Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        seen.Add(If(message Is Nothing, f.Text, message.GetValue(f)))
                        If answer IsNot Nothing Then answer(f)
                        If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    ''' <summary>A double-click on a cell of the row, as the grid raises it.</summary>
    Sub DoubleClickRow(ByVal grid As DataGridView, ByVal row As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, row)})
    End Sub
End Module
