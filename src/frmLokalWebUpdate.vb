''' <summary>
''' Runs the online Prüfbuch update (UpdateWebStart) in a background worker. The modules write
''' their log and progress into the public fields and call ReportProgress; the form copies the
''' fields into the log box and the two progress bars.
''' </summary>
Public Class frmLokalWebUpdate

    'Startet das Update beim Anzeigen selbst
    Public bolAutoupdate As Boolean = False
    Public bolCopyFehler As Boolean = False

    'Von den Modulen gesetzte Anzeigewerte
    Public strCopyTxtLogText As String = ""
    Public strCopyPgbGesamtText As String = ""
    Public strCopyPgbDetailText As String = ""
    ' Steps 1 to 5 of the whole run.
    Public intCopyPgbGesamtValue As Integer = 0
    Public intCopyPgbDetailValue As Integer = 0
    Public intCopyPgbDetailMaximum As Integer = 0

    Private bolNeueDaten As Boolean = False

    Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'AppIcon festlegen
        Me.Icon = My.Resources.FSVPBIcon

        strCopyTxtLogText = "Mit dem Button [Start] wird das Update der Prüfbücher gestartet."
        txtLog.Text = strCopyTxtLogText

    End Sub

    Private Sub frmLokalWebUpdate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If bolAutoupdate = True Then
            UpdateStarten()
        End If
    End Sub

    Private Sub butStart_Click(sender As Object, e As EventArgs) Handles butStart.Click
        UpdateStarten()
    End Sub

    Private Sub butAbbruch_Click(sender As Object, e As EventArgs) Handles butAbbruch.Click
        If BackgroundWorker1.IsBusy Then
            'Hintergrundaufgabe abbrechen
            BackgroundWorker1.CancelAsync()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub UpdateStarten()
        If BackgroundWorker1.IsBusy Then
            Exit Sub
        End If
        butStart.Visible = False
        bolCopyFehler = False
        bolNeueDaten = False
        strCopyTxtLogText = ""
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        UpdateWebStart(Me, worker, bolNeueDaten)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        txtLog.Text = strCopyTxtLogText
        pgbGesamt.Value = intCopyPgbGesamtValue
        pgbGesamt.Text = strCopyPgbGesamtText
        pgbDetail.Maximum = intCopyPgbDetailMaximum
        pgbDetail.Value = intCopyPgbDetailValue
        pgbDetail.Text = strCopyPgbDetailText
    End Sub

    ''' <summary>
    ''' Shows the last state and, when new data was written, reloads the program's tables so that
    ''' the lists show the new Prüfbücher.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        BackgroundWorker1_ProgressChanged(sender, Nothing)
        If bolNeueDaten = True Then
            MakeStart()
        End If
    End Sub

End Class
