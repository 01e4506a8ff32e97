Partial Public Class Form変文一括入力
    Partial Public Class 生成Ctrl
        Public Sub Aline(ByVal str As String)
        End Sub
        Public Sub 個別処理(ByVal word As String)
        End Sub
        Private Sub Ctrl_TextBox(ByVal editable As Boolean)
        End Sub
        Private Function GR_AddRadio(ByVal g As GroupBox) As Integer
            Return 0
        End Function
    End Class
End Class
