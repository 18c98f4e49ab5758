Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Courier New, 9.75pt")> _
        Public Property defaultFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("defaultFont"), Global.System.Drawing.Font)
            End Get
            Set(ByVal value As Global.System.Drawing.Font)
                Me("defaultFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property showDocView() As Boolean
            Get
                Return CType(Me("showDocView"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("showDocView") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property showDropDown() As Boolean
            Get
                Return CType(Me("showDropDown"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("showDropDown") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property showCodeFolding() As Boolean
            Get
                Return CType(Me("showCodeFolding"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("showCodeFolding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property checkForUpdates() As Boolean
            Get
                Return CType(Me("checkForUpdates"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("checkForUpdates") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property userSignedIn() As Boolean
            Get
                Return CType(Me("userSignedIn"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("userSignedIn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property isFileAssociated() As Boolean
            Get
                Return CType(Me("isFileAssociated"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("isFileAssociated") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property wordWrap() As Boolean
            Get
                Return CType(Me("wordWrap"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("wordWrap") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property openFile() As String
            Get
                Return CType(Me("openFile"), String)
            End Get
            Set(ByVal value As String)
                Me("openFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("COM0")> _
        Public Property COMport() As String
            Get
                Return CType(Me("COMport"), String)
            End Get
            Set(ByVal value As String)
                Me("COMport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?><ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")> _
        Public Property recentFiles() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("recentFiles"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("recentFiles") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.NorneZo.My.MySettings
            Get
                Return Global.NorneZo.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
