''' <summary>
''' STAND-IN for SQL Server, which can't be had here: an ADO.NET provider whose connections are
''' SQLite databases (Mono.Data.Sqlite). Its data adapter lets SQLite answer the ledger's T-SQL and
''' types the result columns as SQL Server would.
''' </summary>
Public NotInheritable Class SqlServerStandInFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New SqlServerStandInFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New SqliteConnection()
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New SqliteCommand()
    End Function

    Public Overrides Function CreateParameter() As DbParameter
        Return New SqliteParameter()
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New TSqlDataAdapter()
    End Function
End Class

''' <summary>
''' Rewrites the T-SQL that SQLite lacks, then fills the table itself: SQLite types a column from its
''' first row, so numbers are read row by row, and a column is Decimal when any of its numbers is
''' stored as real or has a fraction; a text column that holds only ISO dates is Date.
''' </summary>
Public Class TSqlDataAdapter
    Inherits DbDataAdapter

    Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2}(\.\d+)?)?)?$")

    Private Shared Function ToSqlite(ByVal tsql As String) As String
        Dim sql As String = Regex.Replace(tsql, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
        Return Regex.Replace(sql, "\bconvert\s*\(\s*varchar\s*\(\s*8\s*\)\s*,\s*([^,()]+?)\s*,\s*112\s*\)",
                             "strftime('%Y%m%d',$1)", RegexOptions.IgnoreCase)
    End Function

    Protected Overrides Function Fill(ByVal dataTables() As DataTable, ByVal startRecord As Integer, ByVal maxRecords As Integer,
                                      ByVal command As IDbCommand, ByVal behavior As CommandBehavior) As Integer
        Dim table As DataTable = dataTables(0)
        Dim wasClosed As Boolean = command.Connection.State = ConnectionState.Closed
        If wasClosed Then command.Connection.Open()
        Try
            command.CommandText = ToSqlite(command.CommandText)
            Dim rows As New List(Of Object())
            Dim real() As Boolean
            Using reader As IDataReader = command.ExecuteReader()
                ReDim real(reader.FieldCount - 1)
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    For i As Integer = 0 To reader.FieldCount - 1
                        ' GetValue converts to the first row's type; GetDecimal reads this row's number.
                        values(i) = reader.GetValue(i)
                        If TypeOf values(i) Is Long OrElse TypeOf values(i) Is Double Then
                            real(i) = real(i) OrElse TypeOf values(i) Is Double
                            values(i) = reader.GetDecimal(i)
                        End If
                    Next
                    rows.Add(values)
                End While
                For i As Integer = 0 To reader.FieldCount - 1
                    table.Columns.Add(reader.GetName(i), ColumnType(rows, i, real(i)))
                Next
            End Using
            For Each values As Object() In rows
                table.Rows.Add(values)
            Next
            Return rows.Count
        Finally
            If wasClosed Then command.Connection.Close()
        End Try
    End Function

    Private Shared Function ColumnType(ByVal rows As List(Of Object()), ByVal i As Integer, ByVal real As Boolean) As Type
        Dim kinds As New List(Of Type)
        For Each values As Object() In rows
            Dim value As Object = values(i)
            Dim kind As Type = value.GetType()
            If value Is DBNull.Value Then Continue For
            If TypeOf value Is Decimal Then real = real OrElse value <> Decimal.Truncate(value)
            If TypeOf value Is String AndAlso IsoDate.IsMatch(value) Then kind = GetType(Date)
            If Not kinds.Contains(kind) Then kinds.Add(kind)
        Next
        If kinds.Count = 0 Then Return GetType(String)
        If kinds.Count > 1 Then Return GetType(Object)
        If kinds(0) Is GetType(Decimal) AndAlso Not real Then Return GetType(Long)
        Return kinds(0)
    End Function
End Class
