' Starts the launcher: sets the paths, loads the blocks' data file and the interface language,
' upgrades the settings and runs the main window.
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
        Application.EnableVisualStyles()
        Application.Run(My.Forms.Main)
    End Sub

End Module
