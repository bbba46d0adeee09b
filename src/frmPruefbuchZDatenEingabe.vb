''' <summary>
''' Edits one row of the staPruefbuchZDaten table in a DataSet handed in by the caller, who sets the
''' data set, the row key, the parent key and intArt before showing the form. Load calls Datenlesen
''' to copy the row into the controls, and butSchreiben calls Datenschreiben to validate and copy
''' them back, creating the row first when intArt is 1. Both directions walk the fill panel's
''' controls, map each one by its three-letter name prefix to the column named by the rest of the
''' name, and recurse into "pan" and "tab" containers. While bolAufbau is True, the change handlers
''' do nothing; otherwise they turn an edited field red and enable saving. After a successful save,
''' aktBOLGeaendert reads True for the caller.
''' </summary>
Public Class frmPruefbuchZDatenEingabe
    ''' <summary>
    ''' strIDPruefbuchZDaten is the key of the edited row and is replaced by a fresh GUID when a new
    ''' row is saved. strIDPruefbuchZ is copied into the IDPruefbuchZ column of a new row.
    ''' </summary>
    Dim strIDPruefbuchZDaten, strIDPruefbuchZ As String
    ''' <summary>
    ''' A value of 1 makes Datenschreiben add a new row; any other value edits the row found by
    ''' strIDPruefbuchZDaten.
    ''' </summary>
    Dim intArt As Integer

    ''' <summary>
    ''' Set to True only by butSchreiben_Click after Datenschreiben succeeds.
    ''' </summary>
    Dim bolAktGeaendert As Boolean = False
    ''' <summary>
    ''' Suppresses change marking while code, not the user, fills fields: during Load and while
    ''' txtLG_AfterExitEditMode rewrites the key fields.
    ''' </summary>
    Dim bolAufbau As Boolean = True
    Dim dsPruefbuchZDaten As DataSet
    ''' <summary>
    ''' Read only in butBeenden_Click, where together with intArt = 1 it decides whether closing
    ''' asks to save.
    ''' </summary>
    Dim bolGesperrt As Boolean
    Dim bolHeadclick As Boolean
    Dim strOrg As String
    ''' <summary>
    ''' Set by Load so the first Activated event, which follows Load, focuses txtLG once.
    ''' </summary>
    Dim bolFirstTime As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Hinzufügen von Initialisierungen nach dem InitializeComponent()-Aufruf.
        Icon = My.Resources.FSVPBIcon
        ' The three key editors start as DBNull, so the key-building code treats them as empty
        ' until a value is loaded or typed.
        txtLG.Value = DBNull.Value
        txtULG.Value = DBNull.Value
        txtPos.Value = DBNull.Value
    End Sub

#End Region

    Public Property aktSTRIDPruefbuchZDaten() As String
        Get
            aktSTRIDPruefbuchZDaten = strIDPruefbuchZDaten
        End Get
        Set(ByVal Value As String)
            strIDPruefbuchZDaten = Value
        End Set
    End Property
    ''' <summary>
    ''' The form reads and changes the staPruefbuchZDaten table of this same DataSet object, so a
    ''' save is visible in the caller's set without copying back.
    ''' </summary>
    Public Property aktDSPruefbuchZDaten() As DataSet
        Get
            aktDSPruefbuchZDaten = dsPruefbuchZDaten
        End Get
        Set(ByVal Value As DataSet)
            dsPruefbuchZDaten = Value
        End Set
    End Property

    Public Property aktSTRIDPruefbuchZ() As String
        Get
            aktSTRIDPruefbuchZ = strIDPruefbuchZ
        End Get
        Set(ByVal Value As String)
            strIDPruefbuchZ = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as Short while the field is Integer; values widen on set and narrow on get.
    ''' </summary>
    Public Property aktINTArt() As Short
        Get
            aktINTArt = intArt
        End Get
        Set(ByVal Value As Short)
            intArt = Value
        End Set
    End Property

    Public Property aktBOLGeaendert() As Boolean
        Get
            aktBOLGeaendert = bolAktGeaendert
        End Get
        Set(ByVal Value As Boolean)
            bolAktGeaendert = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads nothing when no row matches, for example for a new record, so the controls keep their
    ''' designer or constructor values. Only the direct children of the panel's ClientArea are
    ''' passed; nested fields are reached through the recursion in DatenlesenControl.
    ''' </summary>
    Private Sub Datenlesen()
        Dim aktdrPruefbuchZDaten As DataRow
        Dim drSuch() As DataRow
        ' The key is spliced into the filter in quotes. If several rows match, the first is used.
        drSuch = dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Select("IDPruefbuchZDaten='" & strIDPruefbuchZDaten & "'")
        If drSuch.Length > 0 Then
            aktdrPruefbuchZDaten = drSuch(0)
            For Each aktSteuerelement As Control In Me.frmPruefbuchZDatenEingabe_Fill_Panel.ClientArea.Controls
                Call DatenlesenControl(aktSteuerelement, aktdrPruefbuchZDaten)
            Next
            ' The change labels have the "lbl" prefix, which DatenlesenControl ignores, so they
            ' are filled here.
            If IsDBNull(aktdrPruefbuchZDaten.Item("Aenderung")) Then
                lblAenderung.Text = ""
            Else
                lblAenderung.Text = CStr(aktdrPruefbuchZDaten.Item("Aenderung"))
            End If
            If IsDBNull(aktdrPruefbuchZDaten.Item("AenderungVon")) Then
                lblAenderungVon.Text = ""
            Else
                lblAenderungVon.Text = CStr(aktdrPruefbuchZDaten.Item("AenderungVon"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Strips the prefix to get the column name, e.g. txtPruefgut reads column "Pruefgut". A
    ''' control with a handled prefix whose remainder is not a column makes drAkt.Item throw. Names
    ''' shorter than three characters and unknown prefixes are skipped.
    ''' </summary>
    Private Sub DatenlesenControl(ByRef aktSteuerelement As System.Windows.Forms.Control, ByRef drAkt As DataRow)
        Dim strName As String
        Dim strArt As String
        Dim aktChk As System.Windows.Forms.CheckBox
        Dim aktCmb As Infragistics.Win.UltraWinEditors.UltraComboEditor
        Dim aktUltraNUM As Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Dim aktOpt As System.Windows.Forms.RadioButton
        Dim aktRichText As System.Windows.Forms.RichTextBox
        Dim aktctl As System.Windows.Forms.Control

        strName = aktSteuerelement.Name.ToString
        If strName.Length < 3 Then
            Exit Sub
        End If
        strArt = strName.Substring(0, 3)
        Select Case strArt
            Case "txt"
                strName = strName.Substring(3, strName.Length - 3)
                If IsDBNull(drAkt.Item(strName)) Then
                    aktSteuerelement.Text = ""
                Else
                    aktSteuerelement.Text = drAkt.Item(strName).ToString
                End If

            ' The "txr" prefix is matched but neither read nor written.
            Case "txr"
            Case "txd"
                strName = strName.Substring(3, strName.Length - 3)
                If IsDBNull(drAkt.Item(strName)) Then
                    aktSteuerelement.Text = CStr(0)
                Else
                    aktSteuerelement.Text = CStr(drAkt.Item(strName))
                    ' Commas become dots so Val can parse, and the result is shown with two
                    ' decimals: "3,5" becomes Val("3.5") = 3.5, formatted with two decimals. A
                    ' null value shows "0".
                    aktSteuerelement.Text = Format(Val(Replace(aktSteuerelement.Text, ",", ".")), "0.00")
                End If
            Case "txi"
                strName = strName.Substring(3, strName.Length - 3)
                aktUltraNUM = aktSteuerelement
                If IsDBNull(drAkt.Item(strName)) Then
                    ' A null column clears the numeric editor to DBNull rather than showing 0.
                    aktUltraNUM.Value = DBNull.Value
                Else
                    aktSteuerelement.Text = CStr(drAkt.Item(strName))
                End If

            Case "chk"
                strName = strName.Substring(3, strName.Length - 3)
                aktChk = aktSteuerelement
                If IsDBNull(drAkt.Item(strName)) Then
                    aktChk.Checked = False
                Else
                    ' A null value or any value not equal to True leaves the box unchecked.
                    If drAkt.Item(strName) = True Then
                        aktChk.Checked = True
                    Else
                        aktChk.Checked = False
                    End If
                End If
            Case "opt"
                strName = strName.Substring(3, strName.Length - 3)
                ' Only the button ending in "1" is handled, and it drives the pair. For optArt1,
                ' column "Art" equal to 1 checks optArt1, and any other value checks optArt2,
                ' found by name through FindControl. A null value leaves both buttons as designed.
                If strName.Substring(strName.Length - 1, 1) = "1" Then
                    strName = strName.Substring(0, strName.Length - 1)
                    aktOpt = aktSteuerelement
                    If Not IsDBNull(drAkt.Item(strName)) Then
                        If drAkt.Item(strName) = 1 Then
                            aktOpt.Checked = True
                        Else
                            aktOpt = Me.FindControl("opt" & strName & "2")
                            aktOpt.Checked = True
                        End If
                    End If
                End If

            Case "cmb"
                strName = strName.Substring(3, strName.Length - 3)
                aktCmb = aktSteuerelement
                If Not IsDBNull(drAkt.Item(strName)) Then
                    ' The combo is set by its data value on read and its value is stored on write.
                    aktCmb.Value = drAkt.Item(strName)
                Else
                    ' A null column clears the selection with an empty value.
                    aktCmb.Value = ""
                End If
            Case "cmt"
                strName = strName.Substring(3, strName.Length - 3)
                aktCmb = aktSteuerelement
                If Not IsDBNull(drAkt.Item(strName)) Then
                    ' "cmt" combos are filled by their text, not their data value, so text not in
                    ' the list is kept.
                    aktCmb.Text = CStr(drAkt.Item(strName))
                Else
                    aktCmb.Text = ""
                End If
            ' Containers map no column themselves; recursing lets fields nested in panels and tabs
            ' be read.
            Case "pan", "tab"
                For Each aktctl In aktSteuerelement.Controls
                    Call DatenlesenControl(aktctl, drAkt)
                Next
            Case Else
        End Select

    End Sub


    ''' <summary>
    ''' Returns True only when validation passes and the row is fully written. An empty LG or
    ''' Prüfgut shows a message, focuses the field and returns False before the DataSet is touched.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        datenschreiben = False

        Try
            If txtLG.Text = "" Then
                MsgBox("Bitte tragen Sie eine LG ein!", MsgBoxStyle.Critical)
                txtLG.Focus()
                Exit Function
            End If
            If txtPruefgut.Text = "" Then
                MsgBox("Bitte tragen Sie ein Prüfgut ein!", MsgBoxStyle.Critical)
                txtPruefgut.Focus()
                Exit Function
            End If


            Dim aktdrPruefbuchZDaten As DataRow
            ' The key, the parent key and Status "Neu" are filled before Rows.Add, so the row
            ' joins the table with its identifying columns set. The new GUID also becomes the
            ' form's current key.
            If intArt = 1 Then
                strIDPruefbuchZDaten = Guid.NewGuid.ToString
                aktdrPruefbuchZDaten = dsPruefbuchZDaten.Tables("staPruefbuchZDaten").NewRow
                aktdrPruefbuchZDaten.BeginEdit()

                aktdrPruefbuchZDaten.Item("IDPruefbuchZDaten") = strIDPruefbuchZDaten
                aktdrPruefbuchZDaten.Item("IDPruefbuchZ") = strIDPruefbuchZ
                aktdrPruefbuchZDaten.Item("Status") = "Neu"

                aktdrPruefbuchZDaten.EndEdit()

                dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Rows.Add(aktdrPruefbuchZDaten)
            Else
                Dim drSuch() As DataRow
                drSuch = dsPruefbuchZDaten.Tables("staPruefbuchZDaten").Select("IDPruefbuchZDaten='" & strIDPruefbuchZDaten & "'")
                ' When no row has this key, drSuch(0) throws. The Catch below shows the message
                ' and the function returns False.
                aktdrPruefbuchZDaten = drSuch(0)
            End If

            ' The row is written inside BeginEdit/EndEdit, so the control values and stamps take
            ' effect together on EndEdit.
            aktdrPruefbuchZDaten.BeginEdit()
            For Each aktSteuerelement As Control In Me.frmPruefbuchZDatenEingabe_Fill_Panel.ClientArea.Controls
                Call DatenschreibenControl(aktSteuerelement, aktdrPruefbuchZDaten)
            Next

            ' Stamps the current time and the value of strSYSArbeitsplatz on every save, new or
            ' edited.
            aktdrPruefbuchZDaten.Item("Aenderung") = Now()
            aktdrPruefbuchZDaten.Item("AenderungVon") = strSYSArbeitsplatz


            ' Status keeps "Neu" for rows not yet stored elsewhere, so a new row reopened and
            ' saved again stays "Neu". A null or any other status becomes "Bearbeitet".
            If IsDBNull(aktdrPruefbuchZDaten.Item("Status")) Then
                aktdrPruefbuchZDaten.Item("Status") = "Bearbeitet"
            Else
                If aktdrPruefbuchZDaten.Item("Status") <> "Neu" Then
                    aktdrPruefbuchZDaten.Item("Status") = "Bearbeitet"
                End If
            End If
            aktdrPruefbuchZDaten.EndEdit()
            datenschreiben = True
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Drops a new row added above and the edit begun, so no half-written row stays.
            dsPruefbuchZDaten.Tables("staPruefbuchZDaten").RejectChanges()
        End Try
    End Function

    ''' <summary>
    ''' Mirrors DatenlesenControl, with the same prefix-to-column rule and recursion, converting the
    ''' control values back into column values.
    ''' </summary>
    Private Sub DatenschreibenControl(ByRef aktSteuerelement As System.Windows.Forms.Control, ByRef drAkt As DataRow)
        Dim strName As String
        Dim strArt As String
        Dim aktChk As System.Windows.Forms.CheckBox
        Dim aktCmb As Infragistics.Win.UltraWinEditors.UltraComboEditor
        Dim aktUltraNUM As Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Dim aktOpt As System.Windows.Forms.RadioButton
        Dim aktRichText As System.Windows.Forms.RichTextBox
        Dim aktctl As System.Windows.Forms.Control
        strName = aktSteuerelement.Name.ToString
        If strName.Length < 3 Then
            Exit Sub
        End If
        strArt = strName.Substring(0, 3)
        Select Case strArt
            Case "txt"
                strName = strName.Substring(3, strName.Length - 3)
                If aktSteuerelement.Text = "" Then
                    ' Empty text is stored as an empty string, not DBNull.
                    drAkt.Item(strName) = ""
                Else
                    drAkt.Item(strName) = aktSteuerelement.Text
                End If
            Case "txr"
            Case "txd"
                strName = strName.Substring(3, strName.Length - 3)
                If aktSteuerelement.Text = "" Then
                    drAkt.Item(strName) = 0
                Else
                    ' Empty text stores 0. Otherwise CDbl parses under the current culture, and
                    ' text it cannot parse throws into Datenschreiben's Catch.
                    drAkt.Item(strName) = CDbl(aktSteuerelement.Text)
                End If

            Case "txi"
                strName = strName.Substring(3, strName.Length - 3)
                aktUltraNUM = aktSteuerelement
                If IsDBNull(aktUltraNUM.Value) Then
                    drAkt.Item(strName) = DBNull.Value
                Else
                    drAkt.Item(strName) = aktUltraNUM.Value
                End If

            Case "chk"
                strName = strName.Substring(3, strName.Length - 3)
                aktChk = aktSteuerelement
                If aktChk.Checked = True Then
                    drAkt.Item(strName) = True
                Else
                    drAkt.Item(strName) = False
                End If

            Case "opt"
                strName = strName.Substring(3, strName.Length - 3)
                ' The pair always writes 1 when button 1 is checked and 2 otherwise, never null.
                ' Buttons ending in "2" are skipped here.
                If strName.Substring(strName.Length - 1, 1) = "1" Then
                    strName = strName.Substring(0, strName.Length - 1)
                    aktOpt = aktSteuerelement
                    If aktOpt.Checked Then
                        drAkt.Item(strName) = 1
                    Else
                        drAkt.Item(strName) = 2
                    End If
                End If

            Case "cmb"
                strName = strName.Substring(3, strName.Length - 3)
                aktCmb = aktSteuerelement
                ' Stores the selected data value, not the display text. Empty text stores DBNull.
                If Not aktCmb.Text = "" Then
                    drAkt.Item(strName) = aktCmb.Value
                Else
                    drAkt.Item(strName) = DBNull.Value
                End If
            Case "cmt"
                strName = strName.Substring(3, strName.Length - 3)
                aktCmb = aktSteuerelement
                If Not aktCmb.Text = "" Then
                    drAkt.Item(strName) = aktCmb.Text
                Else
                    ' Unlike "cmb", an empty "cmt" combo stores an empty string rather than
                    ' DBNull.
                    drAkt.Item(strName) = ""
                End If

            Case "pan", "tab"
                For Each aktctl In aktSteuerelement.Controls
                    Call DatenschreibenControl(aktctl, drAkt)
                Next
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Focus cannot be set reliably before the form is shown, so it is moved on the first
    ''' activation only, overriding the focus that Load gives butBeenden.
    ''' </summary>
    Private Sub frmPruefbuchZDatenEingabe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If bolFirstTime Then
            txtLG.Focus()
            bolFirstTime = False
        End If
    End Sub

    ''' <summary>
    ''' Reading under bolAufbau keeps the loaded values black and the save button off until the user
    ''' changes something.
    ''' </summary>
    Private Sub frmPruefbuchZDatenEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolFirstTime = True
        bolAufbau = True
        Call Datenlesen()
        butSchreiben.Enabled = False
        bolAufbau = False
        butBeenden.Focus()
    End Sub

    ''' <summary>
    ''' The form closes only after a successful save. On a validation failure it stays open with
    ''' focus on the missing field.
    ''' </summary>
    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click
        If Datenschreiben() Then
            bolAktGeaendert = True
            Me.Close()
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        ' Asks only when the save button is enabled, meaning a change was made, and the record is
        ' new or bolGesperrt is set. Answering Yes leaves the form open so the user can save, and
        ' No closes it without writing. All other cases close at once.
        If (bolGesperrt Or intArt = 1) And butSchreiben.Enabled Then
            If MsgBox("Sie haben Änderungen an dem Datensatz vorgenommen, wollen Sie diese speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marks the edited field red and enables saving, except while bolAufbau is set.
    ''' </summary>
    Private Sub TXT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLGULFPos.TextChanged, txtBemerkung.TextChanged, txtDokumentation.TextChanged, txtHilfsmittel.TextChanged, txtGrundlagen.TextChanged, txtHaeufigkeit.TextChanged, txtBeschreibung.TextChanged, txtKurzbeschreibung.TextChanged, txtPruefgut.TextChanged
        If bolAufbau = False Then

            ' sender is late bound, so each wired control must expose an Appearance property, as
            ' the Infragistics editors do.
            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If

    End Sub

    Private Sub cmb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVeranlassung.ValueChanged, cmbPruefart.ValueChanged, cmbKostentragung.ValueChanged, cmbDurchführung.ValueChanged
        If bolAufbau = False Then
            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' After leaving LG, ULG or Pos, the entered value is upper-cased and padded to its last two
    ''' characters: "5" becomes "005" and then "05", and "abc" becomes "00ABC" and then "BC". FPos
    ''' is not padded. All four parts are then joined into txtLGULFPos.
    ''' </summary>
    Private Sub txtLG_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLG.AfterExitEditMode, txtULG.AfterExitEditMode, txtPos.AfterExitEditMode, txtFPos.AfterExitEditMode
        Dim txt As Infragistics.Win.UltraWinEditors.UltraTextEditor
        Dim strText As String
        Dim strLG, strULG, strPos As String

        If bolAufbau = False Then
            txt = CType(sender, Infragistics.Win.UltraWinEditors.UltraTextEditor)
            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True
            ' Setting bolAufbau here keeps the value rewrites below and the txtLGULFPos update
            ' from re-triggering the change handlers. It is reset to False at the end.
            bolAufbau = True
            Select Case txt.Name
                Case "txtLG"
                    If Not IsNothing(txtLG.Value) Then
                        If Not txtLG.Value.ToString = "" Then
                            strLG = "00" & txtLG.Value.ToString.ToUpper
                            strLG = strLG.Substring(strLG.Length - 2, 2)
                            txtLG.Value = strLG
                        End If
                    End If
                Case "txtULG"
                    If Not IsNothing(txtULG.Value) Then
                        If Not txtULG.Value.ToString = "" Then
                            strULG = "00" & txtULG.Value.ToString.ToUpper
                            strULG = strULG.Substring(strULG.Length - 2, 2)
                            txtULG.Value = strULG
                        End If
                    End If
                Case "txtPos"
                    If Not IsNothing(txtPos.Value) Then
                        If Not txtPos.Value.ToString = "" Then
                            strPos = "00" & txtPos.Value.ToString.ToUpper
                            strPos = strPos.Substring(strPos.Length - 2, 2)
                            txtPos.Value = strPos
                        End If
                    End If
            End Select
            ' Empty parts are skipped, not padded. For example, LG "01", ULG empty, Pos "03" and
            ' FPos "a" give "0103a".
            strText = ""
            If Not IsNothing(txtLG.Value) Then
                If Not txtLG.Value.ToString = "" Then
                    strText = txtLG.Value
                End If
            End If
            If Not IsNothing(txtULG.Value) Then
                If Not txtULG.Value.ToString = "" Then
                    strText = strText & txtULG.Value
                End If
            End If
            If Not IsNothing(txtPos.Value) Then
                If Not txtPos.Value.ToString = "" Then
                    strText = strText & txtPos.Value
                End If
            End If
            If Not IsNothing(txtFPos.Value) Then
                If Not txtFPos.Value.ToString = "" Then
                    strText = strText & txtFPos.Value
                End If
            End If
            txtLGULFPos.Text = strText
            bolAufbau = False

        End If


    End Sub


    Private Sub txtLGULGPOS_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLG.ValueChanged, txtULG.ValueChanged, txtPos.ValueChanged


    End Sub

    ''' <summary>
    ''' Applies the same red marking and save enabling to check boxes as the text and combo handlers
    ''' do.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bolAufbau = False Then

            sender.Appearance.ForeColor = Color.Red
            butSchreiben.Enabled = True
        End If
    End Sub




#Region " Implementation Code "
    ''' <summary>
    ''' Looks up a form property by name, case-insensitive and public or not, and returns it only if
    ''' it is a Control, else Nothing. Controls declared WithEvents are reachable because VB
    ''' implements WithEvents variables as properties. DatenlesenControl uses this to reach the
    ''' second option button of a pair.
    ''' </summary>
    Public Overridable Function FindControl(ByVal Name As String) As Control
        Dim pInfo As System.Reflection.PropertyInfo = Me.GetType().GetProperty(Name, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public)
        If Not pInfo Is Nothing Then
            Dim Ctrl As Object = pInfo.GetValue(Me, Nothing)
            If TypeOf Ctrl Is System.Windows.Forms.Control Then Return CType(Ctrl, System.Windows.Forms.Control)
        End If
        Return Nothing
    End Function
#End Region

End Class
