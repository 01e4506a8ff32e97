' Stands for the COM libraries Shell32 (Shell.Windows) and SHDocVw (ShellWindows, WebBrowser) of
' the Windows shell: the list of the shell's open folder windows with the members the program
' reads. This machine has no such shell, so the list is empty.
Namespace Shell32
    Public Class Shell
        Public Function Windows() As SHDocVw.ShellWindows
            Return New SHDocVw.ShellWindows
        End Function
    End Class
End Namespace

Namespace SHDocVw
    Public Class ShellWindows
        Inherits List(Of WebBrowser)
    End Class

    ''' <summary>One folder window; Document is late-bound (SelectedItems.count, .item(i).path).</summary>
    Public Class WebBrowser
        Public HWND As Integer
        Public LocationName As String
        Public LocationURL As String
        Public Document As Object
    End Class
End Namespace
