' General helpers of the TSSFL library: key names for shortcuts, a list test, and the licence
' check that asks the licence server named by My.Settings.u_license.
Namespace TSSFL.Utility

    Public Class General

        ''' <summary>
        ''' The name a shortcut uses for a key: top-row digits give "L0" to "L9", the backslash key
        ''' gives "\", and every other key its Keys name, such as "A", "Up", "Tab" or "F1".
        ''' </summary>
        Public Shared Function ConvertKeyCodeToString(ByVal k As Keys) As String
            Select Case k
                Case Keys.D0 To Keys.D9
                    Return "L" & (k - Keys.D0).ToString
                Case Keys.OemBackslash, Keys.Oem5
                    Return "\"
                Case Else
                    Return k.ToString
            End Select
        End Function

        Public Shared Function InStrings(ByVal s As String, ByVal ParamArray values() As String) As Boolean
            Return Array.IndexOf(values, s) >= 0
        End Function

        ''' <summary>
        ''' Asks the licence server about the key. The server answers "OK|company|user|type|pcs|expire"
        ''' or an error code (ERR_KEY, ERR_TIME, ERR_PCS). Returns "" when the key is accepted and
        ''' ERR_CONN when the server cannot be reached.
        ''' </summary>
        Public Shared Function VerifyLicense(ByVal key As String, ByVal product As String, ByRef company As String, ByRef user As String, ByRef type As String, ByRef pcs As String, ByRef expire As String) As String
            Dim reply As String
            Try
                reply = New Net.WebClient().DownloadString(My.Settings.u_license & "?product=" & Uri.EscapeDataString(product) & "&key=" & Uri.EscapeDataString(key))
            Catch ex As Exception
                Return "ERR_CONN"
            End Try
            Dim fields() As String = reply.Trim.Split("|"c)
            If fields(0) <> "OK" OrElse fields.Length < 6 Then Return If(fields(0).StartsWith("ERR_"), fields(0), "ERR_KEY")
            company = fields(1) : user = fields(2) : type = fields(3) : pcs = fields(4) : expire = fields(5)
            Return String.Empty
        End Function

    End Class

End Namespace
