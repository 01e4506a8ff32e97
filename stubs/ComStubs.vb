Namespace IWshRuntimeLibrary
    Public Interface IWshShortcut
        Property TargetPath As String
        Property Description As String
        Sub Save()
    End Interface
    Public Class WshShellClass
        Public Function CreateShortcut(ByVal path As String) As Object
            Return Nothing
        End Function
    End Class
End Namespace
Namespace SHDocVw
    Public Class WebBrowser
        Public HWND As Integer
        Public LocationName As String
        Public LocationURL As String
        Public Document As Object
    End Class
    Public Class ShellWindows
        Inherits List(Of WebBrowser)
    End Class
End Namespace
Namespace Shell32
    Public Class Shell
        Public Function Windows() As SHDocVw.ShellWindows
            Return New SHDocVw.ShellWindows
        End Function
    End Class
End Namespace
