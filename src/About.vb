' Shows the program's name, version, copyright years and licence type.
Public Class About

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not startPath Like "*Debug" Then On Error Resume Next
        Text = LangText("about") & Declarer.ProductName
        lTitle.Text = Declarer.ProductName
        lVersion.Text = MAIN_VER & "." & BUILD_VER & "   © " & copyright
        DisplayLicense(Me)
    End Sub

End Class
