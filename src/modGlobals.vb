''' <summary>
''' The program's globals: folders, connection strings, the loaded tables and the values of the
''' licence, proxy and workstation that the forms and modules share.
''' </summary>
Module modGlobals

    'Hauptfenster
    Public aktfrmHaupt As Form

    'Ordner und Datenbanken
    Public strSYSDBPfad As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\RENBEDORPruef6"
    ''' <summary>
    ''' The per-user folder under ApplicationData, beside the shared folder under
    ''' CommonApplicationData above; the user database lives here.
    ''' </summary>
    Public strSYSDBUserPfad As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\RENBEDORPruef6"
    ''' <summary>
    ''' Built from strSYSDBPfad when the module initialises, as are the connection strings below, so
    ''' changing strSYSDBPfad later leaves these strings unchanged.
    ''' </summary>
    Public strSYSDirectoryProtokolle As String = strSYSDBPfad & "\Protokolle"
    Public strConnectionRead As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strSYSDBPfad & "\RENBEDORPruef6.fgd"
    ''' <summary>
    ''' Read and write start as the same connection string, so both open the same file unless one of
    ''' them is reassigned.
    ''' </summary>
    Public strConnectionWrite As String = strConnectionRead
    Public strConnectionUserRead As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strSYSDBUserPfad & "\RENBEDORPruef6User.fgd"
    ''' <summary>
    ''' The user database likewise starts with one string for reading and writing.
    ''' </summary>
    Public strConnectionUserWrite As String = strConnectionUserRead

    'Geladene Tabellen
    Public dtProxy As New DataTable
    Public dtAppLizenzen As New DataTable
    Public dtAppLizenzenArtikel As New DataTable
    Public dtProjekte As New DataTable
    ''' <summary>
    ''' frmPruefbuchListe binds its grid to this table's DefaultView, so the list shows whatever
    ''' this table holds.
    ''' </summary>
    Public dtPruefbuch As New DataTable
    Public dsPrintTabelleConfig As New DataSet

    'Software
    Public dblSoftwareVersion As Double = 6.0
    ''' <summary>
    ''' frmSplash shows this string as its version text.
    ''' </summary>
    Public strSYSFSVPruefbuchVersion As String = "6.0"
    Public strSYSUpdateDatei As String = "RENBEDORPruef6Update.exe"
    ''' <summary>
    ''' Read from the application settings once, when the module initialises.
    ''' </summary>
    Public strSYSUpdateGetFile As String = My.Settings.UpdateGetFile

    'Arbeitsplatz und Benutzer
    Public strSYSMachineID As String = ""
    Public strSYSArbeitsplatz As String = ""
    Public bolSYSInAdminGroup As Boolean
    Public bolSYSRunAsAdmin As Boolean
    Public bolSYSIsElevated As Boolean
    Public bolSYSIntegrityLevel As Boolean
    Public bolSYSKnotenGetOpen As Boolean

    'Lizenz
    Public bolSYSAppLizenzGueltig As Boolean
    Public strSYSAppKunde As String = ""
    Public strSYSAppOrt As String = ""
    Public strSYSAppLizenzkey As String = ""
    Public strSYSAppRegistrierkey As String = ""
    Public strSYSAppFreischaltkey As String = ""
    Public strSYSAppIDAppLizenzen As String = ""
    Public intSYSAppLizenznummer As Integer
    Public intSYSAppLizenzart As Integer
    Public intSYSAppIDINTApplication As Integer

    'Proxy (strSYSProxyAuthType 0-9, siehe frmProtokollUpdate)
    Public strSYSProxyServer As String = ""
    Public strSYSProxyUser As String = ""
    Public strSYSProxyPassword As String = ""
    Public strSYSProxyDomain As String = ""
    Public strSYSProxyAuthType As Integer

End Module
