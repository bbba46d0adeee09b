''' <summary>
''' Loads a stored project and its position rows from the database, and pulls display text out of a
''' tender XML document. GetProjekt opens one read connection with strConnectionUserRead and runs
''' two parameterized queries over it. It fills a ProjektDetail and reports failures through
''' strMeldung instead of throwing. The three XML readers detect the root's prefix and namespace in
''' the same way, take the first kenndaten or metadaten element and compare lowercased child names
''' with prefix plus local name. Each builds newline-separated text in a ByRef string.
''' GetProjektLGULGPOS runs ONLV4Import and then ONLV4MakeListe, and links the two calls with one
''' freshly generated id.
''' </summary>
Module modProjektDaten

    ''' <summary>
    ''' Value type that carries one project header row, the position table and an error message.
    ''' Because it is a Structure, callers get a copy, and changing that copy does not affect the
    ''' original.
    ''' </summary>
    Public Structure ProjektDetail
        Dim IDProjekt As String
        Dim IDPruefbuch As String
        Dim Projektkennung As String
        Dim Projektdaten As String
        Dim Beschreibung As String
        ''' <summary>
        ''' ONLV data and schema are each kept twice: the Base64 field holds the column exactly as
        ''' stored, and the Text field holds the result of modXMLBase64LoadSave.LoadBase64ToText on
        ''' it.
        ''' </summary>
        Dim ONLVDatenBase64 As String
        Dim ONLVDatenText As String
        Dim ONLVNamespaceUri As String
        Dim ONLVSchemaBase64 As String
        Dim ONLVSchemaText As String
        Dim Erstelldatum As Date
        Dim Aenderung As Date
        Dim AenderungVon As String
        ''' <summary>
        ''' GetProjekt leaves dtDatenExport and dtDatenPruefbuch as Nothing; of the three tables, it
        ''' fills only dtDatenProjekt.
        ''' </summary>
        Dim dtDatenExport As DataTable
        Dim dtDatenPruefbuch As DataTable
        Dim dtDatenProjekt As DataTable
        ''' <summary>
        ''' Holds the message of the first exception GetProjekt hits, and stays empty otherwise,
        ''' including when no project row matches.
        ''' </summary>
        Dim strMeldung As String
    End Structure


    ''' <summary>
    ''' Projektinformationen laden
    ''' </summary>
    ''' <returns>Projektinformationen</returns>
    Public Function GetProjekt(strIDProjekt As String) As ProjektDetail

        ' Every string field starts as "", so callers can read any of them without null checks,
        ' even when loading stops early. Assigning Nothing to the Date fields gives Date's default
        ' value, 01/01/0001.
        Dim Projekt As New ProjektDetail

        Projekt.IDProjekt = ""
        Projekt.IDPruefbuch = ""
        Projekt.Projektkennung = ""
        Projekt.Projektdaten = ""
        Projekt.Beschreibung = ""
        Projekt.ONLVDatenBase64 = ""
        Projekt.ONLVDatenText = ""
        Projekt.ONLVNamespaceUri = ""
        Projekt.ONLVSchemaBase64 = ""
        Projekt.ONLVSchemaText = ""
        Projekt.Erstelldatum = Nothing
        Projekt.Aenderung = Nothing
        Projekt.AenderungVon = ""
        Projekt.dtDatenExport = Nothing
        Projekt.dtDatenPruefbuch = Nothing
        Projekt.dtDatenProjekt = Nothing
        Projekt.strMeldung = ""

        Dim data As DataTable
        Dim connection As System.Data.OleDb.OleDbConnection
        Dim command As System.Data.OleDb.OleDbCommand
        Dim adapter As System.Data.OleDb.OleDbDataAdapter
        Dim row As DataRow

        ' If the connection cannot be opened, the blank record comes back with only strMeldung
        ' set, and there is no connection to close.
        Try
            connection = New System.Data.OleDb.OleDbConnection(strConnectionUserRead)
            connection.Open()
        Catch excpt As Exception
            Projekt.strMeldung = excpt.Message
            Return Projekt
        End Try

        Dim strsql = ""

        data = New System.Data.DataTable()

        strsql = "SELECT IDProjekt, IDPruefbuch, Projektkennung, Projektdaten, Beschreibung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum, Aenderung, AenderungVon"
        strsql = strsql & " FROM staProjekte"
        strsql = strsql & " WHERE IDProjekt=?"
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label and the
        ' order of AddWithValue calls must match the order of the placeholders.
        command = New System.Data.OleDb.OleDbCommand(strsql, connection)
        ' A Nothing id is sent as an empty string.
        command.Parameters.AddWithValue("@IDProjekt", If(strIDProjekt, ""))
        Try
            adapter = New System.Data.OleDb.OleDbDataAdapter(command)
            adapter.Fill(data)
        Catch excpt As Exception
            Projekt.strMeldung = excpt.Message
            connection.Close()
            connection.Dispose()
            Return Projekt
        Finally
            adapter.Dispose()
            command.Dispose()
        End Try

        ' Header fields are copied only when exactly one row matches. With zero rows or duplicate
        ' ids, the record stays blank and strMeldung stays empty, so an empty IDProjekt is the
        ' only sign that nothing was found.
        If data.Rows.Count = 1 Then
            row = data.Rows(0)
            Projekt.IDProjekt = CStr(row("IDProjekt"))
            ' Each nullable column is copied only when it is not DBNull, so a NULL in the database
            ' keeps the "" or default Date value set above.
            If Not IsDBNull(row("IDPruefbuch")) Then Projekt.IDPruefbuch = CStr(row("IDPruefbuch"))
            If Not IsDBNull(row("Projektkennung")) Then Projekt.Projektkennung = CStr(row("Projektkennung"))
            If Not IsDBNull(row("Projektdaten")) Then Projekt.Projektdaten = CStr(row("Projektdaten"))
            If Not IsDBNull(row("Beschreibung")) Then Projekt.Beschreibung = CStr(row("Beschreibung"))
            ' The decoded text is derived from the same stored string, so the two ONLV fields
            ' always describe the same content.
            If Not IsDBNull(row("ONLVDaten")) Then
                Dim strTmp As String = CStr(row("ONLVDaten"))
                Projekt.ONLVDatenBase64 = strTmp
                Projekt.ONLVDatenText = modXMLBase64LoadSave.LoadBase64ToText(strTmp)
            End If
            If Not IsDBNull(row("ONLVNamespaceUri")) Then Projekt.ONLVNamespaceUri = CStr(row("ONLVNamespaceUri"))
            If Not IsDBNull(row("ONLVSchema")) Then
                Dim strTmp As String = CStr(row("ONLVSchema"))
                Projekt.ONLVSchemaBase64 = strTmp
                Projekt.ONLVSchemaText = modXMLBase64LoadSave.LoadBase64ToText(strTmp)
            End If
            If Not IsDBNull(row("Erstelldatum")) Then Projekt.Erstelldatum = CDate(row("Erstelldatum"))
            If Not IsDBNull(row("Aenderung")) Then Projekt.Aenderung = CDate(row("Aenderung"))
            If Not IsDBNull(row("AenderungVon")) Then Projekt.AenderungVon = CStr(row("AenderungVon"))
            Projekt.strMeldung = ""
        End If

        ' Projektdaten
        Dim dtDaten As New DataTable()
        ' The position query runs even when no header row was found, so a missing project still
        ' gets an empty position table. The ORDER BY sorts rows by LG, ULG, Pos and then Zeile and
        ' LGULFPos, which keeps each position's lines together.
        strsql = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strsql = strsql & " FROM staProjekteDaten"
        strsql = strsql & " WHERE IDProjekt=?"
        strsql = strsql & " ORDER BY LG, ULG, Pos, Zeile, LGULFPos"
        ' command is reused for the second query; the first command object was disposed in the
        ' Finally above.
        command = New System.Data.OleDb.OleDbCommand(strsql, connection)
        command.Parameters.AddWithValue("@IDProjekt", If(strIDProjekt, ""))
        Try
            adapter = New System.Data.OleDb.OleDbDataAdapter(command)
            adapter.Fill(dtDaten)
        Catch excpt As Exception
            Projekt.strMeldung = excpt.Message
            connection.Close()
            connection.Dispose()
            Return Projekt
        Finally
            adapter.Dispose()
            command.Dispose()
        End Try
        Projekt.dtDatenProjekt = dtDaten

        connection.Close()
        connection.Dispose()

        Return Projekt

    End Function


    ''' <summary>
    ''' LG/ULG/POS-Strukturen auslesen
    ''' </summary>
    ''' <param name="myDocument">Ausschreibungsdokument ohne namespace aber mit LG/ULG Struktur</param>
    ''' <param name="dtErgebnis">Datentabelle mit Struktur zur zuweisung einer Positionsnummer zu einem LG/ULG. Die Datentabelle 'dtLGULGPStruktur' ist vor dem Aufruf zu definieren.</param>
    ''' <param name="bolEntfernteDatensaetze">Info darüber, ob Datensätze mit Pos=0 entfernt wurden</param>
    Public Function GetProjektLGULGPOS(ByRef myDocument As Xml.XmlDocument, ByRef dtErgebnis As DataTable,
                                       ByRef bolEntfernteDatensaetze As Boolean) As Boolean


        ' A new GUID serves as the project id for this call only. The same value goes to
        ' ONLV4Import and ONLV4MakeListe, which links the data imported into myDataSet to the list
        ' built from it. bolEntfernteDatensaetze is passed straight through to the import.
        Dim strIDProjekte As String = System.Guid.NewGuid.ToString()

        Dim myDataSet As DataSet = New DataSet
        ONLV4Import(myDataSet, myDocument, strIDProjekte, bolEntfernteDatensaetze)
        ONLV4MakeListe(myDataSet, dtErgebnis, strIDProjekte)

    End Function


    ''' <summary>
    ''' Projektdokumentdaten auslesen
    ''' </summary>
    Public Function GetProjektDokumentdaten(ByRef myDocument As Xml.XmlDocument, ByRef strProjektDokumentdaten As String) As Boolean

        Dim objTopNode As Xml.XmlNode
        Dim strXMLFirstChildName As String
        Dim strXMLSecondChildName As String

        Dim strNamespaceUri As String = ""
        Dim strNodeNameInNamespace As String = ""

        ' The output is cleared first, so a document without a usable metadaten element produces
        ' an empty string.
        strProjektDokumentdaten = ""

        ' The first child is expected to be the XML declaration, whose Name is "xml". If a
        ' document has no declaration, its first child is the root element, the check fails and no
        ' text is produced.
        objTopNode = myDocument.FirstChild
        strXMLFirstChildName = objTopNode.Name

        ' The node after the declaration is treated as the root. Its prefix sets how child names
        ' are matched: a root named "ON:onlv" gives "on:", and a root without a prefix gives "".
        If strXMLFirstChildName.ToLower = "xml" And Not IsNothing(objTopNode.NextSibling) Then
            Dim objSecondLevel As Xml.XmlNode = objTopNode.NextSibling
            If Not IsNothing(objSecondLevel) Then
                strXMLSecondChildName = objSecondLevel.Name
                If Not strXMLSecondChildName = "" Then
                    ' Split yields more than one part only when the name contains a colon, meaning
                    ' the root has a prefix.
                    Dim myTmpA() As String = strXMLSecondChildName.Split(CType(":", Char))
                    If myTmpA.Length > 1 Then
                        If Not myTmpA(0).ToString = "" Then
                            ' Lowercased like the child names it is compared with.
                            strNodeNameInNamespace = myTmpA(0).ToLower & ":"
                        End If
                    End If
                End If
                ' NamespaceURI is set for a prefixed root and also for a default xmlns namespace.
                ' In the default case the lookup below uses the URI, while child names are
                ' compared without a prefix.
                strNamespaceUri = objSecondLevel.NamespaceURI
            End If

            Dim objXMLNodes As Xml.XmlNodeList

            ' The two-argument overload matches by local name within the namespace. The
            ' one-argument overload matches the full qualified Name, so without a namespace the
            ' element must be named exactly "metadaten".
            If strNamespaceUri <> "" Then
                objXMLNodes = myDocument.GetElementsByTagName("metadaten", strNamespaceUri)
            Else
                objXMLNodes = myDocument.GetElementsByTagName("metadaten")
            End If

            ' Only the first metadaten element in document order is read.
            If objXMLNodes.Count > 0 Then

                Dim strProjektdokumentdatenSystem As String
                Dim strProjektdokumentdatenErstelltAm As String
                Dim strProjektdokumentdatenDateiname As String
                Dim strProjektdokumentdatenProgrammversion As String
                strProjektdokumentdatenErstelltAm = ""
                strProjektdokumentdatenDateiname = ""
                strProjektdokumentdatenSystem = ""
                strProjektdokumentdatenProgrammversion = ""

                ' Only direct children are examined. If an element appears twice, the later value
                ' overwrites the earlier one. Children whose prefix differs from the root's prefix
                ' never match, even if they belong to the same namespace.
                For Each childNode As Xml.XmlNode In objXMLNodes.Item(0).ChildNodes

                    Select Case childNode.Name.ToLower
                        Case strNodeNameInNamespace & "erstelltam"
                            ' InnerXml keeps entity escapes, and HtmlDecode turns them back into
                            ' characters. For example, "Bau &amp; Co" becomes "Bau & Co". Markup
                            ' nested inside the element stays in the text as tags.
                            strProjektdokumentdatenErstelltAm = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "dateiname"
                            strProjektdokumentdatenDateiname = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "programmsystem"
                            strProjektdokumentdatenSystem = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "programmversion"
                            strProjektdokumentdatenProgrammversion = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                    End Select

                Next

                ' Output lines follow a fixed order (Programmsystem, Programmversion, Erstellt am,
                ' Dateiname) whatever the order in the XML. Empty values are skipped, and
                ' vbNewLine goes only between lines. Example: system "X" and file name "a.onlv"
                ' give "Programmsystem: X", a newline and "Dateiname: a.onlv".
                If strProjektdokumentdatenSystem.Length > 0 Then
                    If Not strProjektDokumentdaten = "" Then
                        strProjektDokumentdaten = strProjektDokumentdaten & vbNewLine & "Programmsystem: " & strProjektdokumentdatenSystem
                    Else
                        strProjektDokumentdaten = strProjektDokumentdaten & "Programmsystem: " & strProjektdokumentdatenSystem
                    End If
                End If
                If strProjektdokumentdatenProgrammversion.Length > 0 Then
                    If Not strProjektDokumentdaten = "" Then
                        strProjektDokumentdaten = strProjektDokumentdaten & vbNewLine & "Programmversion: " & strProjektdokumentdatenProgrammversion
                    Else
                        strProjektDokumentdaten = strProjektDokumentdaten & "Programmversion: " & strProjektdokumentdatenProgrammversion
                    End If
                End If
                If strProjektdokumentdatenErstelltAm.Length > 0 Then
                    If Not strProjektDokumentdaten = "" Then
                        strProjektDokumentdaten = strProjektDokumentdaten & vbNewLine & "Erstellt am: " & strProjektdokumentdatenErstelltAm
                    Else
                        strProjektDokumentdaten = strProjektDokumentdaten & "Erstellt am: " & strProjektdokumentdatenErstelltAm
                    End If
                End If
                If strProjektdokumentdatenDateiname.Length > 0 Then
                    If Not strProjektDokumentdaten = "" Then
                        strProjektDokumentdaten = strProjektDokumentdaten & vbNewLine & "Dateiname: " & strProjektdokumentdatenDateiname
                    Else
                        strProjektDokumentdaten = strProjektDokumentdaten & "Dateiname: " & strProjektdokumentdatenDateiname
                    End If
                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' Projektausschreibungsdaten auslesen
    ''' </summary>
    Public Function GetProjektAusschreibungsdaten(ByRef myDocument As Xml.XmlDocument, ByRef strProjektAusschreibungsdaten As String) As Boolean

        Dim objTopNode As Xml.XmlNode
        Dim strXMLFirstChildName As String
        Dim strXMLSecondChildName As String

        Dim strNamespaceUri As String = ""
        Dim strNodeNameInNamespace As String = ""

        ' Cleared first, so a document without kenndaten produces "". Root and prefix detection
        ' below works as in GetProjektDokumentdaten.
        strProjektAusschreibungsdaten = ""

        objTopNode = myDocument.FirstChild
        strXMLFirstChildName = objTopNode.Name

        If strXMLFirstChildName.ToLower = "xml" And Not IsNothing(objTopNode.NextSibling) Then
            Dim objSecondLevel As Xml.XmlNode = objTopNode.NextSibling
            If Not IsNothing(objSecondLevel) Then
                strXMLSecondChildName = objSecondLevel.Name
                If Not strXMLSecondChildName = "" Then
                    Dim myTmpA() As String = strXMLSecondChildName.Split(CType(":", Char))
                    If myTmpA.Length > 1 Then
                        If Not myTmpA(0).ToString = "" Then
                            strNodeNameInNamespace = myTmpA(0).ToLower & ":"
                        End If
                    End If
                End If
                strNamespaceUri = objSecondLevel.NamespaceURI
            End If

            Dim objXMLNodes As Xml.XmlNodeList

            If strNamespaceUri <> "" Then
                ' Looks up kenndaten, the same element GetProjektTitel reads, but this method also
                ' reads the client block.
                objXMLNodes = myDocument.GetElementsByTagName("kenndaten", strNamespaceUri)
            Else
                objXMLNodes = myDocument.GetElementsByTagName("kenndaten")
            End If

            If objXMLNodes.Count > 0 Then

                Dim strLVCode As String = ""
                Dim strVorhaben As String = ""
                Dim strLVBez As String = ""
                Dim strAGName As String = ""
                Dim strAGStrasse As String = ""
                Dim strAGOrt As String = ""
                Dim strAGPLZ As String = ""
                Dim strAGLand As String = ""
                Dim strAGTel As String = ""
                Dim strAGFax As String = ""
                Dim strAGAdressInfo As String

                ' Client data is found only along the fixed path auftraggeber, firma, then either
                ' name or kommunikation. Under kommunikation, adresse supplies strasse, ort, plz
                ' and land, while telefon and fax sit directly under kommunikation. Elements with
                ' these names anywhere else are ignored.
                For Each childNode As Xml.XmlNode In objXMLNodes.Item(0).ChildNodes

                    Select Case childNode.Name.ToLower
                        Case strNodeNameInNamespace & "lvcode"
                            strLVCode = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "vorhaben"
                            strVorhaben = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "lvbezeichnung"
                            strLVBez = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "auftraggeber"

                            For Each smallChildNode As Xml.XmlNode In childNode.ChildNodes

                                Select Case smallChildNode.Name.ToLower
                                    Case strNodeNameInNamespace & "firma"

                                        For Each smaller1ChildNode As Xml.XmlNode In smallChildNode.ChildNodes
                                            Select Case smaller1ChildNode.Name.ToLower
                                                Case strNodeNameInNamespace & "name"
                                                    strAGName = System.Web.HttpUtility.HtmlDecode(smaller1ChildNode.InnerXml.ToString())
                                                Case strNodeNameInNamespace & "kommunikation"
                                                    For Each smaller2ChildNode As Xml.XmlNode In smaller1ChildNode.ChildNodes
                                                        Select Case smaller2ChildNode.Name.ToLower
                                                            Case strNodeNameInNamespace & "adresse"
                                                                For Each smaller3ChildNode As Xml.XmlNode In smaller2ChildNode.ChildNodes
                                                                    Select Case smaller3ChildNode.Name.ToLower
                                                                        Case strNodeNameInNamespace & "strasse"
                                                                            strAGStrasse = System.Web.HttpUtility.HtmlDecode(smaller3ChildNode.InnerXml.ToString())
                                                                        Case strNodeNameInNamespace & "ort"
                                                                            strAGOrt = System.Web.HttpUtility.HtmlDecode(smaller3ChildNode.InnerXml.ToString())
                                                                        Case strNodeNameInNamespace & "plz"
                                                                            strAGPLZ = System.Web.HttpUtility.HtmlDecode(smaller3ChildNode.InnerXml.ToString())
                                                                        Case strNodeNameInNamespace & "land"
                                                                            strAGLand = System.Web.HttpUtility.HtmlDecode(smaller3ChildNode.InnerXml.ToString())
                                                                    End Select
                                                                Next
                                                            Case strNodeNameInNamespace & "telefon"
                                                                strAGTel = System.Web.HttpUtility.HtmlDecode(smaller2ChildNode.InnerXml.ToString())
                                                            Case strNodeNameInNamespace & "fax"
                                                                strAGFax = System.Web.HttpUtility.HtmlDecode(smaller2ChildNode.InnerXml.ToString())
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                    End Select

                Next

                ' Header lines come first in the order LV Code, Vorhaben, LV Bezeichnung. Each
                ' appears only when its value is non-empty.
                If strLVCode.Length > 0 Then
                    If Not strProjektAusschreibungsdaten = "" Then
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & "LV Code: " & strLVCode
                    Else
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & "LV Code: " & strLVCode
                    End If
                End If
                If strVorhaben.Length > 0 Then
                    If Not strProjektAusschreibungsdaten = "" Then
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & "Vorhaben: " & strVorhaben
                    Else
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & "Vorhaben: " & strVorhaben
                    End If
                End If
                If strLVBez.Length > 0 Then
                    If Not strProjektAusschreibungsdaten = "" Then
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & "LV Bezeichnung: " & strLVBez
                    Else
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & "LV Bezeichnung: " & strLVBez
                    End If
                End If

                ' A trailing newline is added only when a header exists. Together with the leading
                ' newline of the address block, this leaves a blank line between the header and
                ' the address.
                If Not strProjektAusschreibungsdaten = "" Then
                    strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine
                End If

                ' The address block is built as name, street, then the postal code and place on
                ' one line, then the country. Example: name "A", street "B 1", PLZ "1234", Ort
                ' "C", Land "D" give the four lines "A", "B 1", "1234 C" and "D".
                strAGAdressInfo = ""
                If strAGName.Length > 0 Then
                    strAGAdressInfo = strAGName
                End If
                If strAGStrasse.Length > 0 Then
                    If Not strAGAdressInfo = "" Then
                        strAGAdressInfo = strAGAdressInfo & vbNewLine & strAGStrasse
                    Else
                        strAGAdressInfo = strAGStrasse
                    End If
                End If
                If strAGPLZ.Length > 0 Then
                    If Not strAGAdressInfo = "" Then
                        strAGAdressInfo = strAGAdressInfo & vbNewLine & strAGPLZ
                    Else
                        strAGAdressInfo = strAGPLZ
                    End If
                    ' The place joins the postal code's line with a space only when a postal code
                    ' exists. Without one, the place gets a line of its own.
                    If strAGOrt.Length > 0 Then
                        strAGAdressInfo = strAGAdressInfo & " " & strAGOrt
                    End If
                Else
                    If strAGOrt.Length > 0 Then
                        If Not strAGAdressInfo = "" Then
                            strAGAdressInfo = strAGAdressInfo & vbNewLine & strAGOrt
                        Else
                            strAGAdressInfo = strAGOrt
                        End If
                    End If
                End If
                If strAGLand.Length > 0 Then
                    If Not strAGAdressInfo = "" Then
                        strAGAdressInfo = strAGAdressInfo & vbNewLine & strAGLand
                    Else
                        strAGAdressInfo = strAGLand
                    End If
                End If
                ' The block is wrapped in newlines. Example: header "LV Code: 1" plus address "A"
                ' plus Tel "5" gives "LV Code: 1", an empty line, "A", an empty line, then "Tel:
                ' 5", because the block's trailing newline and Tel's leading newline add up.
                If Not strAGAdressInfo = "" Then
                    strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & strAGAdressInfo & vbNewLine
                End If
                If strAGTel.Length > 0 Then
                    If Not strProjektAusschreibungsdaten = "" Then
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & "Tel: " & strAGTel
                    Else
                        ' With no header and no address, the phone line becomes the entire text,
                        ' with no leading newline.
                        strProjektAusschreibungsdaten = "Tel: " & strAGTel
                    End If
                End If
                If strAGFax.Length > 0 Then
                    If Not strProjektAusschreibungsdaten = "" Then
                        strProjektAusschreibungsdaten = strProjektAusschreibungsdaten & vbNewLine & "Fax: " & strAGFax
                    Else
                        ' As with the phone, with nothing before it the fax line starts the text;
                        ' if the phone was present, the fax follows it on the next line.
                        strProjektAusschreibungsdaten = "Fax: " & strAGFax
                    End If
                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' Projektkennung auslesen
    ''' </summary>
    Public Function GetProjektTitel(ByRef myDocument As Xml.XmlDocument, ByRef strProjektkennung As String) As Boolean

        Dim objTopNode As Xml.XmlNode
        Dim strXMLFirstChildName As String
        Dim strXMLSecondChildName As String

        Dim strNamespaceUri As String = ""
        Dim strNodeNameInNamespace As String = ""

        ' Cleared first, so a document without kenndaten, or with neither value, produces "".
        strProjektkennung = ""

        objTopNode = myDocument.FirstChild
        strXMLFirstChildName = objTopNode.Name

        If strXMLFirstChildName.ToLower = "xml" And Not IsNothing(objTopNode.NextSibling) Then
            Dim objSecondLevel As Xml.XmlNode = objTopNode.NextSibling
            If Not IsNothing(objSecondLevel) Then
                strXMLSecondChildName = objSecondLevel.Name
                If Not strXMLSecondChildName = "" Then
                    Dim myTmpA() As String = strXMLSecondChildName.Split(CType(":", Char))
                    If myTmpA.Length > 1 Then
                        If Not myTmpA(0).ToString = "" Then
                            strNodeNameInNamespace = myTmpA(0).ToLower & ":"
                        End If
                    End If
                End If
                strNamespaceUri = objSecondLevel.NamespaceURI
            End If

            Dim objXMLNodes As Xml.XmlNodeList

            If strNamespaceUri <> "" Then
                objXMLNodes = myDocument.GetElementsByTagName("kenndaten", strNamespaceUri)
            Else
                objXMLNodes = myDocument.GetElementsByTagName("kenndaten")
            End If

            If objXMLNodes.Count > 0 Then

                Dim strLVCode As String = ""
                Dim strVorhaben As String = ""

                ' Only lvcode and vorhaben are read. The rest of kenndaten, including the client
                ' block, is ignored here.
                For Each childNode As Xml.XmlNode In objXMLNodes.Item(0).ChildNodes

                    Select Case childNode.Name.ToLower
                        Case strNodeNameInNamespace & "lvcode"
                            strLVCode = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                        Case strNodeNameInNamespace & "vorhaben"
                            strVorhaben = System.Web.HttpUtility.HtmlDecode(childNode.InnerXml.ToString())
                    End Select

                Next

                ' The title joins code and project with a single space. Example: lvcode "L-7" and
                ' vorhaben "Neubau" give "L-7 Neubau". If only one of them is present, the title
                ' is that value alone, with no extra space.
                If strLVCode.Length > 0 Then
                    strProjektkennung = strLVCode
                End If

                If strVorhaben.Length > 0 Then
                    If Not strProjektkennung = "" Then
                        strProjektkennung = strProjektkennung & " " & strVorhaben
                    Else
                        strProjektkennung = strVorhaben
                    End If
                End If

            End If

        End If

    End Function


End Module
