' Tests of the launcher's jobs through its own modules and forms. They share the program's
' global state (startPath, ConfigDocument, allSBs), so they live in one class and run in turn.
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports TSSFL.Utility

''' <summary>
''' The constructor runs before every Fact and gives each test a new temp folder and an empty
''' WEKL_DATA document, but it does not clear allSBs, currentSB or My.Settings, so those carry over
''' from earlier tests unless a test reloads or resets them.
''' </summary>
Public Class LauncherTests

    ''' <summary>
    ''' A GUID in the folder name keeps each instance apart, so one test's data.xml and explorer log
    ''' never reach another test.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "wekl-tests-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
        ' startPath is the test assembly's folder, where the langs folder must sit; dataFile
        ' points into the temp folder, so blocks that AddSB saves stay out of startPath.
        startPath = Path.GetDirectoryName(GetType(LauncherTests).Assembly.Location)
        dataFile = Path.Combine(_dir, "data.xml")
        ConfigDocument.LoadXml("<WEKL_DATA/>")
        LanguageDocument.Load(Path.Combine(startPath, "langs", "en.xml"))
        LanguageElement = LanguageDocument("LANG_TEXT")
        ' The explorer stand-in reports what it opens to $TMPDIR/explorer-stub.log.
        Dim stubs As String = startPath
        ' Climbs one parent folder at a time from the assembly folder until one holds
        ' stubs/explorer.
        While Not File.Exists(Path.Combine(stubs, "stubs", "explorer"))
            stubs = Path.GetDirectoryName(stubs)
        End While
        ' Putting the stubs folder first on PATH, with ":" as the Unix separator, makes the
        ' Shell("explorer ...") call in ExecFileFolder run the script found there; TMPDIR points
        ' at the temp folder, where Opened looks for explorer-stub.log.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(stubs, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("TMPDIR", _dir)
    End Sub

    ''' <summary>
    ''' Answers the next message box (or other modal form) that this thread shows with the given
    ''' button, as a person would, and gives back its text.
    ''' </summary>
    Private Function Answer(ByVal button As DialogResult) As List(Of String)
        ' The list is returned empty and filled later by the timer, so callers read it only after
        ' the call that shows the dialog has returned. The ticks still come while that dialog
        ' blocks, because its modal loop pumps this thread's messages.
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       ' A form with a private msgbox_text field gives that text;
                                       ' any other form gives its title. Setting DialogResult
                                       ' closes the modal form with that result.
                                       Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       texts.Add(If(text Is Nothing, f.Text, text.GetValue(f)))
                                       f.DialogResult = button
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return texts
    End Function

    ''' <summary>
    ''' Polls up to 50 times, 100 ms apart (about five seconds), because the explorer script runs as
    ''' its own process and writes the log in its own time; gives "" if no log appears.
    ''' </summary>
    Private Function Opened() As String
        Dim log As String = Path.Combine(_dir, "explorer-stub.log")
        For i As Integer = 1 To 50
            If File.Exists(log) Then Return File.ReadAllText(log)
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub KeyNamesFollowTheShortcutsAddSBHandsOut()
        ' D9 gives Keys.D9 - Keys.D0 = 9, so "L9"; Oem5 becomes "\", and Q and F1 keep their Keys
        ' names.
        Assert.Equal("L0", General.ConvertKeyCodeToString(Keys.D0))
        Assert.Equal("L9", General.ConvertKeyCodeToString(Keys.D9))
        Assert.Equal("\", General.ConvertKeyCodeToString(Keys.Oem5))
        Assert.Equal("Q", General.ConvertKeyCodeToString(Keys.Q))
        Assert.Equal("F1", General.ConvertKeyCodeToString(Keys.F1))
        Assert.True(General.InStrings("Tab", "Up", "Tab"))
        ' An array passed directly fills the ParamArray; "T" matches no element exactly, so
        ' Array.IndexOf gives -1.
        Assert.False(General.InStrings("T", New String() {"Up", "Tab"}))
    End Sub

    <Fact>
    Public Sub AddSBSavesBlocksWithTheNextFreeShortcut()
        Assert.True(AddSB("https://www.example.org"))
        Assert.True(AddSB(_dir))
        Dim saved As New XmlDocument
        saved.Load(dataFile)
        Assert.Equal("Ctrl+L0", saved("WEKL_DATA")("L1").GetAttribute("keys"))
        Assert.Equal(_dir, saved("WEKL_DATA")("L2").GetAttribute("path"))
        Assert.Equal("Ctrl+L1", saved("WEKL_DATA")("L2").GetAttribute("keys"))
        Assert.Equal(2, allSBs.Count)
        Assert.Equal("example.org", allSBs(0).Title)
    End Sub

    <Fact>
    Public Sub GlobalShortcutsOpenTheBoundBlockAndPlainKeysNothing()
        ' L1 is bound to Ctrl+A, and L2 to Alt+L1, which is Alt with the top-row 1 as
        ' ConvertKeyCodeToString names it.
        ConfigDocument.LoadXml("<WEKL_DATA><L1 path=""https://www.example.org"" keys=""Ctrl+A"" title="""" enabled=""Y""/>" &
                               "<L2 path=""" & _dir & """ keys=""Alt+L1"" title="""" enabled=""Y""/></WEKL_DATA>")
        LoadSBs()
        Dim form As New Main
        Dim keyDown As MethodInfo = GetType(Main).GetMethod("_kbHook_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Key-downs arrive one at a time, as KeyboardHook raises them. A and 1 come before any
        ' modifier, and Ctrl is followed by Tab, so only Alt then 1 matches a binding: the log
        ' must name the folder and not example.org.
        For Each k As Keys In {Keys.A, Keys.D1, Keys.LControlKey, Keys.Tab, Keys.LMenu, Keys.D1}
            keyDown.Invoke(form, New Object() {k})
        Next
        Dim log As String = Opened()
        Assert.DoesNotContain("example.org", log)
        Assert.Contains(_dir, log)
        ' Right Ctrl then A must open the Ctrl+A block too; the log already exists, so Opened
        ' returns at once, and the one-second sleep gives the explorer script time to add its
        ' line.
        keyDown.Invoke(form, New Object() {Keys.RControlKey})
        keyDown.Invoke(form, New Object() {Keys.A})
        Threading.Thread.Sleep(1000)
        Assert.Contains("https://www.example.org", Opened())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub VerifyLicenseNeverAcceptsWithoutTheServer()
        ' The test relies on nothing answering on port 9, so DownloadString throws and
        ' VerifyLicense returns ERR_CONN before any ByRef field is assigned, which leaves type "".
        My.Settings.u_license = "http://localhost:9/verify"
        Dim company As String = "", user As String = "", type As String = "", pcs As String = "", expire As String = ""
        Assert.Equal("ERR_CONN", General.VerifyLicense("AB-CD-EF", "WEKL", company, user, type, pcs, expire))
        Assert.Equal("", type)
        ' The server's own error codes pass through; any other reply is a bad key.
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://localhost:8766/")
        listener.Start()
        My.Settings.u_license = "http://localhost:8766/verify"
        ' Each pass starts a task that answers one request with the given body. ERR_TIME passes
        ' through as the server's own code. "OK|short" has only two fields, and "<html>" starts
        ' with neither OK nor ERR_, so both give ERR_KEY and leave type unset.
        For Each reply As String In {"ERR_TIME", "OK|short", "<html>"}
            Dim answer = Threading.Tasks.Task.Run(Sub()
                                                      Dim c As Net.HttpListenerContext = listener.GetContext()
                                                      Dim b() As Byte = Text.Encoding.ASCII.GetBytes(reply)
                                                      c.Response.OutputStream.Write(b, 0, b.Length)
                                                      c.Response.Close()
                                                  End Sub)
            Assert.Equal(If(reply = "ERR_TIME", "ERR_TIME", "ERR_KEY"), General.VerifyLicense("AB-CD-EF", "WEKL", company, user, type, pcs, expire))
            ' Waiting for the task before the next pass pairs each reply with its own request.
            answer.Wait()
        Next
        listener.Stop()
        Assert.Equal("", type)
    End Sub

    <Fact>
    Public Sub CheckShortcutReadsTheTargetOfALnkFile()
        Dim target As String = "C:\Program Files\Editor\editor.exe"
        Dim lnk As New MemoryStream
        Using w As New BinaryWriter(lnk)
            ' Integer literals are written as 4 bytes each. This writes the header size 0x4C, 16
            ' zero bytes, and LinkFlags 2 (HasLinkInfo, no ID list) at 0x14, then zeros up to
            ' 0x4C, so CheckShortcut finds LinkInfo at 0x4C.
            w.Write(&H4C) : w.Write(New Byte(15) {}) : w.Write(2) : w.Write(New Byte(&H4C - &H18 - 1) {})
            ' LinkInfo: header of 0x1C bytes, VolumeID of 16, local base path, empty suffix.
            w.Write(&H1C + 16 + target.Length + 2) : w.Write(&H1C) : w.Write(1) : w.Write(&H1C)
            ' The local base path sits at 0x1C + 16 = 44; the target is 34 characters, so the
            ' suffix offset is 44 + 34 + 1 = 79, the second null. The empty suffix leaves the base
            ' path alone as the target.
            w.Write(&H1C + 16) : w.Write(0) : w.Write(&H1C + 16 + target.Length + 1)
            w.Write(16) : w.Write(3) : w.Write(0) : w.Write(16)
            w.Write(Text.Encoding.ASCII.GetBytes(target & vbNullChar & vbNullChar))
        End Using
        File.WriteAllBytes(Path.Combine(_dir, "Editor.lnk"), lnk.ToArray)
        ' The text file's first four bytes are not 0x4C, so CheckShortcut returns False. It still
        ' exists, so GetFileIcon scales its associated icon to 32 pixels.
        File.WriteAllText(Path.Combine(_dir, "notes.lnk"), "not a shortcut")
        Dim found As String = ""
        Assert.True(TFile.CheckShortcut(Path.Combine(_dir, "Editor.lnk"), found))
        Assert.Equal(target, found)
        Assert.False(TFile.CheckShortcut(Path.Combine(_dir, "notes.lnk"), found))
        Assert.Equal(32, TFile.GetFileIcon(Path.Combine(_dir, "notes.lnk"), TFile.IconSize.Large, False).Width)
    End Sub

    <Fact>
    Public Sub EveryLanguageFileHoldsEveryKeyOfEnglish()
        ' Each language must hold every English element name, and the equal count also rules out
        ' extra entries.
        For Each code As String In {"sl", "sc", "tc"}
            Dim other As New XmlDocument
            other.Load(Path.Combine(startPath, "langs", code & ".xml"))
            For Each e As XmlElement In LanguageElement.ChildNodes
                Assert.True(other("LANG_TEXT")(e.Name) IsNot Nothing, code & " lacks " & e.Name)
            Next
            Assert.Equal(LanguageElement.ChildNodes.Count, other("LANG_TEXT").ChildNodes.Count)
        Next
        Assert.Equal("Trial version", LangText("Trial_Version"))
        ' An unknown key is expected to come back unchanged.
        Assert.Equal("no_such_key", LangText("no_such_key"))
    End Sub

    <Fact>
    Public Sub ABlockChangesItsResourceAndShortcutAndIsRemoved()
        ConfigDocument.LoadXml("<WEKL_DATA><L1 path=""https://www.example.org"" keys=""Ctrl+A"" title="""" enabled=""Y""/>" &
                               "<L2 path=""" & _dir & """ keys=""Alt+L1"" title="""" enabled=""Y""/></WEKL_DATA>")
        LoadSBs()
        ' currentSB picks the block that ChangeSBRes edits; path and title must change while keys
        ' stays Ctrl+A.
        currentSB = allSBs(0)
        Assert.True(ChangeSBRes("https://www.example.net", "Net"))
        Dim saved As New XmlDocument
        saved.Load(dataFile)
        Assert.Equal("https://www.example.net", saved("WEKL_DATA")("L1").GetAttribute("path"))
        Assert.Equal("Net", saved("WEKL_DATA")("L1").GetAttribute("title"))
        Assert.Equal("Ctrl+A", saved("WEKL_DATA")("L1").GetAttribute("keys"))
        ' The shortcut box takes Ctrl or Alt with a key, and refuses what another block holds.
        Dim box As TextBox = allSBs(0).Block.Controls.OfType(Of TextBox).First
        ' OnKeyUp is protected, so reflection raises KeyUp as a keystroke would. Ctrl+B is free
        ' and is saved. Alt+1 names Alt+L1, which L2 holds, so a key_used message must appear and
        ' the box keeps Ctrl+B. Answer is armed first because that keystroke blocks in the modal
        ' box.
        Dim keyUp As MethodInfo = GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance)
        keyUp.Invoke(box, New Object() {New KeyEventArgs(Keys.Control Or Keys.B)})
        Dim used As List(Of String) = Answer(DialogResult.OK)
        keyUp.Invoke(box, New Object() {New KeyEventArgs(Keys.Alt Or Keys.D1)})
        Assert.StartsWith(LangText("key_used"), used(0))
        saved.Load(dataFile)
        Assert.Equal("Ctrl+B", saved("WEKL_DATA")("L1").GetAttribute("keys"))
        Assert.Equal("Ctrl+B", box.Text)
        ' Only OK on the prompt removes the block.
        Dim del As Label = allSBs(0).Block.Controls.OfType(Of Label).First(Function(l) l.Text = "x")
        ' The delete label is the one whose text is "x". Cancel on the prompt must leave both
        ' blocks; OK must drop L1 from data.xml and leave only the folder block.
        Dim click As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Answer(DialogResult.Cancel)
        click.Invoke(del, New Object() {EventArgs.Empty})
        Assert.Equal(2, allSBs.Count)
        Answer(DialogResult.OK)
        click.Invoke(del, New Object() {EventArgs.Empty})
        saved.Load(dataFile)
        Assert.Null(saved("WEKL_DATA")("L1"))
        Assert.Equal(_dir, allSBs.Single.Resource)
    End Sub

    <Fact>
    Public Sub TheTrialHoldsNoFourthBlock()
        For Each res As String In {"https://a.example.org", "https://b.example.org", "https://c.example.org"}
            AddSB(res)
        Next
        Dim add As PictureBox = allSBs(0).Block.Parent.Controls.OfType(Of PictureBox).Single
        ' Answered with No, the add click must show the trial_limit_wekl message and add no block.
        Dim shown As List(Of String) = Answer(DialogResult.No)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(add, New Object() {EventArgs.Empty})
        Assert.Contains(LangText("trial_limit_wekl"), shown.Single)
        Assert.Equal(3, allSBs.Count)
    End Sub

    <Fact>
    Public Sub SelResShowsOnlyThePageOfTheSelectedTab()
        ' ShowDialog blocks, so the tick does the work inside the dialog's loop: it selects tpWeb,
        ' records both pages' Visible through Control, then closes the dialog.
        Dim sr As New SelRes
        ' As after a folder was picked: Mono left the folder page shown when the dialog closed.
        CType(sr.tpFolders, Control).Visible = True
        Dim shown() As Boolean = {}
        Dim tick As New Timer With {.Interval = 500}
        AddHandler tick.Tick, Sub()
                                  tick.Stop()
                                  sr.tc.SelectedTab = sr.tpWeb
                                  shown = {CType(sr.tpWeb, Control).Visible, CType(sr.tpFolders, Control).Visible}
                                  sr.Close()
                              End Sub
        tick.Start()
        sr.ShowDialog()
        Assert.Equal({True, False}, shown)
        sr.Dispose()
    End Sub

    <Fact>
    Public Sub ChoosingSlovenianSavesTheLanguageAndSwitchesTheTexts()
        My.Settings.lang = "en"
        Dim form As New Main
        ' The private menu handler gets an item whose text is LanguageSlovenian. Reload re-reads
        ' the saved settings, so "sl" proves the choice was saved and not only set in memory.
        GetType(Main).GetMethod("cmsLangs_ItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {form, New ToolStripItemClickedEventArgs(New ToolStripMenuItem(LanguageSlovenian))})
        My.Settings.Reload()
        Assert.Equal("sl", My.Settings.lang)
        Assert.Equal("Preizkusna različica", LangText("trial_version"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub CheckLatestVerTellsANewerVersionFromTheSameOne()
        Dim ver As String = Path.Combine(_dir, "wekl.txt")
        ' A file URI makes CheckLatestVer read the local wekl.txt; 2.1 must give new_ver_found and
        ' 2.0 no_new_ver.
        My.Settings.u_ver = New Uri(ver).AbsoluteUri
        For Each v As String In {"2.1", "2.0"}
            File.WriteAllText(ver, v)
            Dim shown As List(Of String) = Answer(DialogResult.Cancel)
            CheckLatestVer()
            Assert.Equal(LangText(If(v = "2.0", "no_new_ver", "new_ver_found")), shown.Single)
        Next
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndRunAtStartIsRegistered()
        Const run As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
        Dim form As New Main
        ' Checking cbAutoRun must write the Run value with the exe path in startPath, and
        ' unchecking must remove it. Reload proves auto_run and to_tray were saved. cbToTray is
        ' cleared at the end so later tests start with it off.
        form.cbAutoRun.Checked = True
        Assert.Equal(startPath & "\GarveVex Key Launcher.exe", Microsoft.Win32.Registry.GetValue(run, "GarveVex Key Launcher", Nothing))
        form.cbAutoRun.Checked = False
        form.cbToTray.Checked = True
        My.Settings.Reload()
        Assert.Null(Microsoft.Win32.Registry.GetValue(run, "GarveVex Key Launcher", Nothing))
        Assert.False(My.Settings.auto_run)
        Assert.True(My.Settings.to_tray)
        form.cbToTray.Checked = False
        form.Dispose()
    End Sub

    <Fact>
    Public Sub AFirstStartSavesItsFirstBlockAndALaterOneSendsTheStoredKey()
        ' Start.Main runs as the program does: from the runner beside langs, with no data.xml yet.
        File.Delete(Path.Combine(startPath, "data.xml"))
        ConfigDocument.RemoveAll()
        My.Settings.upgraded = True
        My.Settings.key = ""
        My.Settings.u_license = "http://localhost:8766/verify"
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://localhost:8766/")
        listener.Start()
        ' Answers exactly one request with ERR_KEY and returns its query string, so the test can
        ' see which key was sent.
        Dim asked = Threading.Tasks.Task.Run(Function()
                                                  Dim c As Net.HttpListenerContext = listener.GetContext()
                                                  Dim b() As Byte = Text.Encoding.ASCII.GetBytes("ERR_KEY")
                                                  c.Response.OutputStream.Write(b, 0, b.Length)
                                                  c.Response.Close()
                                                  Return c.Request.Url.Query
                                              End Function)
        ' Start.Main blocks in Application.Run; two seconds later the timer adds a block and calls
        ' Application.Exit, which lets Main return.
        Dim startAndAdd = Sub(res As String)
                              Dim tick As New Timer With {.Interval = 2000}
                              AddHandler tick.Tick, Sub()
                                                        tick.Stop()
                                                        AddSB(res)
                                                        Application.Exit()
                                                    End Sub
                              tick.Start()
                              Start.Main()
                          End Sub
        startAndAdd("https://www.example.org")
        ' Nothing is sent without a key; a key stored then is sent on the next start.
        Assert.False(asked.IsCompleted)
        My.Settings.key = "ABCD-1234-EFGH"
        startAndAdd(_dir)
        Assert.True(asked.Wait(5000))
        Assert.Contains("key=ABCD-1234-EFGH", asked.Result)
        listener.Stop()
        Dim saved As New XmlDocument
        saved.Load(Path.Combine(startPath, "data.xml"))
        Assert.Equal("https://www.example.org", saved("WEKL_DATA")("L1").GetAttribute("path"))
        Assert.Equal(_dir, saved("WEKL_DATA")("L2").GetAttribute("path"))
        ' The pause gives the background task time to set verifiedKey; ERR_KEY is not "", so it
        ' must be False. Reset puts the settings back for later tests.
        Threading.Thread.Sleep(500)
        Assert.False(verifiedKey)
        My.Settings.Reset()
    End Sub

End Class
