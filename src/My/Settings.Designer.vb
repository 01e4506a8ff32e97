Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property


        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("メイリオ, 9pt")> _
        Public Property MenuFont() As System.Drawing.Font
            Get
                Return CType(Me("MenuFont"), System.Drawing.Font)
            End Get
            Set
                Me("MenuFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("メイリオ, 9pt")> _
        Public Property TextFont() As System.Drawing.Font
            Get
                Return CType(Me("TextFont"), System.Drawing.Font)
            End Get
            Set
                Me("TextFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("22")> _
        Public Property Menu行高() As Integer
            Get
                Return CType(Me("Menu行高"), Integer)
            End Get
            Set
                Me("Menu行高") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property wait() As Integer
            Get
                Return CType(Me("wait"), Integer)
            End Get
            Set
                Me("wait") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property 消える秒数() As Integer
            Get
                Return CType(Me("消える秒数"), Integer)
            End Get
            Set
                Me("消える秒数") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Ctrl+Shift+M")> _
        Public Property key_Hot() As System.Windows.Forms.Keys
            Get
                Return CType(Me("key_Hot"), System.Windows.Forms.Keys)
            End Get
            Set
                Me("key_Hot") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Hot_CtrlShift() As Boolean
            Get
                Return CType(Me("Hot_CtrlShift"), Boolean)
            End Get
            Set
                Me("Hot_CtrlShift") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MenuFolder() As String
            Get
                Return CType(Me("MenuFolder"), String)
            End Get
            Set
                Me("MenuFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property MenuFolder指定() As Boolean
            Get
                Return CType(Me("MenuFolder指定"), Boolean)
            End Get
            Set
                Me("MenuFolder指定") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property selectedTab() As Integer
            Get
                Return CType(Me("selectedTab"), Integer)
            End Get
            Set
                Me("selectedTab") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ufFolderList() As String
            Get
                Return CType(Me("ufFolderList"), String)
            End Get
            Set
                Me("ufFolderList") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("(#)")> _
        Public Property 複写重複時書式() As String
            Get
                Return CType(Me("複写重複時書式"), String)
            End Get
            Set
                Me("複写重複時書式") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("860, 420")> _
        Public Property formLSize() As System.Drawing.Size
            Get
                Return CType(Me("formLSize"), System.Drawing.Size)
            End Get
            Set
                Me("formLSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("580, 280")> _
        Public Property 作業size() As System.Drawing.Size
            Get
                Return CType(Me("作業size"), System.Drawing.Size)
            End Get
            Set
                Me("作業size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("580, 320")> _
        Public Property 編集size() As System.Drawing.Size
            Get
                Return CType(Me("編集size"), System.Drawing.Size)
            End Get
            Set
                Me("編集size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property lb文字色() As System.Drawing.Color
            Get
                Return CType(Me("lb文字色"), System.Drawing.Color)
            End Get
            Set
                Me("lb文字色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("White")> _
        Public Property lb背景色() As System.Drawing.Color
            Get
                Return CType(Me("lb背景色"), System.Drawing.Color)
            End Get
            Set
                Me("lb背景色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("LightSkyBlue")> _
        Public Property lb選択背景色() As System.Drawing.Color
            Get
                Return CType(Me("lb選択背景色"), System.Drawing.Color)
            End Get
            Set
                Me("lb選択背景色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property lb決定文字色() As System.Drawing.Color
            Get
                Return CType(Me("lb決定文字色"), System.Drawing.Color)
            End Get
            Set
                Me("lb決定文字色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Navy")> _
        Public Property lbフォルダ文字色() As System.Drawing.Color
            Get
                Return CType(Me("lbフォルダ文字色"), System.Drawing.Color)
            End Get
            Set
                Me("lbフォルダ文字色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Lavender")> _
        Public Property lbフォルダ背景色() As System.Drawing.Color
            Get
                Return CType(Me("lbフォルダ背景色"), System.Drawing.Color)
            End Get
            Set
                Me("lbフォルダ背景色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property lbコメント色() As System.Drawing.Color
            Get
                Return CType(Me("lbコメント色"), System.Drawing.Color)
            End Get
            Set
                Me("lbコメント色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property lbKey字色() As System.Drawing.Color
            Get
                Return CType(Me("lbKey字色"), System.Drawing.Color)
            End Get
            Set
                Me("lbKey字色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Silver")> _
        Public Property lb罫線色() As System.Drawing.Color
            Get
                Return CType(Me("lb罫線色"), System.Drawing.Color)
            End Get
            Set
                Me("lb罫線色") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Gray")> _
        Public Property lb無効色() As System.Drawing.Color
            Get
                Return CType(Me("lb無効色"), System.Drawing.Color)
            End Get
            Set
                Me("lb無効色") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.PasteMenu.My.MySettings
            Get
                Return Global.PasteMenu.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
