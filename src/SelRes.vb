' Lets the user pick what a launcher entry opens: a Start menu program or other file, a folder or
' drive, or a web address. On first showing it translates the texts, loads the tab icons and
' recursively scans two shortcut folders into the list, caching every item in _allApps. The filter
' box rebuilds the list from that cache. Every selection path calls AddSB when currentSB is
' Nothing and ChangeSBRes otherwise, and closes the form only when that call succeeds.
Imports TSSFL.UIControl
Imports TSSFL.Utility

Public Class SelRes
    ''' <summary>
    ''' Holds every item the scan added, so the filter can clear tlvApps and re-add matches without
    ''' losing any.
    ''' </summary>
    Private _allApps As New List(Of ListViewItem)

    Private Sub SelRes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Unless startPath ends in "Debug", runtime errors here are skipped line by line instead
        ' of raised; every handler below repeats this.
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        LoadLangText()
        ilTabs.Images.Clear()
        ilTabs.Images.Add(My.Resources.programs32)
        ilTabs.Images.Add(My.Resources.folders32)
        ilTabs.Images.Add(My.Resources.web32)
        ' The scan runs only while the list is empty, so showing the same instance again keeps the
        ' loaded items.
        If tlvApps.Items.Count > 0 Then Return
        WaitPrompt(LangText("loading_progs"), Me, lProgress)
        tlvApps.BeginUpdate()
        ' Both folders feed one list; shortcuts to an already listed target are skipped by key.
        ListInstalledApps(TFile.GetSpecialFolder(TFile.SpecialFolder.ApplicationShortcuts))
        ListInstalledApps(Environment.GetFolderPath(Environment.SpecialFolder.StartMenu))
        tlvApps.EndUpdate()
        AfterPrompt(Me, lProgress)
    End Sub

    Private Sub ListInstalledApps(ByVal target As String)
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        If Not FileIO.FileSystem.DirectoryExists(target) Then Return
        Dim dInfo As New IO.DirectoryInfo(target)
        Dim app As ListViewItem
        Dim outPath As String = String.Empty
        For Each f As IO.FileInfo In dInfo.GetFiles
            If IO.Path.GetExtension(f.FullName).ToLower <> ".lnk" Then Continue For
            If Not TFile.CheckShortcut(f.FullName, outPath) Then Continue For
            ' A shortcut with an empty target passes; one with a target must point to an .exe, so
            ' "C:\App\readme.txt" is skipped.
            If outPath.Length > 0 Then If IO.Path.GetExtension(outPath).ToLower <> ".exe" Then Continue For
            If outPath.ToLower.Contains("unins") OrElse outPath.ToLower.Contains("remove") OrElse outPath.ToLower.Contains("delete") Then Continue For
            ' The icon is added before the item, so Count - 1 below is the index of this
            ' shortcut's icon.
            ilApps.Images.Add(TFile.GetFileIcon(f.FullName, TFile.IconSize.Large, False))
            ' Keys are lowercased targets, so "C:\A.exe" and "c:\a.exe" give one item; items with
            ' an empty target get no key and are never treated as duplicates.
            If outPath.Length >= 1 Then If tlvApps.Items.ContainsKey(outPath.ToLower) Then Continue For
            app = tlvApps.Items.Add(IO.Path.GetFileNameWithoutExtension(f.FullName))
            ' Tag keeps the shortcut path, not its target; SelFile passes this path on.
            app.Tag = f.FullName
            app.ImageIndex = ilApps.Images.Count - 1
            app.ToolTipText = outPath
            If outPath.Length > 0 Then app.Name = outPath.ToLower
            _allApps.Add(app)
        Next
        For Each d As IO.DirectoryInfo In dInfo.GetDirectories
            ListInstalledApps(d.FullName)
        Next
    End Sub

    Private Sub tbAppsFilter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbAppsFilter.KeyUp
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim keyword As String = tbAppsFilter.Text.Trim.ToLower
        tlvApps.BeginUpdate()
        tlvApps.Items.Clear()
        If keyword.Length > 0 Then
            For Each itm As ListViewItem In _allApps
                ' Case-insensitive substring match: "note" matches "Notepad", and "[" or "#" match
                ' only themselves.
                If itm.Text.ToLower.Contains(keyword) Then
                    tlvApps.Items.Add(itm)
                End If
            Next
        Else
            For Each itm As ListViewItem In _allApps
                tlvApps.Items.Add(itm)
            Next
        End If
        tlvApps.EndUpdate()
    End Sub

    Private Sub tbAppsFilter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAppsFilter.GotFocus
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Removes the translated placeholder on focus so typing starts in an empty box.
        If tbAppsFilter.Text = LangText("search_prog") Then tbAppsFilter.Text = ""
    End Sub

    Private Sub SelFile(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlvApps.DoubleClick, llSelFile.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim sel As String = String.Empty
        ' A double-click uses the selected item's shortcut path; the link instead opens a file
        ' dialog, whose FileName is empty on cancel.
        If TypeOf sender Is TListView Then
            If tlvApps.SelectedItems.Count > 0 Then sel = tlvApps.SelectedItems(0).Tag.ToString
        Else
            Dim ofd As New OpenFileDialog
            ofd.Filter = LangText("exe_others")
            ofd.Multiselect = False
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ofd.ShowDialog()
            sel = ofd.FileName
        End If
        ' Nothing chosen closes the form with no change; a failed add or change returns and leaves
        ' the form open.
        If sel.Length > 0 Then
            If currentSB Is Nothing Then
                If Not AddSB(sel, "") Then Exit Sub
            Else
                If Not ChangeSBRes(sel, "") Then Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub tc_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tc.Selected
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        ' Mono shows pages only through Control.Visible and, when the dialog is shown anew, hides no
        ' page that was shown before, so the folder page could cover the web page; only the
        ' selected page stays shown.
        For Each pg As Control In tc.TabPages : pg.Visible = pg Is e.TabPage : Next
        ' Index 1 is the folder tab; the dialog repeats until AddSB or ChangeSBRes succeeds, and a
        ' cancel switches back to the programs tab without closing.
        If e.TabPageIndex = 1 Then
            Do
                tpPrograms.Visible = False
                tpWeb.Visible = False
                Dim fbd As New FolderBrowserDialog
                fbd.Description = LangText("sel_folder_drive")
                fbd.ShowDialog()
                If fbd.SelectedPath.Length < 1 Then
                    tc.SelectedTab = tpPrograms
                    Exit Sub
                ElseIf fbd.SelectedPath.Length > 0 Then
                    If currentSB Is Nothing Then
                        If Not AddSB(fbd.SelectedPath, "") Then
                            Continue Do
                        Else
                            Exit Do
                        End If
                    Else
                        If Not ChangeSBRes(fbd.SelectedPath, "") Then
                            Continue Do
                        Else
                            Exit Do
                        End If
                    End If
                Else
                    tc.SelectedTab = tpPrograms
                    Exit Sub
                End If
            Loop
            Close()
        End If
    End Sub

    Private Sub llWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llWeb.Click
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Dim url As String = tbURL.Text.Trim
        If url.Length < 10 Then
            MsgBox(LangText("valid_url"), MsgBoxStyle.Information)
        ElseIf url.Substring(0, 7).ToLower <> "http://" AndAlso url.Substring(0, 8).ToLower <> "https://" Then
            MsgBox(LangText("valid_url"), MsgBoxStyle.Information)
        Else
            If currentSB Is Nothing Then
                If Not AddSB(url, tbTitle.Text.Trim) Then Exit Sub
            Else
                If Not ChangeSBRes(url, tbTitle.Text.Trim) Then Exit Sub
            End If
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Each form, page and direct page child whose AccessibleDescription is set gets its text from
    ''' LangText using that value as key; controls nested deeper are not translated.
    ''' </summary>
    Private Sub LoadLangText()
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        Me.Text = LangText(Me.AccessibleDescription)
        For Each pg As TabPage In tc.TabPages
            If pg.AccessibleDescription IsNot Nothing Then
                If pg.AccessibleDescription.Length > 0 Then pg.Text = LangText(pg.AccessibleDescription)
            End If
            For Each ctrl As Control In pg.Controls
                If ctrl.AccessibleDescription IsNot Nothing Then
                    If ctrl.AccessibleDescription.Length > 0 Then ctrl.Text = LangText(ctrl.AccessibleDescription)
                End If
            Next
        Next
        ' Re-lays out controls for the translated text widths with 9-pixel gaps: with page width
        ' 664 and link width 139 the link sits at 516 and the filter box at left 9 is 498 wide.
        llSelFile.Left = tpPrograms.ClientSize.Width - 9 - llSelFile.Width
        tbAppsFilter.Width = llSelFile.Left - 9 - tbAppsFilter.Left
        ' The wider of the two labels sets where both boxes start; labels are then right-aligned 9
        ' pixels before them.
        Dim w As Integer = lURL.Width
        If lTitle.Width > w Then w = lTitle.Width
        tbURL.Left = w + 18
        tbTitle.Left = tbURL.Left
        tbURL.Width = tpWeb.ClientSize.Width - 9 - tbURL.Left
        tbTitle.Width = tbURL.Width
        llWeb.Left = tbURL.Left
        lURL.Left = tbURL.Left - 9 - lURL.Width
        lTitle.Left = tbURL.Left - 9 - lTitle.Width
    End Sub

    Private Sub SelRes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Declarer.startPath Like "*Debug" Then On Error Resume Next
        tbAppsFilter.Text = String.Empty
        ' Running the filter with an empty keyword refills the list from _allApps, so the next
        ' showing starts unfiltered.
        tbAppsFilter_KeyUp(tbAppsFilter, New KeyEventArgs(Keys.None))
    End Sub
End Class
