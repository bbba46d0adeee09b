''' <summary>
''' Shows one record of the "staPruefbuchDaten" table, which the caller supplies through the
''' properties before the form opens. On Load the record is found by its ID in the supplied DataSet.
''' Each control in the fill panel is then filled from the column named by the rest of its name
''' after a three-letter prefix, and panels and tab controls are walked recursively. The prefix
''' decides how the value is written: plain text, a two-decimal number, a numeric editor, a
''' checkbox, a radio pair, or a combo value or text. Focus goes to txtLG on the first activation
''' only.
''' </summary>
Public Class frmPruefbuchDatenEingabe
    Private strIDPruefbuchDaten As String
    Private strIDPruefbuch As String
    Private intArt As Integer
    ''' <summary>
    ''' Read and written only through aktBOLGeaendert in the code shown here.
    ''' </summary>
    Private bolAktGeaendert As Boolean = False
    ''' <summary>
    ''' True while Load fills the controls from the record, and False once filling is done.
    ''' </summary>
    Private bolAufbau As Boolean = True
    Private dsPruefbuchDaten As DataSet
    Private bolGesperrt As Boolean
    Private bolHeadclick As Boolean
    Private strOrg As String
    ''' <summary>
    ''' Set in Load and cleared by the first Activated event, so focus is moved to txtLG once rather
    ''' than on every reactivation.
    ''' </summary>
    Private bolFirstTime As Boolean

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.FSVPBIcon
        ' The numeric editors start empty instead of at zero, so a record with a null column
        ' leaves them blank.
        Me.txtLG.Value = System.DBNull.Value
        Me.txtULG.Value = System.DBNull.Value
        Me.txtPos.Value = System.DBNull.Value


    End Sub

    ''' <summary>
    ''' Must be set before the form is shown, because Load uses it as the key for the record lookup.
    ''' </summary>
    Public Property aktSTRIDPruefbuchDaten() As String
        Get
            aktSTRIDPruefbuchDaten = strIDPruefbuchDaten
        End Get
        Set(ByVal Wert As String)
            strIDPruefbuchDaten = Wert
        End Set
    End Property

    ''' <summary>
    ''' The DataSet must contain a "staPruefbuchDaten" table with an IDPruefbuchDaten column, and a
    ''' column for every prefixed control, because Load reads them without checks.
    ''' </summary>
    Public Property aktDSPruefbuchDaten() As DataSet
        Get
            aktDSPruefbuchDaten = dsPruefbuchDaten
        End Get
        Set(ByVal Wert As DataSet)
            dsPruefbuchDaten = Wert
        End Set
    End Property

    Public Property aktSTRIDPruefbuch() As String
        Get
            aktSTRIDPruefbuch = strIDPruefbuch
        End Get
        Set(ByVal Wert As String)
            strIDPruefbuch = Wert
        End Set
    End Property
    ''' <summary>
    ''' Exposed as Short but stored in an Integer field, so any Short value fits.
    ''' </summary>
    Public Property aktINTArt() As Short
        Get
            aktINTArt = intArt
        End Get
        Set(ByVal Wert As Short)
            intArt = Wert
        End Set
    End Property

    Public Property aktBOLGeaendert() As Boolean
        Get
            aktBOLGeaendert = bolAktGeaendert
        End Get
        Set(ByVal Wert As Boolean)
            bolAktGeaendert = Wert
        End Set
    End Property
    Private Sub Datenlesen()
        Dim drAkt() As DataRow
        Dim R As DataRow
        Dim AktControl As Control
        ' Only the first matching row is used; with no match the controls keep their designer
        ' defaults.
        drAkt = dsPruefbuchDaten.Tables("staPruefbuchDaten").Select("IDPruefbuchDaten='" & strIDPruefbuchDaten & "'", "")
        If drAkt.Length > 0 Then
            R = drAkt(0)
            ' Only direct children of the panel's client area are visited here, and nested
            ' containers are reached through the "pan" and "tab" cases.
            For Each AktControl In Me.frmPruefbuchDatenEingabe_Fill_Panel.ClientArea.Controls
                DatenlesenControl(AktControl, R)
            Next AktControl
        End If
    End Sub
    ''' <summary>
    ''' The column name is the control name minus its prefix, for example "txtLG" gives prefix "txt"
    ''' and column "LG". Names shorter than three characters and unknown prefixes are ignored.
    ''' </summary>
    Private Sub DatenlesenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)
        Dim cntCounter As Control
        Dim aktcheckbox As CheckBox
        Dim aktcombo As Infragistics.Win.UltraWinEditors.UltraComboEditor
        Dim aktName As String
        Dim aktNumericControl As Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Dim aktRB As RadioButton
        Dim AktRichTextBox As RichTextBox
        Dim aktTextControl As String
        aktName = aktSteuerelement.Name.ToString
        If aktName.Length < 3 Then
            Exit Sub
        Else
            aktTextControl = aktName.Substring(0, 3)
        End If
        Select Case aktTextControl
            Case "txt"
                aktName = aktName.Substring(3, aktName.Length - 3)
                If IsDBNull(drAkt.Item(aktName)) Then
                    aktSteuerelement.Text = ""
                Else
                    aktSteuerelement.Text = drAkt.Item(aktName).ToString
                End If
            Case "txr"
                Exit Sub
            Case "txd"
                aktName = aktName.Substring(3, aktName.Length - 3)
                If IsDBNull(drAkt.Item(aktName)) Then
                    aktSteuerelement.Text = 0
                Else
                    aktSteuerelement.Text = drAkt.Item(aktName)
                    ' Decimal commas become dots so that Val can parse them, and the result is
                    ' formatted with two decimals, for example "12,5" becomes 12.5 and then 12.50
                    ' in the current culture's separator.
                    aktSteuerelement.Text = Format(Val(Replace(aktSteuerelement.Text, ",", ".")), "0.00")
                End If
            Case "txi"
                aktName = aktName.Substring(3, aktName.Length - 3)
                aktNumericControl = aktSteuerelement
                If IsDBNull(drAkt.Item(aktName)) Then
                    aktNumericControl.Value = System.DBNull.Value
                Else
                    ' Sets Text rather than Value, leaving the editor to parse the string.
                    aktSteuerelement.Text = drAkt.Item(aktName)
                End If
            Case "dtp"
                Exit Sub
            Case "dtt"
                Exit Sub
            Case "chk"
                aktName = aktName.Substring(3, aktName.Length - 3)
                aktcheckbox = aktSteuerelement
                If IsDBNull(drAkt.Item(aktName)) Then
                    aktcheckbox.Checked = False
                ElseIf drAkt.Item(aktName) = True Then
                    aktcheckbox.Checked = True
                Else
                    aktcheckbox.Checked = False
                End If
            Case "opt"
                aktName = aktName.Substring(3, aktName.Length - 3)
                ' Only the button ending in "1" handles its pair, for example "optArt1" reads
                ' column "Art". A value of 1 checks optArt1, any other non-null value checks
                ' optArt2 through FindControl, and null leaves both unchanged.
                If aktName.Substring(aktName.Length - 1, 1) = "1" Then
                    aktName = aktName.Substring(0, aktName.Length - 1)
                    aktRB = aktSteuerelement
                    If Not IsDBNull(drAkt.Item(aktName)) Then
                        If drAkt.Item(aktName) = 1 Then
                            aktRB.Checked = True
                        Else
                            aktRB = FindControl("opt" & aktName & "2")
                            aktRB.Checked = True
                        End If
                    End If
                End If
            Case "cmb"
                aktName = aktName.Substring(3, aktName.Length - 3)
                aktcombo = aktSteuerelement
                If Not IsDBNull(drAkt.Item(aktName)) Then
                    ' "cmb" controls select by the stored value, while "cmt" controls below get
                    ' the stored value as their text.
                    aktcombo.Value = drAkt.Item(aktName)
                Else
                    aktcombo.Value = ""
                End If
            Case "cmt"
                aktName = aktName.Substring(3, aktName.Length - 3)
                aktcombo = aktSteuerelement
                If Not IsDBNull(drAkt.Item(aktName)) Then
                    aktcombo.Text = drAkt.Item(aktName)
                Else
                    aktcombo.Text = ""
                End If
            Case "pan", "tab"
                For Each cntCounter In aktSteuerelement.Controls
                    DatenlesenControl(cntCounter, drAkt)
                Next
        End Select


    End Sub
    Private Sub frmPruefbuchDatenEingabe_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If bolFirstTime Then
            Me.txtLG.Focus()
            bolFirstTime = False
        End If
    End Sub


    Private Sub frmPruefbuchDatenEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        bolFirstTime = True
        bolAufbau = True
        Datenlesen()
        bolAufbau = False
        ' The close button holds focus at load, and the first Activated event then moves it to
        ' txtLG.
        butBeenden.Focus()

    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Looks up a property of that name on the form's type, ignoring case and visibility. This
    ''' works because controls declared WithEvents are exposed as properties. Returns Nothing when
    ''' there is no such property or its value is not a Control.
    ''' </summary>
    Public Overridable Function FindControl(ByVal Name As String) As Control
        Dim fi As System.Reflection.PropertyInfo
        Dim o As Object
        fi = Me.GetType.GetProperty(Name, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        If Not fi Is Nothing Then
            o = fi.GetValue(Me, Nothing)
            If TypeOf o Is Control Then Return CType(o, Control)
        End If
        Return Nothing
    End Function

End Class
