''' <summary>
''' Does the ERP menu shell's part: fills the session values from App.config and the branch table,
''' then runs the ledger viewer. An optional argument is the account to open (sLinkDoc).
''' </summary>
Module LedgerHost
    Sub Main(ByVal args() As String)
        Dim settings = ConfigurationManager.AppSettings
        dsnCompType = settings("dsnCompType")
        dsnCompStr = settings("dsnCompStr")
        sCompName = settings("sCompName")
        scompnameprint = sCompName
        sUserId = settings("sUserId")
        sAccess = settings("sAccess")
        sBranCode = CInt(settings("sBranCode"))
        sYearTag = settings("sYearTag")
        sReportLimitDays = CInt(settings("sReportLimitDays"))
        sMenudesc = settings("sMenudesc")
        sStartupPath = Application.StartupPath
        sComponentPath = Application.StartupPath
        IO.Directory.CreateDirectory(IO.Path.Combine(sStartupPath, "parameters"))
        dtbranches = DBFunctions.getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from branches order by brancode")
        snoofbranches = dtbranches.Rows.Count
        If args.Length > 0 Then sLinkDoc = args(0)
        Application.Run(New GLViewLdgr_Ctrl)
    End Sub
End Module
