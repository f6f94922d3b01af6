Option Strict On
Option Explicit On


Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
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

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property comport() As String
            Get
                Return CType(Me("comport"), String)
            End Get
            Set(ByVal value As String)
                Me("comport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2400")> _
        Public Property combaud() As Integer
            Get
                Return CType(Me("combaud"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("combaud") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("n")> _
        Public Property comparitaet() As String
            Get
                Return CType(Me("comparitaet"), String)
            End Get
            Set(ByVal value As String)
                Me("comparitaet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("8")> _
        Public Property comdatenbits() As Integer
            Get
                Return CType(Me("comdatenbits"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("comdatenbits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property comstopbits() As Integer
            Get
                Return CType(Me("comstopbits"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("comstopbits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property datenformat() As String
            Get
                Return CType(Me("datenformat"), String)
            End Get
            Set(ByVal value As String)
                Me("datenformat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property flexX_Datenverzeichnis() As String
            Get
                Return CType(Me("flexX_Datenverzeichnis"), String)
            End Get
            Set(ByVal value As String)
                Me("flexX_Datenverzeichnis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property minimiert() As Boolean
            Get
                Return CType(Me("minimiert"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("minimiert") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property fensterpositionx() As Integer
            Get
                Return CType(Me("fensterpositionx"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("fensterpositionx") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property fensterpositiony() As Integer
            Get
                Return CType(Me("fensterpositiony"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("fensterpositiony") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property syncsofortstarten() As Boolean
            Get
                Return CType(Me("syncsofortstarten"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("syncsofortstarten") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property timerintervall() As Integer
            Get
                Return CType(Me("timerintervall"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("timerintervall") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property kreditkellnerbezogen() As Boolean
            Get
                Return CType(Me("kreditkellnerbezogen"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("kreditkellnerbezogen") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.PririLor.My.MySettings
            Get
                Return Global.PririLor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
