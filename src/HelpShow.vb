''' <summary>
''' The list dialogs the form opens: the account lookup and the lines of a source voucher.
''' </summary>
Public Module HelpFunctions
    ''' <summary>
    ''' Lists the active accounts of the current branch. A pick (double-click on a row) returns its
    ''' returnfield; closing the list without a pick returns currentvalue.
    ''' </summary>
    Public Function HelpShow(ByVal helpcode As String, ByVal formname As String, ByVal currentvalue As String, ByVal returnfield As String) As String
        Dim mQuery As String = "Select acctcode,acctdesc from glaccts" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=@p0 order by acctcode"
        Dim picked As DataRow = ShowList("Help : " & helpcode, DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery, sBranCode))
        If picked Is Nothing Then Return currentvalue
        Return picked(returnfield).ToString
    End Function

    ''' <summary>
    ''' Lists the lines of one voucher. A voucher with no lines (the opening row) opens nothing.
    ''' </summary>
    Public Sub ShowSourceDoc(ByVal branch As Integer, ByVal vochtype As String, ByVal vochno As String)
        Dim mQuery As String = "Select acctcode,dramount as debit,cramount as credit,remarks from gltran" & sYearTag & " "
        mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=@p0 and vochtype=@p1 and vochno=@p2"
        Dim dt As DataTable = DBFunctions.getdata(dsnCompType, dsnCompStr, mQuery, branch, vochtype, vochno)
        If dt.Rows.Count > 0 Then ShowList(vochtype & " " & vochno, dt)
    End Sub

    ''' <summary>
    ''' Shows the rows in a modal list and returns the row that was double-clicked, or Nothing.
    ''' </summary>
    Private Function ShowList(ByVal title As String, ByVal dt As DataTable) As DataRow
        Dim picked As DataRow = Nothing
        Using frm As New Form, grid As New DataGridView
            frm.Text = title
            frm.Size = New Size(700, 450)
            frm.StartPosition = FormStartPosition.CenterParent
            grid.Dock = DockStyle.Fill
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grid.DataSource = dt
            AddHandler grid.CellDoubleClick,
                Sub(sender As Object, e As DataGridViewCellEventArgs)
                    If e.RowIndex < 0 Then Exit Sub
                    picked = CType(grid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                    frm.Close()
                End Sub
            frm.Controls.Add(grid)
            frm.ShowDialog()
        End Using
        Return picked
    End Function
End Module
