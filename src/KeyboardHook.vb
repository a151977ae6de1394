' Global keyboard hook on the X server that Windows Forms uses: a timer polls XQueryKeymap and
' raises KeyDown for every key that went down since the last poll, wherever the focus is.
' Creating a new hook stops the one before it, as Main replaces its hook every 30 seconds.
Imports System.Runtime.InteropServices

Public Class KeyboardHook

    Public Event KeyDown(ByVal k As Keys)

    Private Shared _active As KeyboardHook
    Private WithEvents _poll As New Timer With {.Interval = 10}
    Private _display As IntPtr
    Private _last(31) As Byte

    <DllImport("libX11")> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11")> Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XQueryKeymap(ByVal display As IntPtr, ByVal keys() As Byte) As Integer
    End Function
    <DllImport("libX11")> Private Shared Function XKeycodeToKeysym(ByVal display As IntPtr, ByVal keycode As Integer, ByVal index As Integer) As IntPtr
    End Function

    Public Sub New()
        If _active IsNot Nothing Then _active.Stop()
        _active = Me
        _display = XOpenDisplay(IntPtr.Zero)
        If _display <> IntPtr.Zero Then XQueryKeymap(_display, _last) : _poll.Start()
    End Sub

    Private Sub [Stop]()
        _poll.Stop()
        If _display <> IntPtr.Zero Then XCloseDisplay(_display)
        _display = IntPtr.Zero
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _poll.Tick
        Dim now(31) As Byte
        XQueryKeymap(_display, now)
        Dim pressed As New List(Of Keys)
        For code As Integer = 8 To 255
            Dim mask As Integer = 1 << (code Mod 8)
            If (now(code \ 8) And mask) <> 0 AndAlso (_last(code \ 8) And mask) = 0 Then
                Dim k As Keys = ToKeys(XKeycodeToKeysym(_display, code, 0).ToInt32)
                ' Modifiers that went down in the same poll are raised first.
                If k = Keys.LControlKey OrElse k = Keys.RControlKey OrElse k = Keys.LMenu OrElse k = Keys.RMenu Then pressed.Insert(0, k) Else pressed.Add(k)
            End If
        Next
        _last = now
        For Each k As Keys In pressed
            RaiseEvent KeyDown(k)
        Next
    End Sub

    ''' <summary>
    ''' Maps an X keysym to the Windows key code; keys without one give Keys.None.
    ''' </summary>
    Private Shared Function ToKeys(ByVal sym As Integer) As Keys
        Select Case sym
            Case &H61 To &H7A : Return Keys.A + (sym - &H61)
            Case &H30 To &H39 : Return Keys.D0 + (sym - &H30)
            Case &H5C : Return Keys.Oem5
            Case &HFFBE To &HFFC9 : Return Keys.F1 + (sym - &HFFBE)
            Case &HFF51 To &HFF54 : Return Keys.Left + (sym - &HFF51)
            Case &HFF09 : Return Keys.Tab
            Case &HFF0D : Return Keys.Return
            Case &H20 : Return Keys.Space
            Case &HFFE3 : Return Keys.LControlKey
            Case &HFFE4 : Return Keys.RControlKey
            Case &HFFE9 : Return Keys.LMenu
            Case &HFFEA : Return Keys.RMenu
            Case Else : Return Keys.None
        End Select
    End Function

End Class
