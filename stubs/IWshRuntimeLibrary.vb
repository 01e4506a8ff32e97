' Stands for the COM library IWshRuntimeLibrary (Windows Script Host object model): only the
' shortcut members the program calls. Save writes a Shell Link (.lnk) file after the public
' MS-SHLLINK format: header, a LinkInfo holding the target as LocalBasePath, and the description
' as NAME_STRING.
Namespace IWshRuntimeLibrary
    Public Interface IWshShortcut
        Property TargetPath As String
        Property Description As String
        Sub Save()
    End Interface

    Public Class WshShellClass
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Friend Class WshShortcut
        Implements IWshShortcut
        Private ReadOnly linkPath As String
        Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
        Public Property Description As String = "" Implements IWshShortcut.Description

        Public Sub New(ByVal PathLink As String)
            linkPath = PathLink
        End Sub

        Public Sub Save() Implements IWshShortcut.Save
            Const HasLinkInfo As Integer = &H2, HasName As Integer = &H4, IsUnicode As Integer = &H80
            Dim ms As New IO.MemoryStream
            Dim w As New IO.BinaryWriter(ms)
            '--- ShellLinkHeader (76 bytes)
            w.Write(&H4C)
            w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray)
            w.Write(HasLinkInfo Or IsUnicode Or If(Description <> "", HasName, 0))
            w.Write(New Byte(35) {})     'FileAttributes, 3 FILETIMEs, FileSize, IconIndex
            w.Write(1)                    'ShowCommand SW_SHOWNORMAL
            w.Write(New Byte(11) {})     'HotKey, Reserved1-3
            '--- LinkInfo: header 28 bytes, VolumeID 17 bytes, LocalBasePath, CommonPathSuffix ""
            Dim basePath As Byte() = System.Text.Encoding.Default.GetBytes(TargetPath & vbNullChar)
            w.Write(28 + 17 + basePath.Length + 1)
            w.Write(28)                   'LinkInfoHeaderSize
            w.Write(1)                    'VolumeIDAndLocalBasePath
            w.Write(28)                   'VolumeIDOffset
            w.Write(28 + 17)              'LocalBasePathOffset
            w.Write(0)                    'CommonNetworkRelativeLinkOffset
            w.Write(28 + 17 + basePath.Length) 'CommonPathSuffixOffset
            w.Write(17) : w.Write(3) : w.Write(0) : w.Write(16) : w.Write(CByte(0)) 'VolumeID: DRIVE_FIXED, label ""
            w.Write(basePath)
            w.Write(CByte(0))
            '--- StringData NAME_STRING (UTF-16, count first)
            If Description <> "" Then
                w.Write(CShort(Description.Length))
                w.Write(System.Text.Encoding.Unicode.GetBytes(Description))
            End If
            w.Write(0)                    'ExtraData TerminalBlock
            IO.File.WriteAllBytes(linkPath, ms.ToArray)
        End Sub
    End Class
End Namespace
