Namespace ContextMenuStrip
    Public Delegate Function CmClickDo(ByVal path As String) As Boolean
    Public Module ModuleContextMenu
        Public CCM_C, CCM_S, CCM_A, CCM_R, CCM_M, CCM_X1, CCM_X2, MF_key As ClassConMenu
        Public Sub ContextIni()
        End Sub
    End Module
    Public Class ClassConMenu
        Public ClickDo As CmClickDo
        Public SelectedPath As String
        Public Sub 再初期化(ByVal dir As String)
        End Sub
        Public Sub ReadFiles(ByVal dir As String)
        End Sub
        Public Function SchByKey(ByVal key As String) As String
            Return ""
        End Function
        Public Function SchByName(ByVal name As String) As String
            Return ""
        End Function
        Public Function Is1項目() As Boolean
            Return False
        End Function
        Public Sub ContextMenuStrip_Show(ByVal ctrl As Control, ByVal x As Integer, ByVal y As Integer)
        End Sub
    End Class
End Namespace
