''' <summary>
''' The menu's part: sets the session from the settings and opens the Collection/Refund Register.
''' </summary>
Public Module Start
    Sub Main()
        Application.EnableVisualStyles()
        ' Runs before the form is created, so the session fields are filled before the form is
        ' built.
        SetSession()
        Application.Run(New OECOLLREGS.OECollRegs)
    End Sub

    Public Sub SetSession()
        With ConfigurationManager.AppSettings
            dsnCompType = .Item("dsnCompType")
            dsnCompStr = .Item("dsnCompStr")
            sCompName = .Item("sCompName")
            sUserId = .Item("sUserId")
            sBranCode = .Item("sBranCode")
            sAccess = .Item("sAccess")
            sYearTag = .Item("sYearTag")
            ' The setting's text converts implicitly to Integer, so a non-numeric value throws
            ' here.
            sReportLimitDays = .Item("sReportLimitDays")
        End With
        scompnameprint = sCompName
        sMenudesc = "Collection/Refund Register"
        sStartupPath = IO.Path.GetDirectoryName(GetType(Start).Assembly.Location)
        sComponentPath = sStartupPath
        sDtQuery = "yyyy-MM-dd"
        sDtFormatMMM = "dd/MMM/yyyy"
        sDTDefaultFMT = "dd/MM/yyyy"
        mdatefm = Today
        mdateto = Today
        ' Makes sure the parameters folder exists for the saved period files; an existing folder
        ' is left as it is.
        IO.Directory.CreateDirectory(IO.Path.Combine(sStartupPath, "parameters"))
        ' No parameters are passed, so the query runs as written, and rowid numbers the branches
        ' from 1.
        dtbranches = getdataseq(dsnCompType, dsnCompStr, "select brancode,brandesc from branches order by brancode")
        snoofbranches = dtbranches.Rows.Count
    End Sub
End Module
