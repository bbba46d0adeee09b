''' <summary>
''' Form that turns one chosen .onlv file into a new project with its inspection book and writes it
''' to the database. The search button loads the file as Base64 and calls FindPruefbuch.
''' FindPruefbuch parses the file through c_XMLXSDValidieren and requires LB identifier "FSV-VI"
''' with version "6" via CheckXMLDatenVersion. It then picks the newest matching dtPruefbuch row and
''' calls MakeDatenComplete, which validates, fills aktProjektDetail and shows Weiter. Weiter runs
''' Datenschreiben, which inserts the staProjekte row and, through DatenschreibenProjektDaten and
''' MakePruefbuchDaten, the staProjekteDaten rows. Afterwards the caller reads aktSTRIDProjekt and
''' aktBOLGeaendert.
''' </summary>
Public Class frmProjektAssistent

    ''' <summary>
    ''' Stays empty until butWeiter_Click saves successfully, then holds the GUID of the newly
    ''' written project.
    ''' </summary>
    Private strIDProjekt As String = ""
    ''' <summary>
    ''' Overwritten by MakeDatenComplete through GetProjektTitel, so a value set from outside
    ''' through the property does not survive a successful file check.
    ''' </summary>
    Private strProjektkennung As String = ""
    ''' <summary>
    ''' ID of the inspection book matched by FindPruefbuch; passed to MakeDatenComplete and stored
    ''' in the project.
    ''' </summary>
    Private strIDPruefbuch As String = ""
    Private strPruefbuchBezeichnung As String = ""
    ''' <summary>
    ''' Set to True only after a successful save, so a caller can tell a saved project from a
    ''' cancelled wizard.
    ''' </summary>
    Private bolAktGeaendert As Boolean = False
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Makes the Activated handler's setup run once, since Activated fires every time the form
    ''' regains focus.
    ''' </summary>
    Private bolFirstTime As Boolean = True
    Private bolManuelleAktivierung As Boolean = False
    Private bolDeAktivierung As Boolean = False
    ''' <summary>
    ''' Entire chosen file as Base64; the source for parsing, schema validation and the ONLVDaten
    ''' column. ClearVariable empties it on every failed check.
    ''' </summary>
    Private strXMLONLVDatenBase64 As String = ""
    ''' <summary>
    ''' Namespace URI of the file's root element, used as the lookup key into dtPruefbuch.
    ''' </summary>
    Private strONLVNamespaceUri As String = ""


    ''' <summary>
    ''' One validator shared by FindPruefbuch and MakeDatenComplete; its newXMLDocument holds the
    ''' parsed file that all extraction calls read.
    ''' </summary>
    Private c_XMLXSDValidieren As clsXMLXSDValidieren = New clsXMLXSDValidieren
    ''' <summary>
    ''' Collects everything the save needs: filled by MakeDatenComplete, extended with
    ''' dtDatenProjekt by MakePruefbuchDaten, read by Datenschreiben and DatenschreibenProjektDaten.
    ''' </summary>
    Private aktProjektDetail As modProjektDaten.ProjektDetail

    ''' <summary>
    ''' Read by the caller after the form closes to learn which project was created; empty if
    ''' nothing was saved.
    ''' </summary>
    Public Property aktSTRIDProjekt As String
        Get
            Return strIDProjekt
        End Get
        Set(ByVal value As String)
            strIDProjekt = value
        End Set
    End Property
    Public Property aktSTRProjektkennung As String
        Get
            Return strProjektkennung
        End Get
        Set(ByVal value As String)
            strProjektkennung = value
        End Set
    End Property
    ''' <summary>
    ''' True after a successful save; the caller uses it to decide whether its project list changed.
    ''' </summary>
    Public Property aktBOLGeaendert As Boolean
        Get
            Return bolAktGeaendert
        End Get
        Set(ByVal value As Boolean)
            bolAktGeaendert = value
        End Set
    End Property

#Region "Form Handling"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.FSVPBIcon
    End Sub
    ''' <summary>
    ''' On first activation only, puts focus on the file search and hides Weiter until a file passes
    ''' every check in MakeDatenComplete.
    ''' </summary>
    Private Sub frmProjektAssistent_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If bolFirstTime = True Then
            bolFirstTime = False
            Me.butONLVDatenSuchen.Focus()
            Me.butWeiter.Visible = False
        End If
    End Sub
    Private Sub frmProjektAssistent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub frmProjektAssistent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    ''' <summary>
    ''' Starts the whole check chain: reset state, let the user pick one file, load it as Base64 and
    ''' hand it to FindPruefbuch.
    ''' </summary>
    Private Sub butONLVDatenSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butONLVDatenSuchen.Click
        Dim OFDRePo As OpenFileDialog
        Dim strGefunden As String = ""
        Dim strReportName As String

        ' State from any earlier attempt is cleared first, so a cancelled dialog leaves no old
        ' file data behind.
        Me.strXMLONLVDatenBase64 = ""
        strONLVNamespaceUri = ""
        Me.txtONLVDatenPfad.Value = DBNull.Value
        Me.txtTab1Meldung.Text = ""

        OFDRePo = New OpenFileDialog
        OFDRePo.Multiselect = False
        OFDRePo.RestoreDirectory = True
        ' Only .onlv files are offered; the single filter entry makes FilterIndex 1 the only
        ' choice.
        OFDRePo.Filter = "ONLV Daten Datei (*.onlv)|*.onlv"
        OFDRePo.FilterIndex = 1

        If OFDRePo.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            txtONLVDatenPfad.Text = OFDRePo.FileName
            ' DoEvents lets the chosen path paint before the loading and checking, which run on
            ' the UI thread.
            System.Windows.Forms.Application.DoEvents()
            txtONLVDatenPfad.Refresh()

            ' The search button stays hidden from here on, so each form instance handles one file.
            ' FindPruefbuch relies on this, because its failure outcomes set c_XMLXSDValidieren to
            ' Nothing.
            butONLVDatenSuchen.Visible = False
            System.Windows.Forms.Application.DoEvents()

            Me.Refresh()

            ' The whole file is read into memory as Base64 before any check; FindPruefbuch works
            ' only from this string.
            strXMLONLVDatenBase64 = modXMLBase64LoadSave.LoadFileToBase64(OFDRePo.FileName)
            FindPruefbuch()

            ' Failure paths in FindPruefbuch reset the cursor themselves; this covers the success
            ' path.
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Checks the loaded file in a fixed order: parse, require a root namespace, require FSV-VI
    ''' version 6, then find a book with that namespace. Each failure clears the file data, writes a
    ''' message to txtTab1Meldung, drops the validator and exits. Only success reaches
    ''' MakeDatenComplete.
    ''' </summary>
    Private Sub FindPruefbuch()
        Dim strGefunden As String = ""
        Dim myDataRow As DataRow
        Dim myDataRows() As DataRow
        Dim bolGefunden As Boolean = True
        Dim blnOk As Boolean
        Dim strLBKennung As String
        Dim strVersionsnummer As String

        ' Clears any document from a previous run before this file is parsed into the validator.
        c_XMLXSDValidieren.SetNothing()
        ' Decodes the Base64 text and parses it; False means the file could not be read as XML,
        ' with the reason in Meldung.
        blnOk = c_XMLXSDValidieren.MakeXMLDocumentTextFromBase64(Me.strXMLONLVDatenBase64)
        If blnOk = True Then

            'Document ist gefüllt

            Me.strONLVNamespaceUri = c_XMLXSDValidieren.XMLNamespaceUri
            ' Books are keyed by namespace, so a file without one can never be matched.
            If Me.strONLVNamespaceUri = "" Then
                ClearVariable()
                strGefunden = strGefunden & "Es wurde kein Verweis zu einem Prüfbuch gefunden!" & vbNewLine
                c_XMLXSDValidieren = Nothing
                Me.txtTab1Meldung.Text = strGefunden
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            'Check XML Versionsdaten vorhanden
            If IsNothing(c_XMLXSDValidieren.newXMLDocument) = False Then
                strLBKennung = ""
                strVersionsnummer = ""
                ' CheckXMLDatenVersion returns True only for "FSV-VI" with version "6"; on False
                ' its ByRef outputs tell what was found, which picks the message below.
                If Me.CheckXMLDatenVersion(c_XMLXSDValidieren.newXMLDocument, strLBKennung, strVersionsnummer) = False Then
                    ClearVariable()

                    ' Example: identifier "fsv-vi" with version "5" gets the base message plus a
                    ' hint to use an earlier book; version "7" or a missing identifier gets only
                    ' the base message.
                    If strLBKennung.ToUpper = "FSV-VI" Then
                        Select Case strVersionsnummer
                            Case "4", "5"
                                'Frühere Version des SK_Pruefbuches
                                strGefunden = strGefunden & "Diese Version des FSV-Prüfbuches ist nur mit ÖNORM-Datenträgern der LB-VI, Version 6 verwendbar." & vbNewLine & vbNewLine & "Verwenden Sie bitte die passende Vorversion des Prüfbuches." & vbNewLine
                            Case Else
                                strGefunden = strGefunden & "Diese Version des FSV-Prüfbuches ist nur mit ÖNORM-Datenträgern der LB-VI, Version 6 verwendbar." & vbNewLine
                        End Select
                    Else
                        strGefunden = strGefunden & "Diese Version des FSV-Prüfbuches ist nur mit ÖNORM-Datenträgern der LB-VI, Version 6 verwendbar." & vbNewLine
                    End If

                    c_XMLXSDValidieren = Nothing
                    Me.txtTab1Meldung.Text = strGefunden
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                ClearVariable()
                strGefunden = strGefunden & "Es wurde keine XML-Datei geladen!" & vbNewLine
                c_XMLXSDValidieren = Nothing
                Me.txtTab1Meldung.Text = strGefunden
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        Else
            ClearVariable()
            strGefunden = strGefunden & "Die gewählte Datei konnte NICHT korrekt geprüft werden!" & vbNewLine
            ' Meldung is read here, before the reference is set to Nothing on the next line.
            strGefunden = strGefunden & c_XMLXSDValidieren.Meldung & vbNewLine
            c_XMLXSDValidieren = Nothing
            Me.txtTab1Meldung.Text = strGefunden
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'Suchen ob vorhanden
        myDataRows = dtPruefbuch.Select("ONLVSchemaNamespaceUri='" & strONLVNamespaceUri & "'", "GueltigAb DESC")
        If myDataRows.Length > 0 Then
            myDataRow = myDataRows(0)
            strIDPruefbuch = myDataRow.Item("IDPruefbuch").ToString
            strPruefbuchBezeichnung = myDataRow.Item("Bezeichnung").ToString
            strGefunden = strGefunden & "Es wurde ein gültiges Prüfbuch in den Daten gefunden." & vbNewLine
            strGefunden = strGefunden & "Es wurde das gültige Prüfbuch " & strPruefbuchBezeichnung & " zugeordnet." & vbNewLine
            Me.txtTab1Meldung.Text = strGefunden
            ' MakeDatenComplete appends its own messages to the text just set, so both parts stay
            ' visible.
            Me.MakeDatenComplete(strIDPruefbuch)
            Me.Refresh()

        Else
            strGefunden = strGefunden & "Die ausgewählte ONLV Datei entspricht nicht dem Anwendungsbereich des FSV-Prüfbuches (LB-VI, Version 6 nach ÖNORM A2063:2015)." & vbNewLine
            ClearVariable()
            c_XMLXSDValidieren = Nothing
            Me.txtTab1Meldung.Text = strGefunden
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Finds the LB identifier and version number in the document. It expects the XML declaration
    ''' as first node and the root element right after it; otherwise nothing is searched and the
    ''' result is False. The first gliederung-lg element is read first. The hg-liste or og-liste
    ''' search runs afterwards and can replace those values. Returns True only for "FSV-VI" with
    ''' trimmed version "6".
    ''' </summary>
    Private Function CheckXMLDatenVersion(ByRef myDocument As System.Xml.XmlDocument, ByRef strLBKennung As String, ByRef strVersionsnummer As String) As Boolean
        Dim myOGListe As System.Xml.XmlNodeList
        Dim myHGListe As System.Xml.XmlNodeList
        Dim strHGNr As String
        Dim strNamespaceUri As String = ""
        Dim strTagSelfName As String
        Dim myNode As System.Xml.XmlNode
        Dim myNodeTest As System.Xml.XmlNode
        Dim strTestName As String
        Dim strSplitTest() As String
        Dim strNSNamePrefix As String = ""
        Dim bolGefunden As Boolean = False
        Dim bolGefunden2 As Boolean = False

        ' Default result; only the final check can turn it to True.
        CheckXMLDatenVersion = False

        'Return vorbelegen
        strLBKennung = ""
        strVersionsnummer = ""

        myNode = myDocument.FirstChild
        strTestName = myNode.Name

        ' Documents without a leading declaration fail here, because FirstChild is then the root
        ' itself, whose name is not "xml".
        If strTestName.ToLower = "xml" And IsNothing(myNode.NextSibling) = False Then
            'Erste Tag-Position mit Namespace
            myNodeTest = myNode.NextSibling

            If IsNothing(myNodeTest) = False Then
                strTestName = myNodeTest.Name
                If strTestName <> "" Then
                    ' A prefixed root name such as "a:b" gives the prefix "a:", lowercased like the
                    ' names compared below, which it is put in front of. An unprefixed root gives "".
                    strSplitTest = strTestName.Split(":")
                    If strSplitTest.Length > 1 Then
                        If strSplitTest(0).ToString <> "" Then
                            strNSNamePrefix = strSplitTest(0).ToLower & ":"
                        End If
                    End If
                End If

                'First Tag - Namespace Uri ermitteln
                strNamespaceUri = myNodeTest.NamespaceURI
            End If

            ' With a namespace, GetElementsByTagName matches by local name in that namespace,
            ' whatever prefix the file uses; without one it matches the literal tag name.
            If strNamespaceUri <> "" Then
                myOGListe = myDocument.GetElementsByTagName("gliederung-lg", strNamespaceUri)
            Else
                myOGListe = myDocument.GetElementsByTagName("gliederung-lg")
            End If

            ' Only the first gliederung-lg and its direct lb children are read; if several lb
            ' entries exist, the last lbkennung and versionsnummer seen win.
            If myOGListe.Count > 0 Then
                Dim strLBKennung2 As String = ""
                Dim strVersionsnummer2 As String = ""

                For Each myNode1 As System.Xml.XmlNode In myOGListe.Item(0).ChildNodes
                    strTestName = myNode1.Name.ToLower

                    ' Names are lowercased before comparing, which is why the prefix is lowercased
                    ' too; "NS:LB" and "ns:lb" both match.
                    If strTestName = strNSNamePrefix & "lb" Then
                        For Each myNode2 As System.Xml.XmlNode In myNode1.ChildNodes
                            strTestName = myNode2.Name.ToLower

                            If strTestName = strNSNamePrefix & "lbkennung" Then
                                ' InnerXml gives the element's inner markup, so the value is taken
                                ' as written in the file, including any escaped entities.
                                strLBKennung2 = myNode2.InnerXml.ToString
                            ElseIf strTestName = strNSNamePrefix & "versionsnummer" Then
                                strVersionsnummer2 = myNode2.InnerXml.ToString
                            End If
                        Next
                    End If
                Next

                ' Values are adopted only for an FSV-VI identifier; the version is reset first, so
                ' a missing versionsnummer leaves it empty rather than stale.
                If strLBKennung2.ToUpper = "FSV-VI" Then
                    'OK
                    strLBKennung = strLBKennung2
                    strVersionsnummer = ""
                    If strVersionsnummer2 <> "" Then
                        strVersionsnummer = strVersionsnummer2
                    End If
                End If
            End If

            ' bolGefunden stays False in this method, so the hg-liste or og-liste search always
            ' runs, and any FSV-VI lb it finds replaces the values taken above.
            If bolGefunden = False Then
                'Hauptgruppen Liste ermitteln
                If strNamespaceUri <> "" Then
                    myHGListe = myDocument.GetElementsByTagName("hg-liste", strNamespaceUri)
                Else
                    myHGListe = myDocument.GetElementsByTagName("hg-liste")
                End If

                ' A file with an hg-liste is searched through its groups; og-liste is tried only
                ' when no hg-liste exists at all.
                If myHGListe.Count > 0 Then
                    CheckHGDaten(myDocument, myHGListe.Item(0).ChildNodes, strNSNamePrefix, strLBKennung, strVersionsnummer)
                Else
                    'Obergruppen Liste ermitteln
                    If strNamespaceUri <> "" Then
                        myOGListe = myDocument.GetElementsByTagName("og-liste", strNamespaceUri)
                    Else
                        myOGListe = myDocument.GetElementsByTagName("og-liste")
                    End If

                    If myOGListe.Count > 0 Then
                        CheckOGDaten(myDocument, myOGListe.Item(0).ChildNodes, strNSNamePrefix, strLBKennung, strVersionsnummer)
                    End If

                End If
            End If

        End If


        ' Final decision. Example: identifier "fsv-vi" with version " 6 " passes after ToUpper and
        ' Trim; version "6.0" or "7" fails.
        If strLBKennung <> "" Then
            'OK
            If strLBKennung.ToUpper = "FSV-VI" Then
                If Trim(strVersionsnummer) = "6" Then
                    CheckXMLDatenVersion = True
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Walks each hg element of a group list, reads its nr attribute and its og-liste child, and
    ''' hands that list to CheckOGDaten. Results flow back through the ByRef arguments, so a later
    ''' match overwrites an earlier one. strNamespaceName is the lowercased prefix with colon, or
    ''' empty.
    ''' </summary>
    Private Sub CheckHGDaten(ByRef myDocument As System.Xml.XmlDocument, ByRef aktNodeList As System.Xml.XmlNodeList, ByVal strNamespaceName As String, ByRef strLBKennung As String, ByRef strVersionsnummer As String)
        'FUNKTION: CheckHGDaten 
        'AKTION : Ermittelt LB-Kennung und Versionsnummer aus den Hauptgruppen

        Dim myOGNodeList As System.Xml.XmlNodeList
        Dim myNode As System.Xml.XmlNode
        Dim strTagName As String
        Dim strTagText As String
        Dim strOrdnungszahl As String
        Dim strUeberschrift As String
        Dim strHGNr As String
        Dim myAttribut As System.Xml.XmlAttributeCollection
        Dim myAttributPos As System.Xml.XmlAttribute

        For Each myHGNode As System.Xml.XmlNode In aktNodeList
            strHGNr = System.Guid.NewGuid.ToString
            strOrdnungszahl = ""
            strUeberschrift = ""
            strTagText = ""
            myOGNodeList = Nothing

            If myHGNode.Name.ToLower = strNamespaceName & "hg" Then
                myAttribut = myHGNode.Attributes
                For Each myAttributPos In myAttribut
                    ' The attribute name is compared exactly, without prefix or case folding; only
                    ' the first "nr" is used.
                    If myAttributPos.Name = "nr" Then
                        strOrdnungszahl = myAttributPos.Value
                        Exit For
                    End If
                Next
                ' If an hg has several og-liste children, the last one is kept.
                For Each myNode In myHGNode.ChildNodes
                    strTagName = myNode.Name.ToLower
                    If strTagName = strNamespaceName & "og-liste" Then
                        myOGNodeList = myNode.ChildNodes
                    End If
                Next
                ' An hg without an nr attribute or without an og-liste is skipped entirely.
                If strOrdnungszahl <> "" And IsNothing(myOGNodeList) = False Then
                    CheckOGDaten(myDocument, myOGNodeList, strNamespaceName, strLBKennung, strVersionsnummer)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Scans each og element and every lb child of it; whenever an lb carries the FSV-VI
    ''' identifier, the ByRef identifier and version are replaced. The last FSV-VI lb in document
    ''' order decides. Unlike CheckHGDaten, no nr attribute is required here.
    ''' </summary>
    Private Sub CheckOGDaten(ByRef myDocument As System.Xml.XmlDocument, ByRef aktHGNodeList As System.Xml.XmlNodeList, ByVal strNamespaceName As String, ByRef strLBKennung As String, ByRef strVersionsnummer As String)
        'FUNKTION: CheckOGDaten 
        'AKTION : Ermittelt LB-Kennung und Versionsnummer aus den Obergruppen

        Dim myLBNodeList As System.Xml.XmlNodeList
        Dim myNode As System.Xml.XmlNode
        Dim strTagName As String
        Dim strTagText As String
        Dim strOrdnungszahl As String
        Dim strUeberschrift As String
        Dim strOGNummer As String
        Dim strLBKennung2 As String
        Dim strVersionsnummer2 As String
        Dim myAttribut As System.Xml.XmlAttributeCollection
        Dim myAttributPos As System.Xml.XmlAttribute

        For Each myOGNode As System.Xml.XmlNode In aktHGNodeList
            strOGNummer = System.Guid.NewGuid.ToString
            strOrdnungszahl = ""
            strUeberschrift = ""
            strTagText = ""

            If myOGNode.Name.ToLower = strNamespaceName & "og" Then
                myAttribut = myOGNode.Attributes
                For Each myAttributPos In myAttribut
                    If myAttributPos.Name = "nr" Then
                        strOrdnungszahl = myAttributPos.Value
                        Exit For
                    End If
                Next
                For Each myNode In myOGNode.ChildNodes
                    ' Reset for every child, so the FSV-VI check after this block sees only the
                    ' current lb's values and a non-lb child never re-applies an earlier result.
                    strLBKennung2 = ""
                    strVersionsnummer2 = ""
                    strTagName = myNode.Name.ToLower

                    If strTagName = strNamespaceName & "lb" Then
                        'aktNode ist LB

                        For Each myNodeLB As System.Xml.XmlNode In myNode.ChildNodes
                            strTagName = myNodeLB.Name.ToLower

                            If strTagName = strNamespaceName & "lbkennung" Then
                                strLBKennung2 = myNodeLB.InnerXml.ToString
                            ElseIf strTagName = strNamespaceName & "versionsnummer" Then
                                strVersionsnummer2 = myNodeLB.InnerXml.ToString
                            End If
                        Next
                    End If

                    'Check Werte
                    If strLBKennung2.ToUpper = "FSV-VI" Then
                        'OK
                        strLBKennung = strLBKennung2
                        strVersionsnummer = ""
                        If strVersionsnummer2 <> "" Then
                            strVersionsnummer = strVersionsnummer2
                        End If

                    End If
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the full project for one book. It loads the book, validates the file against the
    ''' book's schema, then extracts positions, document and tender data and the title into
    ''' aktProjektDetail. On success it shows Weiter. Called from FindPruefbuch and again when the
    ''' book combo changes; each run replaces aktProjektDetail's fields with a new project ID.
    ''' </summary>
    Private Sub MakeDatenComplete(ByVal strIDPruefbuch As String)
        Dim strGefunden As String = ""
        Dim strProjektdaten As String
        Dim strLGULFPos As String
        Dim bolSchema As Boolean = True
        Dim myPruefbuchdetail As PruefbuchDetail
        Dim bolMehrfachzuordnungsfehler As Boolean

        Dim dtProjektDatenOK As DataTable
        Dim bolOGOhneLBZu6Vorgefunden As Boolean
        Dim strAPProjektkennung As String
        Dim strDokumentdaten As String
        Dim strAusschreibungsdaten As String

        ' GetPruefbuch signals failure through a non-empty strMeldung instead of an exception.
        myPruefbuchdetail = GetPruefbuch(strIDPruefbuch)

        If myPruefbuchdetail.strMeldung <> "" Then
            'Fehler
            strGefunden = strGefunden & "Die Prüfbuch-Daten konnten nicht gelesen werden." & vbNewLine
            c_XMLXSDValidieren.SetNothing()
            Me.txtTab1Meldung.Text = strGefunden
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            'OK
            'Validierung gegen Pruefbuch Schema
            If c_XMLXSDValidieren.validateXML(strXMLONLVDatenBase64, myPruefbuchdetail.ONLVSchemaBase64) = True Then
                strGefunden = strGefunden & "Die Validierung gegen das Prüfbuch-Schema war erfolgreich." & vbNewLine
            Else
                'Fehler
                strGefunden = strGefunden & "Die Validierung gegen das Prüfbuch-Schema war NICHT erfolgreich." & vbNewLine
                strGefunden = strGefunden & c_XMLXSDValidieren.Meldung & vbNewLine
                c_XMLXSDValidieren.SetNothing()
                Me.txtTab1Meldung.Text = strGefunden
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            strLGULFPos = ""
            strAPProjektkennung = ""

            '##########################
            '### Projektdaten-Export 
            '### Ermitteln aller möglichen 5-stelligen Positionen inkl. Leistungsbeschreibung
            dtProjektDatenOK = New DataTable
            ' Set by GetProjektLGULGPOS when OG data not assigned to FSV-VI was found; it only
            ' adds a notice below and does not stop the import.
            bolOGOhneLBZu6Vorgefunden = False
            ' Fills dtProjektDatenOK with the file's positions; it later serves as dtDatenExport
            ' and as the search target in MakePruefbuchDaten.
            modProjektDaten.GetProjektLGULGPOS(c_XMLXSDValidieren.newXMLDocument, dtProjektDatenOK, bolOGOhneLBZu6Vorgefunden)

            '###########################
            '### Ermittelt die allgemeine Dokumentdaten
            strAPProjektkennung = ""
            strLGULFPos = ""
            strDokumentdaten = ""
            modProjektDaten.GetProjektDokumentdaten(c_XMLXSDValidieren.newXMLDocument, strDokumentdaten)

            strAPProjektkennung = ""
            strLGULFPos = ""
            strAusschreibungsdaten = ""
            modProjektDaten.GetProjektAusschreibungsdaten(c_XMLXSDValidieren.newXMLDocument, strAusschreibungsdaten)
            ' Example: document data "D" and tender data "A" give "D", a blank line, then "A";
            ' with no document data the result is just "A".
            If strAusschreibungsdaten <> "" Then
                If strDokumentdaten <> "" Then
                    strDokumentdaten = strDokumentdaten & vbNewLine & vbNewLine & strAusschreibungsdaten
                Else
                    strDokumentdaten = strAusschreibungsdaten
                End If
            End If

            'Projektkennung erstellen
            strAPProjektkennung = ""
            strLGULFPos = ""
            strProjektkennung = ""
            Call GetProjektTitel(c_XMLXSDValidieren.newXMLDocument, strProjektkennung)

            ' A fresh GUID each run, so rerunning with another book produces a different project
            ' ID.
            aktProjektDetail.IDProjekt = System.Guid.NewGuid.ToString
            aktProjektDetail.IDPruefbuch = strIDPruefbuch
            aktProjektDetail.Projektkennung = strProjektkennung
            aktProjektDetail.Projektdaten = strDokumentdaten
            aktProjektDetail.Beschreibung = ""
            aktProjektDetail.ONLVDatenBase64 = strXMLONLVDatenBase64
            aktProjektDetail.ONLVNamespaceUri = strONLVNamespaceUri
            aktProjektDetail.ONLVSchemaBase64 = myPruefbuchdetail.ONLVSchemaBase64
            ' Creation and change time are both set to the same moment for a new project.
            aktProjektDetail.Erstelldatum = Now
            aktProjektDetail.Aenderung = Now
            aktProjektDetail.AenderungVon = strSYSArbeitsplatz
            aktProjektDetail.dtDatenExport = dtProjektDatenOK
            ' When the book has no data table, dtDatenPruefbuch stays Nothing, which makes
            ' Datenschreiben skip the detail rows.
            If IsNothing(myPruefbuchdetail.dtDaten) = False Then
                aktProjektDetail.dtDatenPruefbuch = myPruefbuchdetail.dtDaten
            Else
                aktProjektDetail.dtDatenPruefbuch = Nothing
            End If

            aktProjektDetail.strMeldung = ""

            ' The leading blank line separates these lines from FindPruefbuch's text, to which
            ' they are appended below.
            strGefunden = vbNewLine & strGefunden & vbNewLine
            If bolOGOhneLBZu6Vorgefunden = True Then
                strGefunden = strGefunden & "In der ausgewählten Datei wurden OG Daten gefunden, welche nicht der FSV-VI zugeordnet sind." & vbNewLine & "Diese Datenbereiche wurden nicht importiert!" & vbNewLine & vbNewLine
            End If
            strGefunden = strGefunden & "Die ausgewählte Datei kann als neues Projekt abgespeichert werden." & vbNewLine & vbNewLine & "Drücken Sie den Button [Weiter] um das Projekt zu speichern."
            ' Weiter becomes visible only on this path, so saving is possible only after
            ' validation and extraction succeeded.
            Me.butWeiter.Visible = True

            ' The file data and the validator stay, so MakeDatenComplete can run again for another
            ' book.
            c_XMLXSDValidieren.SetNothing()
            Me.txtTab1Meldung.Text &= strGefunden
        End If

    End Sub

    ''' <summary>
    ''' Clears only the file data and namespace; the book ID, aktProjektDetail and the message text
    ''' are left as they are.
    ''' </summary>
    Private Sub ClearVariable()
        strXMLONLVDatenBase64 = ""
        strONLVNamespaceUri = ""
    End Sub

    ''' <summary>
    ''' Lets focus leave the book combo when its text is empty instead of holding focus on the
    ''' unknown entry.
    ''' </summary>
    Private Sub cmb_ItemNotInList(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinEditors.ValidationErrorEventArgs) Handles cmbIDPruefbuch.ItemNotInList
        If e.InvalidText = Nothing Or e.InvalidText.Length = 0 Then
            e.RetainFocus = False
        End If
    End Sub

    ''' <summary>
    ''' Reruns MakeDatenComplete with the book picked in the combo, using the already loaded file.
    ''' </summary>
    Private Sub cmb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIDPruefbuch.ValueChanged
        If Me.cmbIDPruefbuch.Text <> "" Then
            Me.MakeDatenComplete(Me.cmbIDPruefbuch.Value.ToString)
        End If
    End Sub

    Private Sub butTab1Proxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Closing here leaves aktBOLGeaendert False and the project ID empty, so the caller sees
    ''' nothing saved.
    ''' </summary>
    Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Abbruch.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows a wait cursor on both the main form and this form while saving. The ID and change flag
    ''' are set before Close so the caller can read them. On failure the form stays open and only
    ''' the cursors are restored.
    ''' </summary>
    Private Sub butWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butWeiter.Click
        aktfrmHaupt.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        If Datenschreiben() = True Then
            strIDProjekt = aktProjektDetail.IDProjekt
            bolAktGeaendert = True
            Application.DoEvents()
            aktfrmHaupt.Cursor = Cursors.Default
            Application.DoEvents()
            Me.Close()
        End If
        Me.Cursor = Cursors.Default
        Application.DoEvents()
        aktfrmHaupt.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Inserts one staProjekte row from aktProjektDetail, then the detail rows if both the export
    ''' positions and the book data exist. Returns True only when everything that was attempted
    ''' succeeded.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Dim myConnUserData As OleDb.OleDbConnection
        Dim myOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myOleDbCommandBuilder As OleDb.OleDbCommandBuilder
        Dim myOleDbCommand As OleDb.OleDbCommand
        Dim myDataRow As DataRow
        Dim dtTemp As DataTable
        Dim strSQL As String

        Try
            ' strConnectionUserWrite is the connection string for the writable user database.
            myConnUserData = New OleDb.OleDbConnection(strConnectionUserWrite)
            myConnUserData.Open()

        Catch ex As Exception
            MsgBox(ex.Message)
            ' The form closes and the jump to Fehler skips Close and Dispose, because no
            ' connection was opened; the result keeps its default False.
            Me.Close()
            GoTo Fehler
        End Try

        dtTemp = New DataTable
        Datenschreiben = False
        Try
            'Tabelle staprojekte füllen
            strSQL = "SELECT IDProjekt, IDPruefbuch, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProjekte"
            ' This query only gives dtTemp the staProjekte column layout, so a new row can be
            ' created with matching columns.
            strSQL = strSQL & " WHERE IDProjekt=''"

            myOleDbCommand = New OleDb.OleDbCommand(strSQL, myConnUserData)
            Try
                myOleDbDataAdapter = New OleDb.OleDbDataAdapter(myOleDbCommand)
                myOleDbDataAdapter.Fill(dtTemp)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                myOleDbDataAdapter.Dispose()
                myOleDbCommand.Dispose()
            End Try

            myDataRow = dtTemp.NewRow
            myDataRow.Item("IDProjekt") = aktProjektDetail.IDProjekt
            myDataRow.Item("IDPruefbuch") = aktProjektDetail.IDPruefbuch
            ' Projektkennung is cut to 255 characters; a 300-character title keeps its first 255.
            If aktProjektDetail.Projektkennung.Length > 255 Then
                myDataRow.Item("Projektkennung") = aktProjektDetail.Projektkennung.Substring(0, 255)
            Else
                myDataRow.Item("Projektkennung") = aktProjektDetail.Projektkennung
            End If
            myDataRow.Item("Projektdaten") = aktProjektDetail.Projektdaten
            myDataRow.Item("Beschreibung") = aktProjektDetail.Beschreibung
            myDataRow.Item("ONLVDaten") = aktProjektDetail.ONLVDatenBase64
            myDataRow.Item("ONLVNamespaceUri") = aktProjektDetail.ONLVNamespaceUri
            myDataRow.Item("ONLVSchema") = aktProjektDetail.ONLVSchemaBase64
            myDataRow.Item("Erstelldatum") = aktProjektDetail.Erstelldatum
            myDataRow.Item("Aenderung") = aktProjektDetail.Aenderung
            myDataRow.Item("AenderungVon") = aktProjektDetail.AenderungVon
            dtTemp.Rows.Add(myDataRow)

            strSQL = "SELECT IDProjekt, IDPruefbuch, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProjekte"

            ' The adapter over the whole table exists only so the command builder can derive
            ' INSERT and UPDATE statements; Update then sends the one added row as an INSERT.
            myOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnUserData)
            myOleDbCommandBuilder = New OleDb.OleDbCommandBuilder(myOleDbDataAdapter)
            myOleDbDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
            myOleDbDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
            myOleDbDataAdapter.Update(dtTemp)

            myOleDbCommandBuilder.Dispose()
            myOleDbDataAdapter.Dispose()
            dtTemp.Dispose()
            ' True is set for the project row; the detail write below can still replace it with
            ' its own result.
            Datenschreiben = True

            ' Detail rows are written only when both the export positions and the inspection-book
            ' data exist. They use the still-open connection, which is closed only at Ende. A
            ' failed write returns False.
            If IsNothing(aktProjektDetail.dtDatenExport) = False Then
                If IsNothing(aktProjektDetail.dtDatenPruefbuch) = False Then
                    Datenschreiben = DatenschreibenProjektDaten(myConnUserData)
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'Aufräumen
Ende:
        ' Reached by falling through from the Try block, whether it succeeded or was caught.
        myConnUserData.Close()
        myConnUserData.Dispose()

        ' True only when the Try above ran through; after an exception shown by the Catch, or a
        ' failed Open that skips to Fehler, the result stays False.
Fehler:
    End Function

    ''' <summary>
    ''' Writes the detail rows on the connection opened by Datenschreiben. MakePruefbuchDaten first
    ''' reduces the book data to rows whose position key occurs in the file. Each remaining book
    ''' row, in LG, ULG, Pos, FPos order, is matched to export rows. Each match produces one
    ''' staProjekteDaten row: position fields from the export row, inspection fields from the book
    ''' row.
    ''' </summary>
    Private Function DatenschreibenProjektDaten(ByRef myConnUserData As OleDb.OleDbConnection) As Boolean
        Dim myOleDbDataAdapter As OleDb.OleDbDataAdapter
        Dim myOleDbCommandBuilder As OleDb.OleDbCommandBuilder
        Dim myOleDbCommand As OleDb.OleDbCommand
        Dim myDataRow As DataRow
        Dim dtTempProjektDatenPruefbuch As DataTable
        Dim strSQL As String
        Dim myDataColumn As DataColumn
        Dim myDataRowWrite As DataRow
        Dim myDataRowsProjektDaten() As DataRow
        Dim myDataRowsExport() As DataRow
        Dim strLG As String
        Dim strULG As String
        Dim strPos As String
        Dim strFPos As String
        Dim strSearch As String

        ' The return value is not used; the result arrives in aktProjektDetail.dtDatenProjekt.
        MakePruefbuchDaten()

        If IsNothing(aktProjektDetail.dtDatenProjekt) = True Then
            ' Leaving here returns the default False, which Datenschreiben passes on.
            Exit Function
        End If

        dtTempProjektDatenPruefbuch = New DataTable
        DatenschreibenProjektDaten = False
        ' As in Datenschreiben, the first query only supplies the staProjekteDaten column layout
        ' for new rows.
        Try
            'Tabelle staProjekteDaten füllen
            strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProjekteDaten"
            strSQL = strSQL & " WHERE IDProjektDaten=''"

            myOleDbCommand = New OleDb.OleDbCommand(strSQL, myConnUserData)
            Try
                myOleDbDataAdapter = New OleDb.OleDbDataAdapter(myOleDbCommand)
                myOleDbDataAdapter.Fill(dtTempProjektDatenPruefbuch)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                myOleDbDataAdapter.Dispose()
                myOleDbCommand.Dispose()
            End Try

            'Alle Daten sortiert importieren
            For Each myDataRowPB As DataRow In aktProjektDetail.dtDatenProjekt.Select("", "LG, ULG, Pos, FPos")
                strLG = ""
                strULG = ""
                strPos = ""
                strFPos = ""
                strSearch = ""

                If IsDBNull(myDataRowPB.Item("LG")) = False Then strLG = myDataRowPB.Item("LG").ToString
                If IsDBNull(myDataRowPB.Item("ULG")) = False Then strULG = myDataRowPB.Item("ULG").ToString
                If IsDBNull(myDataRowPB.Item("Pos")) = False Then strPos = myDataRowPB.Item("Pos").ToString
                If IsDBNull(myDataRowPB.Item("FPos")) = False Then strFPos = myDataRowPB.Item("FPos").ToString

                ' LG, ULG and Pos are left-padded to two characters: "5" gives "05", "12" stays
                ' "12", and "123" keeps only "23". FPos is compared unpadded.
                If strLG.Length > 0 Then
                    strLG = "00" & strLG
                    strLG = strLG.Substring(strLG.Length - 2, 2)
                    strSearch = strSearch & "LG='" & strLG & "' AND "
                Else
                    ' An empty key part matches export rows where that column is either empty or
                    ' NULL.
                    strSearch = strSearch & "(LG='' OR LG is NULL) AND "
                End If
                If strULG.Length > 0 Then
                    strULG = "00" & strULG
                    strULG = strULG.Substring(strULG.Length - 2, 2)
                    strSearch = strSearch & "ULG='" & strULG & "' AND "
                Else
                    strSearch = strSearch & "(ULG='' OR ULG is NULL) AND "
                End If
                If strPos.Length > 0 Then
                    strPos = "00" & strPos
                    strPos = strPos.Substring(strPos.Length - 2, 2)
                    strSearch = strSearch & "Pos='" & strPos & "' AND "
                Else
                    strSearch = strSearch & "(Pos='' OR Pos is NULL) AND "
                End If
                If strFPos.Length > 0 Then
                    strSearch = strSearch & "FPos='" & strFPos & "' AND "
                Else
                    strSearch = strSearch & "(FPos='' OR FPos is NULL) AND "
                End If
                ' Each of the four parts always appends text, so this holds; the cut removes the
                ' trailing " AND " of five characters.
                If strSearch.Length > 5 Then
                    strSearch = strSearch.Substring(0, strSearch.Length - 5)
                    myDataRowsExport = aktProjektDetail.dtDatenExport.Select(strSearch, "")

                    For Each myDatenRowExport As DataRow In myDataRowsExport
                        ' If a row with the export row's IDProjekteDaten is already in the table,
                        ' it is updated in place; otherwise a new row with a new GUID is added.
                        myDataRowsProjektDaten = dtTempProjektDatenPruefbuch.Select("IDProjektDaten='" & myDatenRowExport.Item("IDProjekteDaten") & "'", "")
                        If myDataRowsProjektDaten.Length > 0 Then
                            'Vorhanden
                            myDataRowWrite = myDataRowsProjektDaten(0)
                        Else
                            myDataRowWrite = dtTempProjektDatenPruefbuch.NewRow
                            ' The row is added before its fields are set, which a DataTable
                            ' permits; it is sent as an INSERT on Update.
                            dtTempProjektDatenPruefbuch.Rows.Add(myDataRowWrite)
                            myDataRowWrite.Item("IDProjektDaten") = System.Guid.NewGuid.ToString
                            myDataRowWrite.Item("IDProjekt") = aktProjektDetail.IDProjekt
                            myDataRowWrite.Item("HG") = myDatenRowExport.Item("HG")
                            myDataRowWrite.Item("HGBezeichnung") = myDatenRowExport.Item("HGUeberschrift")
                            myDataRowWrite.Item("OG") = myDatenRowExport.Item("OG")
                            myDataRowWrite.Item("OGBezeichnung") = myDatenRowExport.Item("OGUeberschrift")
                            myDataRowWrite.Item("LG") = myDatenRowExport.Item("LG")
                            myDataRowWrite.Item("ULG") = myDatenRowExport.Item("ULG")
                            myDataRowWrite.Item("Pos") = myDatenRowExport.Item("Pos")
                            myDataRowWrite.Item("FPos") = myDatenRowExport.Item("FPos")
                            myDataRowWrite.Item("LGULFPos") = myDatenRowExport.Item("LGULFPos")
                            myDataRowWrite.Item("Bezeichnung") = myDatenRowExport.Item("Bezeichnung")
                            myDataRowWrite.Item("Einheit") = myDatenRowExport.Item("Einheit")
                            myDataRowWrite.Item("Leistungsteil") = myDatenRowExport.Item("Leistungsteil")
                            myDataRowWrite.Item("LVMenge") = myDatenRowExport.Item("LVMenge")
                        End If

                        'PB-Daten
                        myDataRowWrite.Item("Zeile") = myDataRowPB.Item("Zeile")
                        myDataRowWrite.Item("Pruefgut") = myDataRowPB.Item("Pruefgut")
                        myDataRowWrite.Item("Pruefart") = myDataRowPB.Item("Pruefart")
                        myDataRowWrite.Item("Kurzbeschreibung") = myDataRowPB.Item("Kurzbeschreibung")
                        myDataRowWrite.Item("Beschreibung") = myDataRowPB.Item("Beschreibung")
                        myDataRowWrite.Item("Haeufigkeit") = myDataRowPB.Item("Haeufigkeit")
                        myDataRowWrite.Item("Veranlassung") = myDataRowPB.Item("Veranlassung")
                        myDataRowWrite.Item("Durchführung") = myDataRowPB.Item("Durchführung")
                        myDataRowWrite.Item("Kostentragung") = myDataRowPB.Item("Kostentragung")
                        myDataRowWrite.Item("Grundlagen") = myDataRowPB.Item("Grundlagen")
                        myDataRowWrite.Item("Hilfsmittel") = myDataRowPB.Item("Hilfsmittel")
                        myDataRowWrite.Item("Dokumentation") = myDataRowPB.Item("Dokumentation")
                        myDataRowWrite.Item("Bemerkung") = myDataRowPB.Item("Bemerkung")
                        ' Every written row gets the current time and workstation, whether it was
                        ' new or updated.
                        myDataRowWrite.Item("Aenderung") = Now
                        myDataRowWrite.Item("AenderungVon") = strSYSArbeitsplatz


                    Next ' myDatenRowExport
                End If 'Length > 5
            Next ' myDataRowPB

            strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProjekteDaten"

            myOleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnUserData)
            myOleDbCommandBuilder = New OleDb.OleDbCommandBuilder(myOleDbDataAdapter)
            myOleDbDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
            myOleDbDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
            ' Update sends added rows as INSERTs and changed rows as UPDATEs through the derived
            ' commands.
            myOleDbDataAdapter.Update(dtTempProjektDatenPruefbuch)

            myOleDbCommandBuilder.Dispose()
            myOleDbDataAdapter.Dispose()
            dtTempProjektDatenPruefbuch.Dispose()
            DatenschreibenProjektDaten = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Builds aktProjektDetail.dtDatenProjekt from a copy of the book data, keeping only rows whose
    ''' LG, ULG, Pos and FPos key matches at least one export position. The key is built exactly as
    ''' in DatenschreibenProjektDaten, so every kept row finds export partners there. The book table
    ''' itself is not changed.
    ''' </summary>
    Private Function MakePruefbuchDaten() As Boolean
        Dim myDataRow As DataRow
        Dim myDataRows() As DataRow
        MakePruefbuchDaten = False

        Dim myDataTable As DataTable
        Dim strSearch As String
        Dim strLG As String
        Dim strULG As String
        Dim strPos As String
        Dim strFPos As String
        ' Working on a copy leaves dtDatenPruefbuch unchanged; the caller runs this only when
        ' dtDatenPruefbuch is set.
        myDataTable = aktProjektDetail.dtDatenPruefbuch.Copy

        'Spalte 'gefunden einfügen
        myDataTable.Columns.Add("gefunden", System.Type.GetType("System.Boolean"))
        For Each myDataRow In myDataTable.Rows
            myDataRow.Item("gefunden") = False
        Next
        ' Making every row Unchanged means Delete below only marks rows, so the loop over Rows is
        ' not disturbed until AcceptChanges removes them.
        myDataTable.AcceptChanges()

        For Each myDataRow In myDataTable.Rows
            strLG = ""
            strULG = ""
            strPos = ""
            strFPos = ""
            strSearch = ""

            If IsDBNull(myDataRow.Item("LG")) = False Then strLG = myDataRow.Item("LG").ToString
            If IsDBNull(myDataRow.Item("ULG")) = False Then strULG = myDataRow.Item("ULG").ToString
            If IsDBNull(myDataRow.Item("Pos")) = False Then strPos = myDataRow.Item("Pos").ToString
            If IsDBNull(myDataRow.Item("FPos")) = False Then strFPos = myDataRow.Item("FPos").ToString

            ' Same padding as in DatenschreibenProjektDaten: "7" becomes "07" before the lookup in
            ' the export table.
            If strLG.Length > 0 Then
                strLG = "00" & strLG
                strLG = strLG.Substring(strLG.Length - 2, 2)
                strSearch = strSearch & "LG='" & strLG & "' AND "
            Else
                strSearch = strSearch & "(LG='' OR LG is NULL) AND "
            End If
            If strULG.Length > 0 Then
                strULG = "00" & strULG
                strULG = strULG.Substring(strULG.Length - 2, 2)
                strSearch = strSearch & "ULG='" & strULG & "' AND "
            Else
                strSearch = strSearch & "(ULG='' OR ULG is NULL) AND "
            End If
            If strPos.Length > 0 Then
                strPos = "00" & strPos
                strPos = strPos.Substring(strPos.Length - 2, 2)
                strSearch = strSearch & "Pos='" & strPos & "' AND "
            Else
                strSearch = strSearch & "(Pos='' OR Pos is NULL) AND "
            End If
            If strFPos.Length > 0 Then
                strSearch = strSearch & "FPos='" & strFPos & "' AND "
            Else
                strSearch = strSearch & "(FPos='' OR FPos is NULL) AND "
            End If
            If strSearch.Length > 5 Then
                strSearch = strSearch.Substring(0, strSearch.Length - 5)
                myDataRows = aktProjektDetail.dtDatenExport.Select(strSearch, "")
                ' One matching export position is enough to keep the book row.
                If myDataRows.Length > 0 Then
                    myDataRow.Item("gefunden") = True
                End If
            End If
        Next

        myDataTable.AcceptChanges()

        'Iteriren und DatenZeile löschen
        For Each myDataRow In myDataTable.Rows
            If myDataRow.Item("gefunden") = False Then
                myDataRow.Delete()
            End If
        Next
        ' Rows marked Deleted are physically removed here.
        myDataTable.AcceptChanges()

        'Spalte gefunden wieder entfernen
        myDataTable.Columns.Remove("gefunden")
        myDataTable.AcceptChanges()

        ' Replaced on each call, so a second save attempt rebuilds it from the current book data.
        aktProjektDetail.dtDatenProjekt = myDataTable

        MakePruefbuchDaten = True
    End Function
End Class
