''' <summary>
''' Reads the LG/ULG/position structure of an ONLV document into six string-only tables of an empty
''' data set. Each row gets a new GUID in its first column and the GUID of its parent row in its
''' second. ONLV4Import creates the tables and starts from whichever level the document has: an
''' hg-liste; else an og-liste under one placeholder HG row; else an lg-liste under placeholder HG
''' and OG rows marked nv. Control then descends through MakeHG, MakeOGListe, MakeLGListe,
''' MakeULGListe and MakeULGPos, with LesePosEigenschaften filling the position fields. Only OG
''' whose lb names FSV-VI version 6 are taken, and skipping any of them sets the ByRef flag the
''' caller gets back.
''' </summary>
Module modONLV4Import

    ''' <summary>
    ''' LG/ULG/POS-Struktur einer ONLV-Datei (ÖNORM A 2063) in die Tabellen einlesen, die ONLV4MakeListe liest
    ''' </summary>
    ''' <param name="dsONLV4">Leeres DataSet, erhält staProjekteHG, staProjekteOG, staProjekteLG, staProjekteULG, staProjekteULGPos und staProjekteULGPosFolgePos</param>
    ''' <param name="myDocument">Validiertes Ausschreibungsdokument mit namespace</param>
    ''' <param name="strIDProjekte">Kennung der HG-Zeilen (IDProjekte); derselbe Wert geht an ONLV4MakeListe</param>
    ''' <param name="bolEntfernteDatensaetze">Wird True, wenn OG ohne LB FSV-VI Version 6 ausgelassen wurden</param>
    Public Sub ONLV4Import(ByRef dsONLV4 As DataSet, ByRef myDocument As Xml.XmlDocument, ByVal strIDProjekte As String, ByRef bolEntfernteDatensaetze As Boolean)

        ' All child lookups below compare against the root element's namespace, so an element with
        ' a matching local name but another namespace is ignored.
        Dim strNamespaceUri As String = myDocument.DocumentElement.NamespaceURI
        Dim myListe As Xml.XmlNodeList
        Dim strIDProjekteHG As String
        Dim strIDProjekteOG As String

        ' Tables.Add fails on a name that already exists, so dsONLV4 must arrive without these
        ' tables. The column order here is the order of the values that each Rows.Add call passes
        ' later.
        TabelleAnlegen(dsONLV4, "staProjekteHG", "IDProjekteHG", "IDProjekte", "HGNr", "HGUeberschrift")
        TabelleAnlegen(dsONLV4, "staProjekteOG", "IDProjekteOG", "IDProjekteHG", "OGNr", "OGUeberschrift")
        TabelleAnlegen(dsONLV4, "staProjekteLG", "IDProjekteLG", "IDProjekteOG", "LGNr", "LGUeberschrift")
        TabelleAnlegen(dsONLV4, "staProjekteULG", "IDProjekteULG", "IDProjekteLG", "ULGNr", "ULGUeberschrift")
        TabelleAnlegen(dsONLV4, "staProjekteULGPos", "IDProjekteULGPos", "IDProjekteULG", "GrundtextNr", "Stichwort", "Einheit", "Leistungsteil", "LVMenge")
        TabelleAnlegen(dsONLV4, "staProjekteULGPosFolgePos", "IDProjekteULGPosFolgePos", "IDProjekteULGPos", "FolgepositionNr", "Stichwort", "Einheit", "Leistungsteil", "LVMenge")

        'gliederung-hg
        myListe = myDocument.GetElementsByTagName("hg-liste", strNamespaceUri)
        If myListe.Count > 0 Then
            For Each myHG As Xml.XmlNode In myListe.Item(0).ChildNodes
                If IstElement(myHG, "hg", strNamespaceUri) Then
                    MakeHG(dsONLV4, myHG, strNamespaceUri, strIDProjekte, bolEntfernteDatensaetze)
                End If
            Next
            ' Once an hg-liste is present, the og-liste and lg-liste branches are never tried,
            ' even if that list holds no hg element and the tables stay empty.
            Exit Sub
        End If

        'Ohne HG
        strIDProjekteHG = System.Guid.NewGuid.ToString
        ' The placeholder HG row gives the OG rows a parent ID when the document has no HG level;
        ' its number and heading are nv.
        dsONLV4.Tables("staProjekteHG").Rows.Add(strIDProjekteHG, strIDProjekte, "nv", "nv")

        'gliederung-og
        myListe = myDocument.GetElementsByTagName("og-liste", strNamespaceUri)
        ' Reached only without an hg-liste; the first og-liste anywhere in the document is read,
        ' and its OG rows hang under the placeholder HG.
        If myListe.Count > 0 Then
            MakeOGListe(dsONLV4, myListe.Item(0), strNamespaceUri, strIDProjekteHG, bolEntfernteDatensaetze)
            Exit Sub
        End If

        'gliederung-lg, ohne OG
        strIDProjekteOG = System.Guid.NewGuid.ToString
        ' A second placeholder, an OG row marked nv, gives the LG rows a parent when the document
        ' has neither HG nor OG lists.
        dsONLV4.Tables("staProjekteOG").Rows.Add(strIDProjekteOG, strIDProjekteHG, "nv", "nv")

        myListe = myDocument.GetElementsByTagName("lg-liste", strNamespaceUri)
        ' Without an lg-liste as well, the tables hold just the two placeholder rows.
        If myListe.Count > 0 Then
            MakeLGListe(dsONLV4, myListe.Item(0), strNamespaceUri, strIDProjekteOG)
        End If

    End Sub

    Private Sub MakeHG(ByRef dsONLV4 As DataSet, ByVal myHG As Xml.XmlNode, ByVal strNamespaceUri As String, ByVal strIDProjekte As String, ByRef bolEntfernteDatensaetze As Boolean)

        ' The ID is made first because MakeOGListe writes the OG rows, which point to it, before
        ' the HG row itself is added.
        Dim strIDProjekteHG As String = System.Guid.NewGuid.ToString
        Dim myOGListe As Xml.XmlNode = GetKind(myHG, "og-liste", strNamespaceUri)
        Dim intOG As Integer = 0
        Dim bolOGEntfernt As Boolean = False

        ' With no og-liste, intOG stays 0 and bolOGEntfernt stays False, so the HG row is still
        ' added, with no OG below it.
        If Not IsNothing(myOGListe) Then
            intOG = MakeOGListe(dsONLV4, myOGListe, strNamespaceUri, strIDProjekteHG, bolOGEntfernt)
        End If

        ' Eine HG, deren OG alle ausgelassen wurden, wird nicht übernommen.
        If bolOGEntfernt = True Then
            ' Example: of 3 OG, 1 without FSV-VI version 6 gives intOG 2 and the flag set, and the
            ' HG is kept. If all 3 lack it, intOG is 0 and no HG row is written, although the flag
            ' is still raised.
            bolEntfernteDatensaetze = True
            If intOG = 0 Then Exit Sub
        End If

        ' GetNr reads the nr attribute and yields an empty string when it is missing; a missing
        ' ueberschrift also gives an empty heading.
        dsONLV4.Tables("staProjekteHG").Rows.Add(strIDProjekteHG, strIDProjekte, GetNr(myHG, "nr"), GetText(GetKind(myHG, "ueberschrift", strNamespaceUri)))

    End Sub

    ''' <summary>
    ''' Übernimmt nur OG mit LB FSV-VI Version 6 und liefert deren Anzahl.
    ''' </summary>
    Private Function MakeOGListe(ByRef dsONLV4 As DataSet, ByVal myOGListe As Xml.XmlNode, ByVal strNamespaceUri As String, ByVal strIDProjekteHG As String, ByRef bolEntfernteDatensaetze As Boolean) As Integer

        Dim strIDProjekteOG As String
        Dim myLGListe As Xml.XmlNode
        Dim intOG As Integer = 0

        For Each myOG As Xml.XmlNode In myOGListe.ChildNodes
            If IstElement(myOG, "og", strNamespaceUri) Then

                If IstLBFSVVI6(myOG, strNamespaceUri) = True Then
                    strIDProjekteOG = System.Guid.NewGuid.ToString
                    dsONLV4.Tables("staProjekteOG").Rows.Add(strIDProjekteOG, strIDProjekteHG, GetNr(myOG, "nr"), GetText(GetKind(myOG, "ueberschrift", strNamespaceUri)))

                    ' The lg-liste is looked for directly under the OG first, then under a
                    ' gliederung-lg child. The nested GetKind call returns Nothing when
                    ' gliederung-lg is absent, because GetKind checks its node first.
                    myLGListe = GetKind(myOG, "lg-liste", strNamespaceUri)
                    If IsNothing(myLGListe) Then
                        myLGListe = GetKind(GetKind(myOG, "gliederung-lg", strNamespaceUri), "lg-liste", strNamespaceUri)
                    End If
                    If Not IsNothing(myLGListe) Then
                        MakeLGListe(dsONLV4, myLGListe, strNamespaceUri, strIDProjekteOG)
                    End If

                    ' Counts only the OG that were written; a skipped OG raises the flag instead.
                    intOG += 1
                Else
                    bolEntfernteDatensaetze = True
                End If

            End If
        Next

        Return intOG

    End Function

    ''' <summary>
    ''' Any one lb child with the right values qualifies the OG. Example: lbkennung fsv-vi with
    ''' versionsnummer 6 passes after upper-casing, while versionsnummer 6.0 fails.
    ''' </summary>
    Private Function IstLBFSVVI6(ByVal myOG As Xml.XmlNode, ByVal strNamespaceUri As String) As Boolean

        For Each myLB As Xml.XmlNode In myOG.ChildNodes
            If IstElement(myLB, "lb", strNamespaceUri) Then
                Dim strLBKennung As String = GetText(GetKind(myLB, "lbkennung", strNamespaceUri))
                Dim strVersionsnummer As String = GetText(GetKind(myLB, "versionsnummer", strNamespaceUri))
                If strLBKennung.ToUpper = "FSV-VI" And Trim(strVersionsnummer) = "6" Then
                    Return True
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Writes one LG row per lg child; an LG without ulg-liste gets no ULG rows.
    ''' </summary>
    Private Sub MakeLGListe(ByRef dsONLV4 As DataSet, ByVal myLGListe As Xml.XmlNode, ByVal strNamespaceUri As String, ByVal strIDProjekteOG As String)

        Dim strIDProjekteLG As String
        Dim myULGListe As Xml.XmlNode

        For Each myLG As Xml.XmlNode In myLGListe.ChildNodes
            If IstElement(myLG, "lg", strNamespaceUri) Then

                strIDProjekteLG = System.Guid.NewGuid.ToString
                dsONLV4.Tables("staProjekteLG").Rows.Add(strIDProjekteLG, strIDProjekteOG, GetNr(myLG, "nr"), GetText(GetKind(myLG, "ueberschrift", strNamespaceUri)))

                myULGListe = GetKind(myLG, "ulg-liste", strNamespaceUri)
                If Not IsNothing(myULGListe) Then
                    MakeULGListe(dsONLV4, myULGListe, strNamespaceUri, strIDProjekteLG)
                End If

            End If
        Next

    End Sub

    Private Sub MakeULGListe(ByRef dsONLV4 As DataSet, ByVal myULGListe As Xml.XmlNode, ByVal strNamespaceUri As String, ByVal strIDProjekteLG As String)

        Dim strIDProjekteULG As String
        Dim myPositionen As Xml.XmlNode

        For Each myULG As Xml.XmlNode In myULGListe.ChildNodes
            If IstElement(myULG, "ulg", strNamespaceUri) Then

                strIDProjekteULG = System.Guid.NewGuid.ToString
                dsONLV4.Tables("staProjekteULG").Rows.Add(strIDProjekteULG, strIDProjekteLG, GetNr(myULG, "nr"), GetText(GetKind(myULG, "ueberschrift", strNamespaceUri)))

                ' Only grundtextnr children of positionen become positions; other children are
                ' passed over.
                myPositionen = GetKind(myULG, "positionen", strNamespaceUri)
                If Not IsNothing(myPositionen) Then
                    For Each myGrundtextNr As Xml.XmlNode In myPositionen.ChildNodes
                        If IstElement(myGrundtextNr, "grundtextnr", strNamespaceUri) Then
                            MakeULGPos(dsONLV4, myGrundtextNr, strNamespaceUri, strIDProjekteULG)
                        End If
                    Next
                End If

            End If
        Next

    End Sub

    Private Sub MakeULGPos(ByRef dsONLV4 As DataSet, ByVal myGrundtextNr As Xml.XmlNode, ByVal strNamespaceUri As String, ByVal strIDProjekteULG As String)

        ' Made before the loop so that the Folgeposition rows written inside it can point to this
        ' position. The position row itself is added after the loop, once its fields are known.
        Dim strIDProjekteULGPos As String = System.Guid.NewGuid.ToString
        Dim strStichwort As String = ""
        Dim strEinheit As String = ""
        Dim strLeistungsteil As String = ""
        Dim strLVMenge As String = ""
        Dim strFPosNr As String

        For Each myKind As Xml.XmlNode In myGrundtextNr.ChildNodes
            ' ungeteilteposition and grundtext fill the same four strings, so a field found later
            ' in document order overwrites the earlier value.
            If IstElement(myKind, "ungeteilteposition", strNamespaceUri) Or IstElement(myKind, "grundtext", strNamespaceUri) Then
                LesePosEigenschaften(myKind, strNamespaceUri, strStichwort, strEinheit, strLeistungsteil, strLVMenge)

            ElseIf IstElement(myKind, "folgeposition", strNamespaceUri) Then
                ' Fresh strings for each folgeposition, so it never inherits values from the one
                ' before it or from the position.
                Dim strFStichwort As String = ""
                Dim strFEinheit As String = ""
                Dim strFLeistungsteil As String = ""
                Dim strFLVMenge As String = ""
                LesePosEigenschaften(myKind, strNamespaceUri, strFStichwort, strFEinheit, strFLeistungsteil, strFLVMenge)

                ' Example: ftnr="A" gives A; with no ftnr attribute, GetNr returns an empty string
                ' and nr="01" gives 01.
                strFPosNr = GetNr(myKind, "ftnr")
                If strFPosNr = "" Then strFPosNr = GetNr(myKind, "nr")

                dsONLV4.Tables("staProjekteULGPosFolgePos").Rows.Add(System.Guid.NewGuid.ToString, strIDProjekteULGPos, strFPosNr, strFStichwort, strFEinheit, strFLeistungsteil, strFLVMenge)
            End If
        Next

        ' The position number comes from the nr attribute of grundtextnr; fields that were never
        ' found stay empty strings.
        dsONLV4.Tables("staProjekteULGPos").Rows.Add(strIDProjekteULGPos, strIDProjekteULG, GetNr(myGrundtextNr, "nr"), strStichwort, strEinheit, strLeistungsteil, strLVMenge)

    End Sub

    ''' <summary>
    ''' Liest stichwort, einheit, leistungsteil und lvmenge aus dem Knoten selbst und aus seinen pos-eigenschaften.
    ''' </summary>
    Private Sub LesePosEigenschaften(ByVal myNode As Xml.XmlNode, ByVal strNamespaceUri As String, ByRef strStichwort As String, ByRef strEinheit As String, ByRef strLeistungsteil As String, ByRef strLVMenge As String)

        ' Recursing into pos-eigenschaften reads fields whether they sit directly on the node or
        ' in that block. The last occurrence wins, and absent fields keep the caller's values.
        For Each myKind As Xml.XmlNode In myNode.ChildNodes
            If IstElement(myKind, "pos-eigenschaften", strNamespaceUri) Then
                LesePosEigenschaften(myKind, strNamespaceUri, strStichwort, strEinheit, strLeistungsteil, strLVMenge)
            ElseIf IstElement(myKind, "stichwort", strNamespaceUri) Then
                strStichwort = GetText(myKind)
            ElseIf IstElement(myKind, "einheit", strNamespaceUri) Then
                strEinheit = GetText(myKind)
            ElseIf IstElement(myKind, "leistungsteil", strNamespaceUri) Then
                strLeistungsteil = GetText(myKind)
            ElseIf IstElement(myKind, "lvmenge", strNamespaceUri) Then
                strLVMenge = GetText(myKind)
            End If
        Next

    End Sub

    Private Sub TabelleAnlegen(ByRef dsONLV4 As DataSet, ByVal strTabelle As String, ByVal ParamArray strSpalten() As String)

        ' Tables.Add with a name both creates the table and adds it to the data set, and it fails
        ' if that name is already taken.
        Dim dtTabelle As DataTable = dsONLV4.Tables.Add(strTabelle)
        For Each strSpalte As String In strSpalten
            ' Every column is String, so LVMenge and the numbers are kept as text, exactly as
            ' read.
            dtTabelle.Columns.Add(strSpalte, System.Type.GetType("System.String"))
        Next

    End Sub

    ' Verglichen wird über localname und namespace, so spielt das Präfix keine Rolle.
    Private Function IstElement(ByVal myNode As Xml.XmlNode, ByVal strName As String, ByVal strNamespaceUri As String) As Boolean
        ' The NodeType check keeps text and comment children out, and the namespace must equal the
        ' document root's.
        Return myNode.NodeType = Xml.XmlNodeType.Element AndAlso myNode.LocalName = strName AndAlso myNode.NamespaceURI = strNamespaceUri
    End Function

    Private Function GetKind(ByVal myNode As Xml.XmlNode, ByVal strName As String, ByVal strNamespaceUri As String) As Xml.XmlNode
        ' Accepting Nothing lets GetKind calls be chained, with Nothing falling through to
        ' GetText, which returns an empty string.
        If IsNothing(myNode) Then Return Nothing
        For Each myKind As Xml.XmlNode In myNode.ChildNodes
            If IstElement(myKind, strName, strNamespaceUri) Then Return myKind
        Next
        Return Nothing
    End Function

    Private Function GetText(ByVal myNode As Xml.XmlNode) As String
        If IsNothing(myNode) Then Return ""
        ' InnerText includes the text of all descendants, trimmed at both ends.
        Return myNode.InnerText.Trim
    End Function

    Private Function GetNr(ByVal myNode As Xml.XmlNode, ByVal strAttribut As String) As String
        ' The cast needs an element; every caller passes a node that IstElement has accepted.
        ' GetAttribute returns an empty string for a missing attribute.
        Return CType(myNode, Xml.XmlElement).GetAttribute(strAttribut)
    End Function

End Module
