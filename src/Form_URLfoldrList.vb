''' <summary>
''' A form with one public string field, which callers can set or read directly; loading it runs no
''' code.
''' </summary>
Public Class Form_URLfoldrList
    Public 新規folder As String

    Private Sub Form_URLfoldrList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub


End Class
