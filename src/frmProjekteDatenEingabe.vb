''' <summary>
''' A Windows form that shows one row of project data in its controls. Before the form is shown, the
''' caller sets the DataSet and the row ID through the akt properties. On Load, Datenlesen picks the
''' matching row from the table "staProjekteDaten" and walks the controls. For each control,
''' DatenlesenControl uses the first three letters of its name to choose how to fill it, and the
''' rest of the name as the column. Panels and tabs are searched recursively, and the close button
''' only closes the form.
''' </summary>
Public Class frmProjekteDatenEingabe
    Inherits System.Windows.Forms.Form
    Private strIDProjektDaten As String
    Private strIDProjekt As String
    Private intArt As Integer
    ''' <summary>
    ''' Read and written only through aktBOLGeaendert here; nothing in this form changes it itself.
    ''' </summary>
    Private bolAktGeaendert As Boolean = False
    ''' <summary>
    ''' True only while Load runs Datenlesen, so it marks the phase when controls are being filled
    ''' from data.
    ''' </summary>
    Private bolAufbau As Boolean = True
    Private dsProjektDaten As DataSet
    Private bolGesperrt As Boolean
    Private bolHeadclick As Boolean
    Private strOrg As String
    ''' <summary>
    ''' Set by Load and cleared by the first Activated event, so the focus move there happens once.
    ''' </summary>
    Private bolFirstTime As Boolean

    Public Sub New()
        MyBase.New()
        'Dieser Aufruf wird für den Windows Form-Designer benötigt.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf InitializeComponent() hinzu.
        Me.Icon = My.Resources.FSVPBIcon

        ' Starts these three editors with no value instead of a number; a row read later can
        ' overwrite them.
        txtLG.Value = DBNull.Value
        txtULG.Value = DBNull.Value
        txtPos.Value = DBNull.Value
    End Sub
    Public Property aktSTRIDProjektDaten() As String
        Get
            aktSTRIDProjektDaten = strIDProjektDaten
        End Get
        Set(ByVal Value As String)
            strIDProjektDaten = Value
        End Set
    End Property
    Public Property aktDSProjektDaten() As DataSet
        Get
            aktDSProjektDaten = dsProjektDaten
        End Get
        Set(ByVal Value As DataSet)
            dsProjektDaten = Value
        End Set
    End Property
    Public Property aktSTRIDProjekt() As String
        Get
            aktSTRIDProjekt = strIDProjekt
        End Get
        Set(ByVal Value As String)
            strIDProjekt = Value
        End Set
    End Property
    ''' <summary>
    ''' The Int16 value is widened into the Integer field on set and narrowed back on get.
    ''' </summary>
    Public Property aktINTArt() As Int16
        Get
            aktINTArt = intArt
        End Get
        Set(ByVal Value As Int16)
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
    Private Sub Datenlesen()

        ' The ID is compared as text. Only the first match is used, and with no match the controls
        ' keep their current contents.
        Dim dr() As DataRow = dsProjektDaten.Tables("staProjekteDaten").Select("IDProjektDaten='" + strIDProjektDaten + "'", "")
        Dim drAkt As DataRow
        If dr.Length > 0 Then
            drAkt = dr(0)
        Else
            Exit Sub
        End If

        ' Only direct children of the client area are visited here; deeper controls are reached
        ' through the pan/tab recursion in DatenlesenControl.
        For Each CntControl As Control In frmProjekteDatenEingabe_Fill_Panel.ClientArea.Controls
            DatenlesenControl(CntControl, drAkt)
        Next

    End Sub
    ''' <summary>
    ''' Names under three characters are skipped. Otherwise the column is the name minus its prefix
    ''' (txtPos reads column "Pos"), so that column must exist in the row's table.
    ''' </summary>
    Private Sub DatenlesenControl(ByRef aktSteuerelement As Control, ByRef drAkt As DataRow)
        Dim aktName As String
        Dim aktSubFeld As String
        aktName = aktSteuerelement.Name.ToString
        If aktName.Length < 3 Then

        Else
            aktSubFeld = aktName.Substring(0, 3)
            Select Case aktSubFeld
                Case Is = "txt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If IsDBNull(drAkt(aktName)) Then
                        aktSteuerelement.Text = ""
                    Else
                        aktSteuerelement.Text = drAkt(aktName).ToString
                    End If
                ' The prefixes txr, dtp and dtt are recognised but their controls are left
                ' untouched.
                Case Is = "txr"
                Case Is = "txd"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    If IsDBNull(drAkt(aktName)) Then
                        ' A null decimal shows as 0 rather than empty.
                        aktSteuerelement.Text = 0
                    Else
                        aktSteuerelement.Text = drAkt(aktName)
                        ' Commas become points so Val reads the whole number, e.g. "12,5" gives
                        ' 12.5 and is shown with two decimals; without the replace, Val would stop
                        ' at the comma and give 12.
                        aktSteuerelement.Text = Format(Val(Replace(aktSteuerelement.Text, ",", ".")), "0.00")
                    End If
                Case Is = "txi"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    Dim txi As Infragistics.Win.UltraWinEditors.UltraNumericEditor
                    txi = aktSteuerelement
                    ' For numeric editors, null clears Value, while a real value is written
                    ' through Text.
                    If IsDBNull(drAkt(aktName)) Then
                        txi.Value = DBNull.Value
                    Else
                        aktSteuerelement.Text = drAkt(aktName)
                    End If
                Case Is = "dtp"
                Case Is = "dtt"
                Case Is = "chk"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    Dim chk As CheckBox
                    chk = aktSteuerelement
                    ' Null and False both leave the box unchecked.
                    If IsDBNull(drAkt(aktName)) Then
                        chk.Checked = False
                    Else
                        If drAkt(aktName) = True Then
                            chk.Checked = True
                        Else
                            chk.Checked = False
                        End If
                    End If
                Case Is = "opt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    ' Option buttons come in pairs named opt<Column>1 and opt<Column>2. Only the
                    ' "1" button does the work: value 1 checks it, any other value checks its
                    ' partner, and null leaves both unchanged.
                    If aktName.Substring(aktName.Length - 1, 1) = "1" Then
                        aktName = aktName.Substring(0, aktName.Length - 1)
                        Dim opt As Windows.Forms.RadioButton
                        opt = aktSteuerelement
                        If Not IsDBNull(drAkt(aktName)) Then

                            If drAkt(aktName) = 1 Then
                                opt.Checked = True
                            Else
                                opt = Me.FindControl("opt" + aktName + "2")
                                opt.Checked = True
                            End If

                        End If
                    End If
                Case Is = "cmb"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    Dim cmb As Infragistics.Win.UltraWinEditors.UltraComboEditor
                    cmb = aktSteuerelement
                    ' cmb controls set Value, so the item is chosen by its value. cmt controls
                    ' below set the displayed Text instead, and both use "" for null.
                    If Not IsDBNull(drAkt(aktName)) Then
                        cmb.Value = drAkt(aktName)
                    Else
                        cmb.Value = ""
                    End If
                Case Is = "cmt"
                    aktName = aktName.Substring(3, aktName.Length - 3)
                    Dim cmb As Infragistics.Win.UltraWinEditors.UltraComboEditor
                    cmb = aktSteuerelement
                    If Not IsDBNull(drAkt(aktName)) Then
                        cmb.Text = drAkt(aktName)
                    Else
                        cmb.Text = ""
                    End If
                ' Containers are not bound themselves; their children are filled with the same
                ' row.
                Case Is = "pan", "tab"
                    For Each CntControl As Control In aktSteuerelement.Controls
                        DatenlesenControl(CntControl, drAkt)
                    Next
                Case Else
            End Select
        End If
    End Sub

    Private Sub frmProjekteDatenEingabe_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Moves focus to the close button on the first activation only, after the controls have
        ' been filled.
        If bolFirstTime Then
            butBeenden.Focus()
            bolFirstTime = False
        End If
    End Sub

    Private Sub frmProjekteDatenEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolFirstTime = True
        bolAufbau = True
        Call Datenlesen()
        bolAufbau = False
        butBeenden.Focus()
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()
        Exit Sub
    End Sub

    Public Overridable Function FindControl(ByVal Name As String) As Control
        ' Looks up a property of this form by name, ignoring case and including non-public ones.
        ' It returns Nothing unless that property holds a Control.
        Dim objFP As System.Reflection.PropertyInfo = Me.GetType().GetProperty(Name, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
        Dim ObjF As Object
        If Not (objFP Is Nothing) Then
            ObjF = objFP.GetValue(Me, Nothing)
            If TypeOf ObjF Is Control Then
                Return CType(ObjF, Control)
            End If
        End If
        Return Nothing
    End Function


End Class
