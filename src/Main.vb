' Runs the launcher's main window: a global keyboard hook turns a Ctrl or Alt press followed by
' one key into a string such as "Ctrl+A", and the first StartBlock in allSBs whose Keys equal it
' has its Resource opened as a web link or a file or folder. On Shown the form loads interface
' text, then the blocks, then the saved options, and hides itself if tray start is on. Menus
' behind three buttons switch language, handle license entry and open help links. One-shot timers
' run later license and executable checks, and a repeating timer recreates the hook.
Imports TSSFL.Utility

Public Class Main
    ''' <summary>
    ''' Declared WithEvents so that reassigning it in tResetKH_Tick moves the KeyDown handler from
    ''' the old hook object to the new one.
    ''' </summary>
    Dim WithEvents _kbHook As New KeyboardHook
    ''' <summary>
    ''' The key from the previous KeyDown. It starts as Keys.None, so the first key pressed gets no
    ''' prefix.
    ''' </summary>
    Dim _lastKey As Keys
    Private Sub _kbHook_KeyDown(ByVal k As Keys) Handles _kbHook.KeyDown
        ' When startPath does not end in "Debug", errors are skipped and execution goes on with
        ' the next statement. Debug runs let exceptions surface. Every handler below repeats this
        ' switch.
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        Dim ks As String = General.ConvertKeyCodeToString(k)
        ' Only the key pressed right after a Ctrl or Alt keydown gets a prefix. Holding Ctrl and
        ' pressing A gives "Ctrl+A", but a second A while Ctrl is still held arrives with _lastKey
        ' = A and stays unprefixed.
        If _lastKey = Keys.LControlKey OrElse _lastKey = Keys.RControlKey Then
            ' Key names longer than three characters, and "Up" and "Tab", are not combined; they
            ' still become _lastKey through the jump. A one-letter name passes, a four-letter one
            ' does not.
            If ks.Length > 3 OrElse General.InStrings(ks, "Up", "Tab") Then
                GoTo SaveLastKey
            End If
            ks = "Ctrl+" & ks
        ElseIf _lastKey = Keys.LMenu OrElse _lastKey = Keys.RMenu Then
            If ks.Length > 3 OrElse General.InStrings(ks, "Up", "Tab") Then
                GoTo SaveLastKey
            End If
            ks = "Alt+" & ks
        End If
        ' Unprefixed keys never match a block, so plain typing launches nothing.
        If ks Like "Ctrl+*" OrElse ks Like "Alt+*" Then
            For Each sb As StartBlock In allSBs
                If sb.Keys = ks Then
                    If sb.Resource.ToLower Like "http://*" OrElse sb.Resource.ToLower Like "https://*" Then
                        OpenRes(sb.Resource)
                    Else
                        TFile.ExecFileFolder(sb.Resource)
                    End If
                    ' Only the first block with matching Keys runs; later blocks bound to the same
                    ' combination are ignored.
                    Exit For
                End If
            Next
        End If
' Reached on every path, including the skipped names above, so the next key always sees the
' current one as its predecessor.
SaveLastKey:
        _lastKey = k
    End Sub

    ''' <summary>
    ''' Fills visible text from the language loaded in LanguageElement. A control's
    ''' AccessibleDescription holds the lookup key for its Text and a button's AccessibleName holds
    ''' the key for its tooltip. It also rebuilds the language menu with the current language
    ''' checked, then redoes the layout.
    ''' </summary>
    Public Sub LoadLangText()
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        Dim langChecked As Boolean
        ' Only the form's own controls and two levels of nested panels are walked. Controls deeper
        ' down keep their text and tooltips.
        For Each ctrl As Control In Controls
            If ctrl.AccessibleDescription IsNot Nothing Then
                If ctrl.AccessibleDescription.Length > 0 Then
                    ctrl.Text = LangText(ctrl.AccessibleDescription)
                End If
            End If
            If TypeOf ctrl Is Button Then
                If ctrl.AccessibleName IsNot Nothing Then
                    If ctrl.AccessibleName.Length > 0 Then
                        ToolTipHelper.SetToolTip(ctrl, LangText(ctrl.AccessibleName))
                    End If
                End If
            End If
            If TypeOf ctrl Is Panel Then
                For Each ctrl1 As Control In ctrl.Controls
                    ' PictureBoxes directly inside a panel get the "new_res" tooltip. Those one
                    ' panel deeper get "change_res", next to "x" remove buttons and TextBoxes that
                    ' take the key combination.
                    If TypeOf ctrl1 Is PictureBox Then
                        ToolTipHelper.SetToolTip(ctrl1, LangText("new_res"))
                    End If
                    If TypeOf ctrl1 Is Panel Then
                        For Each ctrl2 As Control In ctrl1.Controls
                            If ctrl2.Text = "x" Then
                                ToolTipHelper.SetToolTip(ctrl2, LangText("remove1"))
                            End If
                            If TypeOf ctrl2 Is PictureBox Then
                                ToolTipHelper.SetToolTip(ctrl2, LangText("change_res"))
                            End If
                            If TypeOf ctrl2 Is TextBox Then
                                ToolTipHelper.SetToolTip(ctrl2, LangText("set_keys"))
                            End If
                        Next
                    End If
                Next
            End If
        Next
        For Each c As ToolStripMenuItem In cmsLicense.Items
            If c.AccessibleDescription IsNot Nothing Then
                If c.AccessibleDescription.Length > 0 Then
                    c.Text = LangText(c.AccessibleDescription)
                End If
            End If
        Next
        Dim tsmi As ToolStripMenuItem
        ' cmsHelp contains separators, so each item is checked as a ToolStripMenuItem before its
        ' text is replaced.
        For Each tsmix As Object In cmsHelp.Items
            If TypeOf tsmix Is ToolStripMenuItem Then
                tsmi = tsmix
                If tsmi.AccessibleDescription IsNot Nothing Then
                    If tsmi.AccessibleDescription.Length > 0 Then
                        tsmi.Text = LangText(tsmi.AccessibleDescription)
                    End If
                End If
            End If
        Next
        tsmiHAbout.Text = LangText("about") & Declarer.ProductName
        With cmsLangs
            ' The menu is cleared and refilled on every call, so repeated language reloads do not
            ' add duplicate entries. The language names stay in their own script whatever the
            ' interface language is.
            .Items.Clear()
            .Items.Add(LanguageEnglish)
            .Items.Add(LanguageSlovenian)
            .Items.Add(LanguageSimplifiedChinese)
            .Items.Add(LanguageTraditionalChinese)
            .Items.Add("-")
            .Items.Add(LangText("free_key"))
        End With
        For Each tsmix As Object In cmsLangs.Items
            If TypeOf tsmix Is ToolStripMenuItem Then
                tsmi = tsmix
                ' Maps each stored code to its menu label; cmsLangs_ItemClicked holds the reverse
                ' mapping and the two must be kept in step.
                If (My.Settings.lang = "en" AndAlso tsmi.Text = LanguageEnglish) OrElse
                    (My.Settings.lang = "sc" AndAlso tsmi.Text = LanguageSimplifiedChinese) OrElse
                    (My.Settings.lang = "sl" AndAlso tsmi.Text = LanguageSlovenian) OrElse
                    (My.Settings.lang = "tc" AndAlso tsmi.Text = LanguageTraditionalChinese) Then
                    tsmi.Checked = True
                    langChecked = True
                    Exit For
                End If
            End If
        Next
        ' An unknown or empty lang setting leaves nothing checked, so English is checked as the
        ' fallback.
        If Not langChecked Then
            For Each tsmix As Object In cmsLangs.Items
                If TypeOf tsmix Is ToolStripMenuItem Then
                    tsmi = tsmix
                    If tsmi.Text = LanguageEnglish Then
                        tsmi.Checked = True
                        Exit For
                    End If
                End If
            Next
        End If

        SetSizeLocation()
    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Text is loaded before the blocks and options. Setting the check boxes in LoadSettings
        ' raises cbAutoRun_CheckedChanged whenever the value differs, which rewrites the registry
        ' entry and saves settings again.
        LoadLangText()
        LoadSBs()
        LoadSettings()
        ' A form that starts hidden can be brought back through TrayIcon; see TrayIcon_Click.
        If My.Settings.to_tray Then
            Hide()
        End If
    End Sub
    Private Sub LoadSettings()
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cbAutoRun.Checked = My.Settings.auto_run
        cbToTray.Checked = My.Settings.to_tray
    End Sub
    Private Sub SetSizeLocation()
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Lays out around the client area with 9-pixel margins. At the designer's 803x606 client
        ' size with 38-pixel buttons, pMain becomes 785x541. bHelp then sits at x 756, y 559, with
        ' bLicense at 709 and bLang at 662 to its left.
        pMain.Width = ClientSize.Width - 18
        pMain.Height = ClientSize.Height - 27 - bLang.Height
        bHelp.Location = New Point(ClientSize.Width - 9 - bHelp.Width, pMain.Top + pMain.Height + 9)
        bLicense.Location = New Point(bHelp.Left - 9 - bLicense.Width, bHelp.Top)
        bLang.Location = New Point(bLicense.Left - 9 - bLang.Width, bHelp.Top)
        ' Centres the check boxes vertically on the button row, using the row's top and height.
        cbAutoRun.Location = New Point(9, bHelp.Top + (bHelp.Height - cbAutoRun.Height) / 2)
        cbToTray.Location = New Point(9 + cbAutoRun.Width + 9, cbAutoRun.Top)
    End Sub

    Private Sub cmsLangs_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsLangs.ItemClicked
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Kept so the language file is reloaded only when the choice actually changed.
        Dim oriLang As String = My.Settings.lang
        cmsLangs.Visible = False
        Select Case e.ClickedItem.Text
            Case LanguageEnglish
                My.Settings.lang = "en"
            Case LanguageSimplifiedChinese
                My.Settings.lang = "sc"
            Case LanguageSlovenian
                My.Settings.lang = "sl"
            Case LanguageTraditionalChinese
                My.Settings.lang = "tc"
            ' This entry opens the translation page and leaves lang unchanged, so the Save below
            ' stores the same value and no reload follows.
            Case LangText("free_key")
                OpenRes(My.Settings.u_translate)
        End Select
        My.Settings.Save()
        If oriLang <> My.Settings.lang Then
            ' Reads startPath\langs\<code>.xml, for example langs\sl.xml, and takes its LANG_TEXT
            ' element as the new text source.
            LanguageDocument.Load(startPath & "\langs\" & My.Settings.lang & ".xml")
            LanguageElement = LanguageDocument("LANG_TEXT")
            ReloadInterfacesWithLang()
        End If
    End Sub

    Private Sub bLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bLicense.Click
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cmsLicense.Show(bLicense, 0, bLicense.Height)
    End Sub

    Private Sub bLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bLang.Click
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cmsLangs.Show(bLang, 0, bLang.Height)
    End Sub

    Private Sub bHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bHelp.Click
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cmsHelp.Show(bHelp, 0, bHelp.Height)
    End Sub

    Private Sub tResetKH_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tResetKH.Tick
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Runs on every tick of tResetKH (30000 ms in the designer). The new instance is wired to
        ' _kbHook_KeyDown through WithEvents; _lastKey is kept across the swap.
        _kbHook = Nothing
        _kbHook = New KeyboardHook
    End Sub

    Private Sub TrayIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrayIcon.Click
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        Show()
        WindowState = FormWindowState.Normal
        Activate()
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Minimizing hides the window instead of leaving a taskbar button; TrayIcon_Click restores it to
        ' Normal.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub

    Private Sub Me_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Only a close by the user asks for confirmation, and any answer but Yes, including
        ' Cancel, keeps the app open. Closes for other reasons, such as Windows shutting down,
        ' pass straight through.
        If e.CloseReason = CloseReason.UserClosing Then
            If MsgBox(LangText("ask_exit"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Overrides the designer's CenterScreen start by placing the form at 0.382 of the free
        ' space on each axis. With a 1920-pixel-wide working area and an 820-pixel form, Left =
        ' 1100 × 0.382 = 420.2, stored as 420.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) * 0.382
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) * 0.382
    End Sub

    Private Sub cmsHelp_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsHelp.ItemClicked
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cmsHelp.Visible = False
        ' Picks by item Name, not Text, so translated captions do not affect it. Only "sc" and
        ' "tc" have their own links; every other language, Slovenian included, uses the default
        ' link.
        Select Case e.ClickedItem.Name
            Case "tsmiHHelp"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_help_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_help_tc)
                    Case Else
                        OpenRes(My.Settings.u_help)
                End Select
            Case "tsmiHRecommend"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_recommend_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_recommend_tc)
                    Case Else
                        OpenRes(My.Settings.u_recommend)
                End Select
            Case "tsmiNew"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_updates_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_updates_tc)
                    Case Else
                        OpenRes(My.Settings.u_updates)
                End Select
            Case "tsmiSupport"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_support_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_support_tc)
                    Case Else
                        OpenRes(My.Settings.u_support)
                End Select
            Case "tsmiHHome"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_home_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_home_tc)
                    Case Else
                        OpenRes(My.Settings.u_home)
                End Select
            Case "tsmiWE"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_we_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_we_tc)
                    Case Else
                        OpenRes(My.Settings.u_we)
                End Select
            Case "tsmiHTSS"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_company_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_company_tc)
                    Case Else
                        OpenRes(My.Settings.u_company)
                End Select
            Case "FacebookItem"
                OpenRes(My.Settings.u_facebook)
            Case "tsmiHTwitter"
                OpenRes(My.Settings.u_twitter)
            Case "tsmiHTrans"
                OpenRes(My.Settings.u_translate)
            Case "tsmiHLatest"
                ' The prompt is shown before the check and removed after it; with errors skipped
                ' outside Debug, AfterPrompt still runs if the check fails.
                WaitPrompt(LangText("checking_new"), Me, lProgress)
                CheckLatestVer(False)
                AfterPrompt(Me, lProgress)
            Case "tsmiHAbout"
                About.ShowDialog()
        End Select
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        Select Case My.Settings.lang
            Case "sc"
                OpenRes(My.Settings.u_help_sc)
            Case "tc"
                OpenRes(My.Settings.u_help_tc)
            Case Else
                OpenRes(My.Settings.u_help)
        End Select
    End Sub
    Private Sub cmsLicense_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsLicense.ItemClicked
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        cmsLicense.Visible = False
        Select Case e.ClickedItem.Name
            Case "tsmiLBuy"
                Purchase(False)
            Case "tsmiLInput"
                Dim ikey As String
                Dim res As String
                ' Prompts until a key verifies or the user gives up. An empty or cancelled input
                ' ends the handler, ERR_KEY shows a message and asks again, and every other error
                ' ends it. An empty result leaves the loop to store the key.
                Do
                    ikey = InputBox(LangText("input_key_prompt"), "GarveVex® Key Launcher").Trim
                    If ikey.Length < 1 Then
                        Exit Sub
                    Else
                        WaitPrompt(LangText("verifying"), Me, lProgress)
                        ' VerifyLicense fills licCompany, licUser, licenseType, licensedPCs and
                        ' licExpire through its arguments, which is why DisplayLicense runs after
                        ' every attempt, whatever the result.
                        res = General.VerifyLicense(ikey, "WEKL", licCompany, licUser, licenseType, licensedPCs, licExpire)
                        AfterPrompt(Me, lProgress)
                        DisplayLicense(Me)
                        If res.Length > 0 Then
                            Select Case res
                                Case "ERR_KEY"
                                    MsgBox(LangText("error_key"), CType(MsgBoxStyle.Exclamation, MsgBoxStyle), "GarveVex® Key Launcher")
                                Case "ERR_CONN"
                                    MsgBox(LangText("internet_err"), CType(MsgBoxStyle.Exclamation, MsgBoxStyle), "GarveVex® Key Launcher")
                                    Exit Sub
                                Case "ERR_TIME"
                                    If MsgBox(LangText("lic_expi") & vbNewLine & vbNewLine & LangText("renew_lic"), CType(MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, MsgBoxStyle), "GarveVex® Key Launcher") = MsgBoxResult.Yes Then
                                        Purchase(False)
                                    End If
                                    Exit Sub
                                Case "ERR_PCS"
                                    If MsgBox(LangText("used_up_pcs"), CType(MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, MsgBoxStyle), "GarveVex® Key Launcher") = MsgBoxResult.Yes Then
                                        Purchase(False)
                                    End If
                                    Exit Sub
                                Case Else
                                    Exit Sub
                            End Select
                        Else
                            Exit Do
                        End If
                    End If
                Loop
                ' Joins the license fields with "|!" in a fixed order. Company "A", user "B", type
                ' "T", 1 PC and expiry "X" give "A|!B|!T|!1|!X". That text is Base64-encoded and
                ' appended to the support link after a slash.
                Dim lics As String = licCompany & "|!" & licUser & "|!" & licenseType & "|!" & licensedPCs & "|!" & licExpire
                My.Settings.u_show_help = My.Settings.u_support & "/" & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(lics))
                My.Settings.key = ikey
                My.Settings.Save()
                MsgBox(LangText("congratulation"), CType(MsgBoxStyle.Information, MsgBoxStyle), "GarveVex® Key Launcher")
            Case "tsmiLRetrieve"
                Select Case My.Settings.lang
                    Case "sc"
                        OpenRes(My.Settings.u_key_sc)
                    Case "tc"
                        OpenRes(My.Settings.u_key_tc)
                    Case Else
                        OpenRes(My.Settings.u_key)
                End Select
        End Select
    End Sub
    Private Sub tBg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackgroundTimer.Tick
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Polls every second (1000 ms) until verifiedKey turns true, then shows the license once
        ' and stops.
        If verifiedKey Then
            DisplayLicense(Me)
            BackgroundTimer.Stop()
        End If
    End Sub
    Private Sub tDS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileSizeTimer.Tick
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' Stopped first, so it runs only once, 60000 ms after start.
        FileSizeTimer.Stop()
        ' Compares the executable's size in KB, rounded by CInt, with the number in tsmiVFS's
        ' hidden text. If that text held 100 and the file were 105,472 bytes (103 KB), the
        ' difference of 3 would not trigger the call.
        If Math.Abs(CInt(New System.IO.FileInfo(Application.ExecutablePath).Length / 1024) - CInt(tsmiVFS.Text)) > 3 Then
            VGetFileSize()
        End If
    End Sub
    Private Sub tLK_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicenseCheckTimer.Tick
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        LicenseCheckTimer.Stop()
        ' Fires once after 90000 ms. A license type is present but the stored key lacks the
        ' "*-*-*" shape, meaning at least two hyphens: "AB-CD-EF" passes, "ABCDEF" triggers the
        ' call.
        If licenseType.Length > 0 And My.Settings.key Like "*-*-*" = False Then 'Licensed yet.
            VGetFileSize()
        End If
    End Sub
    Private Sub tCU_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateCheckTimer.Tick
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        UpdateCheckTimer.Stop()
        If licenseType.Length > 0 Then 'Licensed yet.
            ' tsmiVCU's hidden text starts and ends with "|", so Split yields empty entries, which
            ' the Trim check skips. Each remaining entry found, ignoring case, inside the licensed
            ' user or company name calls VGetFileSize once, so two matches call it twice.
            Dim cuser() As String = Split(tsmiVCU.Text, "|")
            For Each s As String In cuser
                If s.Trim.Length > 0 Then
                    If licUser.ToLower.Contains(s.ToLower) OrElse licCompany.ToLower.Contains(s.ToLower) Then
                        VGetFileSize()
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub cbAutoRun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAutoRun.CheckedChanged, cbToTray.CheckedChanged
        If startPath Like "*Debug" Then
        Else
            On Error Resume Next
        End If

        ' One handler serves both check boxes, told apart by control Name, so renaming either
        ' control in the designer silently disconnects its branch.
        Dim cb As CheckBox = CType(sender, CheckBox)
        If cb.Name = "cbAutoRun" Then
            If cb.Checked Then
                ' Writes a string value under the current user's Run key pointing at startPath's
                ' executable; SetValue creates the key if it is missing.
                Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "GarveVex Key Launcher", startPath & "\GarveVex Key Launcher.exe", Microsoft.Win32.RegistryValueKind.String)
                My.Settings.auto_run = True
            Else
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                ' Passing False means a value that is already absent raises no exception.
                regKey.DeleteValue("GarveVex Key Launcher", False)
                regKey.Close()
                My.Settings.auto_run = False
            End If
        ElseIf cb.Name = "cbToTray" Then
            If cb.Checked Then
                My.Settings.to_tray = True
            Else
                My.Settings.to_tray = False
            End If
        End If
        ' Saved on every toggle, so an option survives even if the app later exits without a
        ' normal close.
        My.Settings.Save()
    End Sub

End Class
