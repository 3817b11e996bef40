''' <summary>
''' The session values. The ERP's menu shell fills them before it shows the form; the formats are
''' the program's own.
''' </summary>
Public Module SessionValues
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""
    Public sComponentPath As String = ""
    Public sStartupPath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public scompnameprint As String = ""
    Public sUserId As String = ""
    Public sAccess As String = ""
    Public sBranCode As Integer
    Public snoofbranches As Integer
    Public dtbranches As New DataTable
    Public sLinkDoc As String = ""
    Public sYearTag As String = ""
    Public sbranlist As String = ""
    Public sReportLimitDays As Integer
    Public mdatefm As Date = Today
    Public mdateto As Date = Today
    Public sDTDefaultFMT As String = "dd/MMM/yyyy"
    Public sDtQuery As String = "yyyy-MM-dd"
    Public sdtqueryiso As String = "yyyyMMdd"
    Public sDtFormatMMM As String = "dd-MMM-yyyy"
End Module
