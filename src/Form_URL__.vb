Public Class Form_URL入力
    Inherits Form
    Friend TextBoxURL表記 As New TextBox
End Class
