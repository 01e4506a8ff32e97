' Stands for My.Computer.FileSystem of Visual Basic's runtime: under Mono its CopyFile with a
' UIOption throws DirectoryNotFoundException, so FileSystem here hands the members the program calls
' on to the runtime's FileIO.FileSystem and does that copy with the overload that works.
Imports Microsoft.VisualBasic.FileIO

Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As MyFileSystem
            Get
                Return New MyFileSystem
            End Get
        End Property
    End Class

    Friend Class MyFileSystem
        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String)
            FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName)
        End Sub
        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal showUI As UIOption)
            ' showUI is ignored here, so no progress or error dialogs appear, unlike the runtime's
            ' overload with a UIOption, which shows them when AllDialogs is passed.
            CopyFile(sourceFileName, destinationFileName)
        End Sub
        Public Sub CopyDirectory(ByVal sourceDirectoryName As String, ByVal destinationDirectoryName As String)
            FileIO.FileSystem.CopyDirectory(sourceDirectoryName, destinationDirectoryName)
        End Sub
        Public Sub MoveFile(ByVal sourceFileName As String, ByVal destinationFileName As String)
            FileIO.FileSystem.MoveFile(sourceFileName, destinationFileName)
        End Sub
        Public Sub MoveDirectory(ByVal sourceDirectoryName As String, ByVal destinationDirectoryName As String)
            FileIO.FileSystem.MoveDirectory(sourceDirectoryName, destinationDirectoryName)
        End Sub
        Public Sub RenameFile(ByVal file As String, ByVal newName As String)
            FileIO.FileSystem.RenameFile(file, newName)
        End Sub
        Public Sub DeleteFile(ByVal file As String, ByVal showUI As UIOption, ByVal recycle As RecycleOption, ByVal onUserCancel As UICancelOption)
            FileIO.FileSystem.DeleteFile(file, showUI, recycle, onUserCancel)
        End Sub
        Public Sub DeleteDirectory(ByVal directory As String, ByVal showUI As UIOption, ByVal recycle As RecycleOption, ByVal onUserCancel As UICancelOption)
            FileIO.FileSystem.DeleteDirectory(directory, showUI, recycle, onUserCancel)
        End Sub
    End Class
End Namespace
