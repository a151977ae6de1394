' Tests of the launcher's jobs through its own modules and forms. They share the program's
' global state (startPath, ConfigDocument, allSBs), so they live in one class and run in turn.
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports TSSFL.Utility

Public Class LauncherTests

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "wekl-tests-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
        startPath = Path.GetDirectoryName(GetType(LauncherTests).Assembly.Location)
        dataFile = Path.Combine(_dir, "data.xml")
        ConfigDocument.LoadXml("<WEKL_DATA/>")
        LanguageDocument.Load(Path.Combine(startPath, "langs", "en.xml"))
        LanguageElement = LanguageDocument("LANG_TEXT")
        ' The explorer stand-in reports what it opens to $TMPDIR/explorer-stub.log.
        Dim stubs As String = startPath
        While Not File.Exists(Path.Combine(stubs, "stubs", "explorer"))
            stubs = Path.GetDirectoryName(stubs)
        End While
        Environment.SetEnvironmentVariable("PATH", Path.Combine(stubs, "stubs") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("TMPDIR", _dir)
    End Sub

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
        Assert.Equal("L0", General.ConvertKeyCodeToString(Keys.D0))
        Assert.Equal("L9", General.ConvertKeyCodeToString(Keys.D9))
        Assert.Equal("\", General.ConvertKeyCodeToString(Keys.Oem5))
        Assert.Equal("Q", General.ConvertKeyCodeToString(Keys.Q))
        Assert.Equal("F1", General.ConvertKeyCodeToString(Keys.F1))
        Assert.True(General.InStrings("Tab", "Up", "Tab"))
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
        ConfigDocument.LoadXml("<WEKL_DATA><L1 path=""https://www.example.org"" keys=""Ctrl+A"" title="""" enabled=""Y""/>" &
                               "<L2 path=""" & _dir & """ keys=""Alt+L1"" title="""" enabled=""Y""/></WEKL_DATA>")
        LoadSBs()
        Dim form As New Main
        Dim keyDown As MethodInfo = GetType(Main).GetMethod("_kbHook_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each k As Keys In {Keys.A, Keys.D1, Keys.LControlKey, Keys.Tab, Keys.LMenu, Keys.D1}
            keyDown.Invoke(form, New Object() {k})
        Next
        Dim log As String = Opened()
        Assert.DoesNotContain("example.org", log)
        Assert.Contains(_dir, log)
        keyDown.Invoke(form, New Object() {Keys.RControlKey})
        keyDown.Invoke(form, New Object() {Keys.A})
        Threading.Thread.Sleep(1000)
        Assert.Contains("https://www.example.org", Opened())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub VerifyLicenseNeverAcceptsWithoutTheServer()
        My.Settings.u_license = "http://localhost:9/verify"
        Dim company As String = "", user As String = "", type As String = "", pcs As String = "", expire As String = ""
        Assert.Equal("ERR_CONN", General.VerifyLicense("AB-CD-EF", "WEKL", company, user, type, pcs, expire))
        Assert.Equal("", type)
        ' The server's own error codes pass through; any other reply is a bad key.
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://localhost:8766/")
        listener.Start()
        My.Settings.u_license = "http://localhost:8766/verify"
        For Each reply As String In {"ERR_TIME", "OK|short", "<html>"}
            Dim answer = Threading.Tasks.Task.Run(Sub()
                                                      Dim c As Net.HttpListenerContext = listener.GetContext()
                                                      Dim b() As Byte = Text.Encoding.ASCII.GetBytes(reply)
                                                      c.Response.OutputStream.Write(b, 0, b.Length)
                                                      c.Response.Close()
                                                  End Sub)
            Assert.Equal(If(reply = "ERR_TIME", "ERR_TIME", "ERR_KEY"), General.VerifyLicense("AB-CD-EF", "WEKL", company, user, type, pcs, expire))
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
            w.Write(&H4C) : w.Write(New Byte(15) {}) : w.Write(2) : w.Write(New Byte(&H4C - &H18 - 1) {})
            ' LinkInfo: header of 0x1C bytes, VolumeID of 16, local base path, empty suffix.
            w.Write(&H1C + 16 + target.Length + 2) : w.Write(&H1C) : w.Write(1) : w.Write(&H1C)
            w.Write(&H1C + 16) : w.Write(0) : w.Write(&H1C + 16 + target.Length + 1)
            w.Write(16) : w.Write(3) : w.Write(0) : w.Write(16)
            w.Write(Text.Encoding.ASCII.GetBytes(target & vbNullChar & vbNullChar))
        End Using
        File.WriteAllBytes(Path.Combine(_dir, "Editor.lnk"), lnk.ToArray)
        File.WriteAllText(Path.Combine(_dir, "notes.lnk"), "not a shortcut")
        Dim found As String = ""
        Assert.True(TFile.CheckShortcut(Path.Combine(_dir, "Editor.lnk"), found))
        Assert.Equal(target, found)
        Assert.False(TFile.CheckShortcut(Path.Combine(_dir, "notes.lnk"), found))
        Assert.Equal(32, TFile.GetFileIcon(Path.Combine(_dir, "notes.lnk"), TFile.IconSize.Large, False).Width)
    End Sub

    <Fact>
    Public Sub EveryLanguageFileHoldsEveryKeyOfEnglish()
        For Each code As String In {"sl", "sc", "tc"}
            Dim other As New XmlDocument
            other.Load(Path.Combine(startPath, "langs", code & ".xml"))
            For Each e As XmlElement In LanguageElement.ChildNodes
                Assert.True(other("LANG_TEXT")(e.Name) IsNot Nothing, code & " lacks " & e.Name)
            Next
            Assert.Equal(LanguageElement.ChildNodes.Count, other("LANG_TEXT").ChildNodes.Count)
        Next
        Assert.Equal("Trial version", Nosa("Trial_Version"))
        Assert.Equal("no_such_key", Nosa("no_such_key"))
    End Sub

End Class
