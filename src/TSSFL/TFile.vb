' File helpers of the TSSFL library: opening a file, folder or program, the Start-menu folder,
' reading the target of a .lnk shortcut, and the icon shown for a file.
Namespace TSSFL.Utility

    Public Class TFile

        Public Enum SpecialFolder
            ApplicationShortcuts
        End Enum

        Public Enum IconSize
            Small = 16
            Large = 32
        End Enum

        ''' <summary>
        ''' Hands the path to explorer, the desktop shell, which opens it as a double-click would.
        ''' </summary>
        Public Shared Sub ExecFileFolder(ByVal path As String)
            Shell("explorer """ & path & """", AppWinStyle.NormalFocus)
        End Sub

        ''' <summary>
        ''' ApplicationShortcuts is the Start-menu programs folder shared by all users.
        ''' </summary>
        Public Shared Function GetSpecialFolder(ByVal folder As SpecialFolder) As String
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Microsoft", "Windows", "Start Menu", "Programs")
        End Function

        ''' <summary>
        ''' Reads a Shell Link (.lnk) file and gives the local path it points to, or "" when it holds
        ''' none. Returns False when the file is not a readable shortcut.
        ''' </summary>
        Public Shared Function CheckShortcut(ByVal lnkPath As String, ByRef target As String) As Boolean
            Try
                Dim b() As Byte = IO.File.ReadAllBytes(lnkPath)
                If BitConverter.ToInt32(b, 0) <> &H4C Then Return False
                Dim flags As Integer = BitConverter.ToInt32(b, &H14)
                Dim pos As Integer = &H4C
                ' HasLinkTargetIDList: skip the ID list to reach the LinkInfo structure.
                If (flags And 1) <> 0 Then pos += 2 + BitConverter.ToUInt16(b, pos)
                target = String.Empty
                ' HasLinkInfo with VolumeIDAndLocalBasePath: local base path plus common path suffix.
                If (flags And 2) <> 0 AndAlso (BitConverter.ToInt32(b, pos + 8) And 1) <> 0 Then
                    target = ReadAnsi(b, pos + BitConverter.ToInt32(b, pos + 16)) & ReadAnsi(b, pos + BitConverter.ToInt32(b, pos + 24))
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Shared Function ReadAnsi(ByVal b() As Byte, ByVal start As Integer) As String
            Return Text.Encoding.Default.GetString(b, start, Array.IndexOf(b, CByte(0), start) - start)
        End Function

        ''' <summary>
        ''' The icon of a file, or the system's default icon for a folder. The overlay flag is taken
        ''' for the callers' sake; no overlays are drawn.
        ''' </summary>
        Public Shared Function GetFileIcon(ByVal path As String, ByVal size As IconSize, ByVal overlay As Boolean) As Icon
            Dim ico As Icon = If(IO.File.Exists(path), Icon.ExtractAssociatedIcon(path), SystemIcons.WinLogo)
            Return New Icon(ico, size, size)
        End Function

    End Class

End Namespace
