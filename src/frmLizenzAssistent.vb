''' <summary>
''' The licence wizard. The user enters customer, place and licence key and activates them online
''' with the vendor's licence service (RENBEDORLizenz); the keys the service hands out for this
''' computer are checked by the local decoder, stored and read again. In edit mode it shows the
''' stored licence, which can be deactivated (deleted here), after which a new one can be entered.
''' The result goes back in aktLizenzPur.Status: "Erfolg" after an activation, "Fehler" after a
''' refusal, "Close" when the wizard is closed otherwise.
''' </summary>
Public Class frmLizenzAssistent

    'Vom Aufrufer vor ShowDialog gesetzt
    Public bolStart As Boolean = False          'Programmstart ohne gültige Lizenz
    Public bolLizenzEdit As Boolean = False     'eine Lizenz ist gespeichert
    Public aktLizenzPur As clsLizenzPur

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
    End Sub

    Private Sub frmLizenzAssistent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aktLizenzPur.Status = "Close"
        MakeAnsicht()
    End Sub

    ''' <summary>
    ''' Edit mode shows the stored licence read-only with the deactivate button; otherwise empty
    ''' fields with the activate button.
    ''' </summary>
    Private Sub MakeAnsicht()
        lblMachineID.Text = "Hardwarenummer dieses Rechners: " & strSYSMachineID
        txtKunde.ReadOnly = bolLizenzEdit
        txtOrt.ReadOnly = bolLizenzEdit
        txtLizenzkey.ReadOnly = bolLizenzEdit
        butDeaktivieren.Visible = bolLizenzEdit
        butAktivieren.Visible = Not bolLizenzEdit

        If bolLizenzEdit = True Then
            lblInfo.Text = "Auf diesem Rechner ist folgende Lizenz gespeichert. Deaktivieren Sie sie, um eine andere Lizenz einzugeben."
            txtKunde.Text = strSYSAppKunde
            txtOrt.Text = strSYSAppOrt
            txtLizenzkey.Text = strSYSAppLizenzkey
            butAbbruch.Text = "Schließen"
        Else
            lblInfo.Text = "Geben Sie Kunde, Ort und Lizenzschlüssel ein und aktivieren Sie die Lizenz online beim RENBEDOR Lizenzserver."
            If bolStart = True Then
                lblInfo.Text = "Es wurde keine gültige Lizenz gefunden. " & lblInfo.Text
            End If
            txtKunde.Text = ""
            txtOrt.Text = ""
            txtLizenzkey.Text = ""
            butAbbruch.Text = "Abbrechen"
        End If
    End Sub

    Private Sub butAbbruch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAbbruch.Click
        Me.Close()
    End Sub

    Private Sub butAktivieren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAktivieren.Click
        If Trim(txtKunde.Text) = "" Or Trim(txtOrt.Text) = "" Or Trim(txtLizenzkey.Text) = "" Then
            MsgBox("Bitte geben Sie Kunde, Ort und Lizenzschlüssel ein.", MsgBoxStyle.Exclamation, "RENBEDOR Prüfbuch Lizenz")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim strMeldung As String = LizenzAktivieren(Trim(txtKunde.Text), Trim(txtOrt.Text), Trim(txtLizenzkey.Text))
        Me.Cursor = Cursors.Default

        If strMeldung = "" Then
            aktLizenzPur.Status = "Erfolg"
            MsgBox("Die Lizenz wurde aktiviert.", MsgBoxStyle.Information, "RENBEDOR Prüfbuch Lizenz")
        Else
            aktLizenzPur.Status = "Fehler"
            MsgBox(strMeldung, MsgBoxStyle.Critical, "RENBEDOR Prüfbuch Lizenz")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns "" when the licence was activated, stored and read again, else the message that
    ''' stopped it.
    ''' </summary>
    Private Function LizenzAktivieren(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String) As String
        Dim dienst As New RENBEDORLizenz
        Try
            Dim aktLizenz As LizenzWebDetail = dienst.LizenzPruefen(strKunde, strOrt, strLizenzkey, strSYSMachineID)
            If aktLizenz.strMeldung <> "" Then Return aktLizenz.strMeldung

            Dim aktAppLizenz As AppLizenzWebDetail = dienst.AppLizenzFreischalten(strKunde, strOrt, strLizenzkey, strSYSMachineID)
            If aktAppLizenz.strMeldung <> "" Then Return aktAppLizenz.strMeldung

            Dim aktDetail As AppLizenzDetail = GetAppLizenzGesamtDetail(strKunde, strOrt, aktAppLizenz.strAppLizenzkey, _
                                                                        aktAppLizenz.strAppRegistrierkey, aktAppLizenz.strAppFreischaltkey)
            If aktDetail.bolGueltig = False Then Return "Die Lizenz ist nicht gültig. " & aktDetail.strMeldung

            If LizenzDatenschreiben(strKunde, strOrt, aktDetail) = False Then Return "Die Lizenz konnte nicht gespeichert werden."
            LizenzDatenlesen()
            Return ""
        Catch ex As Exception
            Return "Der RENBEDOR Lizenzserver ist nicht erreichbar: " & ex.Message
        Finally
            dienst.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Deletes the stored licence after asking, reads the licence data again (no licence then)
    ''' and switches to entering a new one.
    ''' </summary>
    Private Sub butDeaktivieren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDeaktivieren.Click
        If MsgBox("Soll die Lizenz auf diesem Rechner deaktiviert werden?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "RENBEDOR Prüfbuch Lizenz") <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        If LizenzLoeschen() = True Then
            LizenzDatenlesen()
            bolLizenzEdit = False
            MakeAnsicht()
        End If
    End Sub

End Class
