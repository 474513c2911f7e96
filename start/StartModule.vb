''' <summary>
''' Does the menu program's part: sets the session values that login would set, from App.config,
''' and opens the WMS Register.
''' </summary>
Public Module StartModule
    ''' <summary>
    ''' Login runs first so that the session values and the branch table are filled before the
    ''' register form is created and made the main window of the message loop.
    ''' </summary>
    Public Sub Main()
        Login()
        Application.EnableVisualStyles()
        Application.Run(New WMSViewTran)
    End Sub

    Public Sub Login()
        Dim settings = ConfigurationManager.AppSettings
        dsnCompType = settings("dsnCompType")
        dsnCompStr = settings("dsnCompStr")
        sCompName = settings("CompName")
        scompnameprint = sCompName
        sUserId = settings("UserId")
        sBranCode = CInt(settings("BranCode"))
        sAccess = settings("Access")
        sMenudesc = settings("Menudesc")
        sReportLimitDays = CInt(settings("ReportLimitDays"))
        sComponentPath = System.IO.Path.GetDirectoryName(GetType(StartModule).Assembly.Location)
        sStartupPath = sComponentPath
        ' CreateDirectory does nothing when the folder already exists. The parameters folder
        ' beside the assembly is where the register keeps datefm.txt, its saved from-date.
        System.IO.Directory.CreateDirectory(System.IO.Path.Combine(sStartupPath, "parameters"))
        dtbranches = getdataseq(dsnCompType, dsnCompStr, "select brancode,brandesc from branmast order by brancode")
        snoofbranches = dtbranches.Rows.Count
        ' The default range runs from one month back to today. For example, on 15 March it is 15
        ' February to 15 March. AddMonths clamps to the month's end, so 31 March gives 28 or 29
        ' February.
        mdateto = Today
        mdatefm = Today.AddMonths(-1)
        ' sDtQuery is the format for dates that are stored or queried. sDTDefaultFMT is the format
        ' for dates that are shown, as in the report's period line.
        sDtQuery = "yyyy-MM-dd"
        sDTDefaultFMT = "dd/MM/yyyy"
    End Sub
End Module
