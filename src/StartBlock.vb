' Builds one launcher tile, a Panel holding an icon, a title label, a delete label and a read-only
' shortcut box, for a file, folder or http/https link. The constructor checks the resource, lays
' out the controls under Main.pMain, and sets Successful to True only when the whole tile was
' built. The key and delete handlers find this tile's XML node by NodeName under WEKL_DATA, change
' it and save it to dataFile. The constructor leaves NodeName empty, so it has to be set before
' those handlers run. The hover and duplicate-key checks walk every tile in allSBs.
Imports System.IO.Path
Imports System.IO.Directory
Imports TSSFL.Utility.TFile
Imports TSSFL.Utility.General
Imports Microsoft.VisualBasic.FileIO.FileSystem

Public Class StartBlock

    Public Const BLOCK_WIDTH As Integer = 120
    Public Const BLOCK_HEIGHT As Integer = 125

    Private _pBlock As New Panel
    Private _tbTitle As TextBox

    Private _successful As Boolean
    Private _nodeName As String = String.Empty
    Private _keys As String = String.Empty
    Private _res As String = String.Empty
    Private _title As String = String.Empty

    Public Property Block() As Panel
        Get
            Block = _pBlock
        End Get
        Set(ByVal Value As Panel)
            _pBlock = Value
        End Set
    End Property

    Public Property Successful() As Boolean
        Get
            Successful = _successful
        End Get
        Set(ByVal Value As Boolean)
            _successful = Value
        End Set
    End Property

    Public Property NodeName() As String
        Get
            NodeName = _nodeName
        End Get
        Set(ByVal Value As String)
            _nodeName = Value
        End Set
    End Property

    Public Property Keys() As String
        Get
            Keys = _keys
        End Get
        Set(ByVal Value As String)
            _keys = Value
        End Set
    End Property

    Public Property Resource() As String
        Get
            Resource = _res
        End Get
        Set(ByVal Value As String)
            _res = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property

    Public Sub New(ByVal res As String, ByVal shortcutKeys As String, Optional ByVal customTitle As String = "")
        ' Errors are skipped and execution continues unless startPath ends with "Debug"; the same
        ' guard starts every handler below.
        If startPath Like "*Debug" = False Then On Error Resume Next
        Resource = res.Trim
        Keys = shortcutKeys
        ' A resource shorter than two characters stops construction before the panel is parented,
        ' so Successful stays False.
        If Resource.Length < 2 Then Successful = False : Exit Sub
        ' The URL test is case-insensitive through ToLower. Anything else must exist on disk as a
        ' file or a folder.
        If Not Resource.ToLower Like "http://*" AndAlso Not Resource.ToLower Like "https://*" Then
            If Not FileExists(Resource) AndAlso Not DirectoryExists(Resource) Then Successful = False : Exit Sub
        End If
        Block.Parent = Main.pMain
        Block.Size = New Size(BLOCK_WIDTH, BLOCK_HEIGHT)
        Main.ToolTipHelper.SetToolTip(Block, Resource)

        ' Icon 
        Dim ip As New PictureBox
        ip.Parent = Block
        ip.SizeMode = PictureBoxSizeMode.AutoSize
        If Resource.ToLower Like "http://*" OrElse Resource.ToLower Like "https://*" Then
            ip.Image = My.Resources.web48
        Else
            ip.Image = GetFileIcon(Resource, IconSize.Large, False).ToBitmap
        End If
        ip.Top = 9
        ' Centred horizontally. The panel has no border at this point, so ClientSize.Width equals
        ' BLOCK_WIDTH, 120.
        ip.Left = (Block.ClientSize.Width - ip.Width) / 2
        ip.Cursor = Cursors.Hand
        Main.ToolTipHelper.SetToolTip(ip, LangText("change_res"))

        ' Delete 
        Dim tdel As New Label
        tdel.Parent = Block
        tdel.Text = "x"
        tdel.AutoSize = True
        tdel.ForeColor = Color.Gray
        tdel.Top = 2
        ' Left is computed after the text and AutoSize are set, so the fitted width of "x" keeps
        ' the label 2 pixels from the right edge.
        tdel.Left = Block.ClientSize.Width - tdel.Width - 2
        tdel.Cursor = Cursors.Hand
        Main.ToolTipHelper.SetToolTip(tdel, LangText("remove1"))

        ' Title 
        Dim lTitle As New Label
        lTitle.Parent = Block
        If FileExists(Resource) Then
            If GetExtension(Resource).ToLower = ".exe" Then
                ' An .exe takes its version-info description as its title and falls back to the
                ' file name when that is blank or missing.
                Title = FileVersionInfo.GetVersionInfo(Resource).FileDescription
                If String.IsNullOrWhiteSpace(Title) Then Title = GetFileNameWithoutExtension(Resource)
            Else
                Title = GetFileNameWithoutExtension(Resource)
            End If
        ElseIf DirectoryExists(Resource) Then
            Title = GetFileName(Resource)
            ' A drive root such as "C:\" has an empty file name, so the full path is shown
            ' instead.
            If Title.Length < 1 Then Title = Resource
        Else
            If customTitle.Trim.Length > 0 Then
                Title = customTitle
            ElseIf Resource.ToLower Like "http://www.*" Then
                Title = Resource.Substring("http://www.".Length)
            ElseIf Resource.ToLower Like "https://www.*" Then
                Title = Resource.Substring("https://www.".Length)
            ElseIf Resource.ToLower Like "http://*" Then
                Title = Resource.Substring("http://".Length)
            ElseIf Resource.ToLower Like "https://*" Then
                Title = Resource.Substring("https://".Length)
            End If
        End If
        lTitle.Text = Title
        lTitle.ForeColor = Color.FromArgb(0, 110, 18)
        ' The icon, title and shortcut box are stacked top to bottom with a 9-pixel gap between
        ' each.
        lTitle.Top = ip.Top + ip.Height + 9
        lTitle.Left = 9
        ' 120 - 18 = 102 pixels wide, which leaves a 9-pixel margin on both sides.
        lTitle.Width = Block.ClientSize.Width - 18
        lTitle.TextAlign = ContentAlignment.MiddleCenter
        Main.ToolTipHelper.SetToolTip(lTitle, lTitle.Text)

        ' Keys 
        Dim shortcut As New TextBox
        shortcut.Parent = Block
        shortcut.Text = Keys
        shortcut.Top = lTitle.Top + lTitle.Height + 9
        shortcut.Width = 80
        shortcut.ForeColor = Color.FromArgb(0, 102, 204)
        ' (120 - 80) / 2 puts the box 20 pixels from the left.
        shortcut.Left = (Block.ClientSize.Width - shortcut.Width) / 2
        shortcut.TextAlign = HorizontalAlignment.Center
        shortcut.BorderStyle = BorderStyle.None
        ' ReadOnly together with Shortcut_KeyPress stops typed text, so the box only changes
        ' through Shortcut_KeyUp.
        shortcut.ReadOnly = True
        shortcut.BackColor = Color.White
        Main.ToolTipHelper.SetToolTip(shortcut, LangText("set_keys"))

        ' Moving onto a child control raises MouseLeave on the panel. The children's MouseEnter
        ' handlers therefore highlight the tile again.
        AddHandler Block.MouseEnter, AddressOf Blocks_MouseEnter
        AddHandler Block.MouseLeave, AddressOf Blocks_MouseLeave
        AddHandler ip.MouseEnter, AddressOf Blocks_MouseEnter
        AddHandler lTitle.MouseEnter, AddressOf Blocks_MouseEnter
        AddHandler shortcut.MouseEnter, AddressOf Blocks_MouseEnter
        AddHandler shortcut.KeyUp, AddressOf Shortcut_KeyUp
        AddHandler shortcut.KeyPress, AddressOf Shortcut_KeyPress
        AddHandler tdel.Click, AddressOf Del_Click
        AddHandler ip.Click, AddressOf SelfService.SelRes_Click

        Successful = True
    End Sub

    Private Sub Blocks_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' On Mono a new border recreates the window and raises MouseEnter again; a highlighted tile is left as it is.
        If Block.BorderStyle = BorderStyle.FixedSingle Then Exit Sub
        ' Clearing every tile first means only the tile under the pointer stays highlighted.
        For Each g As StartBlock In allSBs
            g.Block.BorderStyle = BorderStyle.None
            g.Block.BackColor = Color.White
        Next
        Block.BorderStyle = BorderStyle.FixedSingle
        Block.BackColor = Color.FromArgb(237, 243, 250)
    End Sub

    Private Sub Blocks_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' On Mono a new border recreates the window, which raises MouseLeave with the pointer still inside.
        If Block.ClientRectangle.Contains(Block.PointToClient(Cursor.Position)) Then Exit Sub
        Block.BorderStyle = BorderStyle.None
        Block.BackColor = Color.White
    End Sub

    Private Sub Shortcut_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If startPath Like "*Debug" = False Then On Error Resume Next
        Dim key As String = ConvertKeyCodeToString(e.KeyCode)
        ' Only key names of at most two characters, other than "Up" and "Tab", go on to be bound.
        If key.Length > 2 OrElse InStrings(key, "Up", "Tab") Then Exit Sub
        Dim shortcut As TextBox = DirectCast(sender, TextBox)
        Dim oldValue As String = shortcut.Text
        Dim newValue As String = String.Empty
        ' Ctrl is checked before Alt, so Ctrl+Alt+K gives "Ctrl+K". Without either modifier
        ' nothing is bound.
        Select Case True
            Case e.Control
                newValue = "Ctrl+" & ConvertKeyCodeToString(e.KeyCode)
            Case e.Alt
                newValue = "Alt+" & ConvertKeyCodeToString(e.KeyCode)
            Case Else
                Exit Sub
        End Select
        ' This tile's own Keys equals oldValue, so the loop cannot match the tile being edited. A
        ' match on another tile shows that tile's title and the keys, and nothing is saved.
        If newValue <> oldValue Then
            For Each g As StartBlock In allSBs
                If g.Keys = newValue Then
                    MsgBox(LangText("key_used") & vbCrLf & vbCrLf & g.Title & " <" & newValue & ">", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Next
            ' The settings file is written and saved before the text box and Keys are updated.
            ConfigDocument("WEKL_DATA").Item(NodeName).SetAttribute("keys", newValue)
            ConfigDocument.Save(dataFile)
            ' A failed save reloads the document from the file and leaves the shortcut as it was.
            If Err.Number <> 0 Then ConfigDocument.Load(dataFile) : Exit Sub
            shortcut.Text = newValue
            Keys = newValue
        End If
    End Sub

    Private Sub Shortcut_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If startPath Like "*Debug" = False Then On Error Resume Next
        e.Handled = True
    End Sub

    Private Sub Del_Click(ByVal sender As Object, ByVal e As EventArgs)
        If startPath Like "*Debug" = False Then On Error Resume Next
        ' The prompt names the tile and its keys. Only Ok removes this tile's node from WEKL_DATA,
        ' saves the file and then calls LoadSBs.
        If MsgBox(LangText("del_confirm") & vbCrLf & vbCrLf & Title & " <" & Keys & ">", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            ConfigDocument("WEKL_DATA").RemoveChild(ConfigDocument("WEKL_DATA").Item(NodeName))
            ConfigDocument.Save(dataFile)
            ' A failed save reloads the document from the file, so the tile stays.
            If Err.Number <> 0 Then ConfigDocument.Load(dataFile) : Exit Sub
            LoadSBs()
        End If
    End Sub

End Class
