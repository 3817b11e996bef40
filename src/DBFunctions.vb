''' <summary>
''' Data access through the ADO.NET provider whose invariant name is dsnCompType.
''' </summary>
Public Module DBFunctions
    ''' <summary>
    ''' Returns the rows of a query. Values, where given, are passed as @p0, @p1, ... in order.
    ''' </summary>
    Public Function getdata(ByVal dsnCompType As String, ByVal dsnCompStr As String, ByVal query As String, ByVal ParamArray values() As Object) As DataTable
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(dsnCompType)
        Dim dt As New DataTable
        Using conn As DbConnection = factory.CreateConnection()
            conn.ConnectionString = dsnCompStr
            Dim cmd As DbCommand = conn.CreateCommand()
            cmd.CommandText = query
            For i As Integer = 0 To values.Length - 1
                Dim param As DbParameter = cmd.CreateParameter()
                param.ParameterName = "@p" & i
                param.Value = values(i)
                cmd.Parameters.Add(param)
            Next
            Using adapter As DbDataAdapter = factory.CreateDataAdapter()
                adapter.SelectCommand = cmd
                adapter.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The rows of a query with a leading column rowid numbered 1, 2, 3 in row order.
    ''' </summary>
    Public Function getdataseq(ByVal dsnCompType As String, ByVal dsnCompStr As String, ByVal query As String) As DataTable
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, query)
        dt.Columns.Add("rowid", GetType(Integer)).SetOrdinal(0)
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("rowid") = i + 1
        Next
        Return dt
    End Function
End Module
