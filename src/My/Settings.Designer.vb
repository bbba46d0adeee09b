'------------------------------------------------------------------------------
' The program's settings (My/Settings.settings). The addresses of the vendor's servers are kept
' here, so that a setting points them at this machine. The Web* settings are the addresses of the
' web pages the ribbon's RENBEDOR and Info commands open; an empty one opens nothing.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/GetFile")> _
        Public ReadOnly Property UpdateGetFile() As String
            Get
                Return CType(Me("UpdateGetFile"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/")> _
        Public ReadOnly Property WebHomepage() As String
            Get
                Return CType(Me("WebHomepage"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/shop")> _
        Public ReadOnly Property WebShop() As String
            Get
                Return CType(Me("WebShop"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/veranstaltungen")> _
        Public ReadOnly Property WebVeranstaltungen() As String
            Get
                Return CType(Me("WebVeranstaltungen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/newsletter")> _
        Public ReadOnly Property WebNewsletter() As String
            Get
                Return CType(Me("WebNewsletter"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/publikationen")> _
        Public ReadOnly Property WebPublikationen() As String
            Get
                Return CType(Me("WebPublikationen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/rve")> _
        Public ReadOnly Property WebRVE() As String
            Get
                Return CType(Me("WebRVE"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/rvs")> _
        Public ReadOnly Property WebRVS() As String
            Get
                Return CType(Me("WebRVS"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/woerterbuch")> _
        Public ReadOnly Property WebWoerterbuch() As String
            Get
                Return CType(Me("WebWoerterbuch"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/leistungsbeschreibungen")> _
        Public ReadOnly Property WebLeistungsbeschreibungen() As String
            Get
                Return CType(Me("WebLeistungsbeschreibungen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/authentische-interpretationen")> _
        Public ReadOnly Property WebAuthentischeInterpretationen() As String
            Get
                Return CType(Me("WebAuthentischeInterpretationen"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/organisation")> _
        Public ReadOnly Property WebOrganisation() As String
            Get
                Return CType(Me("WebOrganisation"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/kontakt")> _
        Public ReadOnly Property WebKontakt() As String
            Get
                Return CType(Me("WebKontakt"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/agb")> _
        Public ReadOnly Property WebAGB() As String
            Get
                Return CType(Me("WebAGB"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/servicebereich-abo")> _
        Public ReadOnly Property WebServicebereichAbo() As String
            Get
                Return CType(Me("WebServicebereichAbo"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/problemmeldung")> _
        Public ReadOnly Property WebProblemmeldung() As String
            Get
                Return CType(Me("WebProblemmeldung"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.renbedor.at/hilfe")> _
        Public ReadOnly Property WebHilfe() As String
            Get
                Return CType(Me("WebHilfe"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.LormeRex.My.MySettings
            Get
                Return Global.LormeRex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
