Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' The window that called the menu (hWnd) and the keys sent to it, through user32. On Linux,
''' libuser32.so (built from stubs/user32) does this on the X display.
''' </summary>
Module ModuleAPI
    Public hWnd As IntPtr

    <DllImport("user32")> Private Function GetForegroundWindow() As IntPtr
    End Function
    <DllImport("user32")> Private Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    <DllImport("user32")> Private Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef pid As Integer) As Integer
    End Function
    <DllImport("user32")> Private Function GetClassName(ByVal hWnd As IntPtr, ByVal s As StringBuilder, ByVal max As Integer) As Integer
    End Function
    <DllImport("user32")> Private Function GetWindowText(ByVal hWnd As IntPtr, ByVal s As StringBuilder, ByVal max As Integer) As Integer
    End Function
    <DllImport("user32")> Private Sub keybd_event(ByVal vk As Byte, ByVal scan As Byte, ByVal flags As Integer, ByVal extra As IntPtr)
    End Sub
    <DllImport("user32")> Private Function PostMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    End Function
    Private Const KEYEVENTF_KEYUP As Integer = 2
    Private Const WM_CLOSE As Integer = &H10

    Public Sub GetForegroundWindowhWnd()
        hWnd = GetForegroundWindow()
    End Sub
    Public Sub GetWindowThreadProcessId(ByRef pid As Integer)
        GetWindowThreadProcessId(hWnd, pid)
    End Sub
    Public Function GetClassName() As String
        Dim s As New StringBuilder(256)
        GetClassName(hWnd, s, s.Capacity)
        Return s.ToString
    End Function
    Public Function GetCaptionText() As String
        Dim s As New StringBuilder(256)
        GetWindowText(hWnd, s, s.Capacity)
        Return s.ToString
    End Function
    Public Function SetForegroundWindow() As Boolean
        Return SetForegroundWindow(hWnd)
    End Function
    ''' <summary>
    ''' One combination such as "Shift+Ctrl+A": pressed in order, released in reverse. An unknown
    ''' name is reported before any key is pressed, and nothing is sent.
    ''' </summary>
    Public Sub SendKeyInp(ByVal keys As String)
        Dim vks As New List(Of Byte)
        For Each name As String In keys.Split("+"c)
            Dim vk As Integer = keyNameToKeys(name)
            If vk = 0 Then
                エラーmsg(name & " is not key name", "")
                Exit Sub
            End If
            vks.Add(CByte(vk))
        Next
        For Each vk As Byte In vks
            keybd_event(vk, 0, 0, IntPtr.Zero)
        Next
        vks.Reverse()
        For Each vk As Byte In vks
            keybd_event(vk, 0, KEYEVENTF_KEYUP, IntPtr.Zero)
        Next
    End Sub
    ''' <summary>
    ''' Combinations separated by spaces, e.g. "Ctrl+C Tab Ctrl+V ".
    ''' </summary>
    Public Sub KeyCmds(ByVal keys As String)
        For Each k As String In keys.Split(" "c)
            If k <> "" Then SendKeyInp(k)
        Next
    End Sub
    Public Sub KeyCmd(ByVal key As String)
        SendKeyInp(key)
    End Sub
    Public Sub sendClose()
        PostMessage(hWnd, WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
    End Sub
    Public Sub 呼び出し元のウインドゥの高さを最大化する()
        Dim r As RECT
        GetWindowRect(hWnd, r)
        Dim area As Rectangle = Screen.FromRectangle(Rectangle.FromLTRB(r.left, r.top, r.right, r.bottom)).WorkingArea
        SetWindowPos(hWnd, r.left, area.Top, r.right - r.left, area.Height)
    End Sub
End Module
