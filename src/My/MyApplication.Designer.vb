Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Global.PasteMenu.Module1.Command_Line = ""
            Dim folderPath As String
            Dim args As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = e.CommandLine
            If args.Count > 0 Then
                Global.PasteMenu.Module1.Command_Line = args(0)
                e.BringToForeground = True
                My.Forms.Form1.アクティブ化()
                folderPath = System.IO.Path.GetDirectoryName(Global.PasteMenu.Module1.Command_Line)
                Global.PasteMenu.ModuleMenu管理.ACTIVE_menu.フォルダ読み込み(folderPath)
                Global.PasteMenu.ModuleMenu管理.ACTIVE_menu.Path実行(Global.PasteMenu.Module1.Command_Line, False)
                Exit Sub
            End If
            args = Nothing
            e.BringToForeground = False
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PasteMenu.Form1
        End Sub
    End Class
End Namespace
