Module ModuleAPI
    Public hWnd As IntPtr
    Public Sub GetForegroundWindowhWnd()
    End Sub
    Public Sub GetWindowThreadProcessId(ByRef pid As Integer)
    End Sub
    Public Function GetClassName() As String
        Return ""
    End Function
    Public Function GetCaptionText() As String
        Return ""
    End Function
    Public Function SetForegroundWindow() As Boolean
        Return False
    End Function
    Public Sub SendKeyInp(ByVal keys As String)
    End Sub
    Public Sub KeyCmds(ByVal keys As String)
    End Sub
    Public Sub KeyCmd(ByVal key As String)
    End Sub
    Public Sub sendClose()
    End Sub
    Public Sub 呼び出し元のウインドゥの高さを最大化する()
    End Sub
End Module
