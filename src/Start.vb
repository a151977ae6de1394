' Starts the launcher: sets the paths, loads the blocks' data file and the interface language,
' upgrades the settings, verifies a stored licence key and runs the main window.
Module Start

    <STAThread()>
    Sub Main()
        startPath = Application.StartupPath
        dataFile = startPath & "\data.xml"
        ' A first start has no data file yet; AddSB saves the first block into an empty WEKL_DATA.
        If IO.File.Exists(dataFile) Then
            ConfigDocument.Load(dataFile)
        Else
            ConfigDocument.LoadXml("<WEKL_DATA/>")
        End If
        Dim firstStart As Boolean = Not My.Settings.upgraded
        UpgradeSettings()
        ' Mono's Upgrade blanks every setting instead of copying an earlier version's, so there the
        ' first start takes the defaults back.
        If firstStart AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then My.Settings.Reset() : My.Settings.upgraded = True : My.Settings.Save()
        If My.Settings.lang = "" Then My.Settings.lang = "en"
        LanguageDocument.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
        LanguageElement = LanguageDocument("LANG_TEXT")
        ' A stored key is verified in the background; once it is accepted, tBg_Tick shows the licence.
        If My.Settings.key.Length > 0 Then Threading.Tasks.Task.Run(Sub() verifiedKey = TSSFL.Utility.General.VerifyLicense(My.Settings.key, "WEKL", licCompany, licUser, licenseType, licensedPCs, licExpire) = "")
        Application.EnableVisualStyles()
        Application.Run(My.Forms.Main)
    End Sub

End Module
