''' <summary>
''' Builds C1Report reports from XML templates embedded in the executable and from a caller's
''' DataTable. Each public method adds helper columns, fills them per row with a space-separated
''' number of zero-padded parts, sorts the table's default view, loads a template into the shared
''' c1r field, fills header labels, binds the view as recordset, then sets frmAktPrint.aktC1Report
''' and resets the caller's cursor. The table variant also generates report fields from a field-list
''' table, scaling their widths to a fixed total. Tables are changed in place and must not already
''' contain the helper columns, or adding them throws.
''' </summary>
Module modPrint
    ''' <summary>
    ''' Shared by all three builders; each call replaces it with a new report, which the print form
    ''' keeps through aktC1Report. WithEvents connects c1r_StartSection to whichever instance is
    ''' current.
    ''' </summary>
    Private WithEvents c1r As C1.C1Report.C1Report

#Region "Berichte"

    ''' <summary>
    ''' Builds the grouped report from template renbedor1 on A4. dtAkt needs the columns HG, OG, LG,
    ''' ULG, Pos, FPos, HGBezeichnung, OGBezeichnung, ZWert, LGULFPos and bolZWert; it gains
    ''' Gesamtbezeichnung and Gesamtnummer, and its label and ZWert cells are rewritten.
    ''' </summary>
    Public Sub MakeProjektPruefbuchReport(ByVal strProjektkennung As String, ByVal strPruefbuch As String, ByVal dtAkt As DataTable, ByRef aktForm As System.Windows.Forms.Form, ByRef frmAktPrint As frmPrint)
        'Ab 04.01.2011 zum Zwecke der Barrierefreiheit (Berichte sind im PDF-Format nicht barrierefrei) für Pruefbuch 2.formatiert
        Dim asmTMP As Reflection.Assembly
        Dim xmlDOC As System.Xml.XmlDocument
        Dim strReportStream As System.IO.Stream
        Dim i, intLfd As Integer
        Dim aktRow As DataRow
        Dim dvAkt As System.Data.DataView
        ' The template is read from the running executable's embedded resources. The resource name
        ' must match exactly, including the LormeRex prefix, or no stream is returned and the XML
        ' load fails.
        asmTMP = System.Reflection.Assembly.LoadFrom(System.Windows.Forms.Application.ExecutablePath)
        'Stream für Template bereitstellen und aus Assemblyresourcen laden
        strReportStream = asmTMP.GetManifestResourceStream("LormeRex.renbedor1.xml")
        'Hilfsdatenspalte zur Sortierung
        dtAkt.Columns.Add("Gesamtbezeichnung", Type.GetType("System.String"))
        ' Together with Gesamtbezeichnung above, these string columns start as DBNull until the
        ' loop fills them for every row.
        dtAkt.Columns.Add("Gesamtnummer", Type.GetType("System.String"))
        dtAkt.AcceptChanges()

        'Datastream abarbeiten
        For Each aktRow In dtAkt.Rows
            ' In VB a local declared inside a loop keeps its value between passes, so the explicit
            ' resets below stop a null part from inheriting the previous row's value.
            Dim strLG, strULG, strPos, strFPos, strLfdNr, strGesBez, strGesNr As String
            strLG = ""
            strULG = ""
            strPos = ""
            strFPos = ""
            strLfdNr = ""

            strGesBez = ""
            strGesNr = ""
            ' A DBNull part leaves its string empty, and empty parts are skipped below,
            ' contributing neither digits nor a level name.
            If Not IsDBNull(aktRow.Item("LG")) Then strLG = aktRow.Item("LG").ToString
            If Not IsDBNull(aktRow.Item("ULG")) Then strULG = aktRow.Item("ULG").ToString
            If Not IsDBNull(aktRow.Item("Pos")) Then strPos = aktRow.Item("Pos").ToString
            If Not IsDBNull(aktRow.Item("FPos")) Then strFPos = aktRow.Item("FPos").ToString

            ' Non-empty labels get the level prefix in place, e.g. HG 3 with Allgemein becomes "HG
            ' 3 Allgemein"; null or empty labels stay as they are, since ToString of DBNull is
            ' empty.
            If aktRow.Item("HGBezeichnung").ToString <> "" Then aktRow.Item("HGBezeichnung") = "HG " & aktRow.Item("HG") & " " & aktRow.Item("HGBezeichnung")
            If aktRow.Item("OGBezeichnung").ToString <> "" Then aktRow.Item("OGBezeichnung") = "OG " & aktRow.Item("OG") & " " & aktRow.Item("OGBezeichnung")

            'Aufbau Sortierung LG / ULG / Pos / FPos ()
            If strLG.Length > 0 Then
                ' Pads to two characters by prefixing 00 and keeping the last two: 7 gives 07, 12
                ' stays 12, and a three-character value like 123 keeps only 23.
                strLG = "00" & strLG
                strLG = strLG.Substring(strLG.Length - 2, 2)
                strLfdNr = strLfdNr & strLG & " "
                ' strGesBez names the levels present, joined by " / ", so a row with LG and Pos
                ' but no ULG gets "LG / Pos".
                If strGesBez <> "" Then
                    strGesBez &= " / LG"
                Else
                    strGesBez &= "LG"
                End If
            End If
            If strULG.Length > 0 Then
                strULG = "00" & strULG
                strULG = strULG.Substring(strULG.Length - 2, 2)
                strLfdNr = strLfdNr & strULG & " "
                If strGesBez <> "" Then
                    strGesBez &= " / ULG"
                Else
                    strGesBez &= "ULG"
                End If
            End If
            If strPos.Length > 0 Then
                strPos = "00" & strPos
                strPos = strPos.Substring(strPos.Length - 2, 2)
                strLfdNr = strLfdNr & strPos & " "
                If strGesBez <> "" Then
                    strGesBez &= " / Pos"
                Else
                    strGesBez &= "Pos"
                End If
            End If
            ' FPos is appended unpadded, so it keeps its full text.
            If strFPos.Length > 0 Then strLfdNr = strLfdNr & strFPos & " "
            ' Drops the trailing space: LG 1, ULG 2, Pos 15 and FPos a give "01 02 15 a"; a row
            ' with no parts stays empty.
            If strLfdNr.Length > 1 Then strLfdNr = strLfdNr.Substring(0, strLfdNr.Length - 1)
            aktRow.Item("Gesamtbezeichnung") = strGesBez
            aktRow.Item("Gesamtnummer") = strLfdNr
            ' Any non-empty ZWert is replaced by the fixed text Zusatzprüfung; null or empty
            ' values stay untouched.
            If aktRow.Item("ZWert").ToString <> "" Then aktRow.Item("ZWert") = "Zusatzprüfung"
        Next
        dtAkt.AcceptChanges()
        'Nach Sortierungsspalte sortieren (ermöglicht ein gruppierten Bericht)
        dtAkt.DefaultView.Sort = "HG, OG, LG, ULG, Pos, FPos, LGULFPos, bolZWert"
        dtAkt.AcceptChanges()

        ' The sort above uses the raw part columns, not Gesamtnummer, and throws if any named
        ' column is missing; dvAkt is that same DefaultView, so setting the identical sort string
        ' again keeps the order.
        dvAkt = dtAkt.DefaultView
        dvAkt.Sort = "HG, OG, LG, ULG, Pos, FPos, LGULFPos, bolZWert"

        'XML-Document laden und Stream schliessen
        xmlDOC = New System.Xml.XmlDocument
        xmlDOC.Load(strReportStream)
        strReportStream.Dispose()
        asmTMP = Nothing
        c1r = New C1.C1Report.C1Report
        ' Takes the report definition named staProjekteDaten from the template; the labels and
        ' sections used below must exist in it.
        c1r.Load(xmlDOC, "staProjekteDaten")
        c1r.Layout.PaperSize = Drawing.Printing.PaperKind.A4
        'Felder mit Inhalt füllen
        c1r.Fields("lblProjektkennung").Text = strProjektkennung
        c1r.Fields("lblPrüfbuch").Text = "Prüfbuch " & strPruefbuch
        ' Uses the global strSYSAppKunde and strSYSAppOrt and today's date in the current
        ' culture's short date format.
        c1r.Fields("lblPersonalisierung").Text = "Personalisiert für: " & strSYSAppKunde & ", " & strSYSAppOrt & " am " & Now.ToShortDateString
        'Dynamischen Datasource an Report binden
        c1r.DataSource.ConnectionString = ""
        c1r.DataSource.RecordSource = ""
        c1r.DataSource.Recordset = dvAkt
        'Referenz auf aktuellen Report holen
        frmAktPrint.aktC1Report = c1r
        'Formularcursor zurücksetzen
        aktForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a table report from template renbedor3 whose columns come from dtBerichtFelder
    ''' (intPosition, strKey, strBezeichnung, intBreite, bolAnzeigen). dtAkt needs the same columns
    ''' as the grouped report except the label columns and gains only Gesamtnummer; dtBerichtFelder
    ''' gains a Gesamtnummer row on every call.
    ''' </summary>
    Public Sub MakeProjektPruefbuchReportTablle(ByVal strProjektkennung As String, ByVal strPruefbuch As String, ByVal dtAkt As DataTable, ByRef dtBerichtFelder As DataTable, ByRef aktForm As System.Windows.Forms.Form, ByRef frmAktPrint As frmPrint, Optional ByVal bolA3 As Boolean = False)
        'Ab 26.09.2012 Baunummer aktiv
        Dim asmTMP As Reflection.Assembly
        Dim xmlDOC As System.Xml.XmlDocument
        Dim strReportStream As System.IO.Stream
        Dim i, intLfd As Integer
        Dim aktRow, rowNewBerichtFelder As DataRow
        Dim dvAkt As System.Data.DataView
        asmTMP = System.Reflection.Assembly.LoadFrom(System.Windows.Forms.Application.ExecutablePath)
        'Stream für Template bereitstellen und aus Assemblyresourcen laden
        strReportStream = asmTMP.GetManifestResourceStream("LormeRex.renbedor3.xml")
        'Hilfsdatenspalte zur Sortierung
        dtAkt.Columns.Add("Gesamtnummer", Type.GetType("System.String"))
        dtAkt.AcceptChanges()

        'Datastream abarbeiten
        For Each aktRow In dtAkt.Rows
            ' Unlike the grouped report, HG and OG also enter the number, and no level names or
            ' label prefixes are built; the explicit resets keep null parts from carrying over
            ' from the previous row.
            Dim strHG, strOG, strLG, strULG, strPos, strFPos, strLfdNr, strGesBez, strGesNr As String
            strHG = ""
            strOG = ""
            strLG = ""
            strULG = ""
            strPos = ""
            strFPos = ""
            strLfdNr = ""
            strGesNr = ""
            If Not IsDBNull(aktRow.Item("HG")) Then strHG = aktRow.Item("HG").ToString
            If Not IsDBNull(aktRow.Item("OG")) Then strOG = aktRow.Item("OG").ToString
            If Not IsDBNull(aktRow.Item("LG")) Then strLG = aktRow.Item("LG").ToString
            If Not IsDBNull(aktRow.Item("ULG")) Then strULG = aktRow.Item("ULG").ToString
            If Not IsDBNull(aktRow.Item("Pos")) Then strPos = aktRow.Item("Pos").ToString
            If Not IsDBNull(aktRow.Item("FPos")) Then strFPos = aktRow.Item("FPos").ToString

            'Aufbau Sortierung HG / OG / LG / ULG / Pos / FPos ()
            If strHG.Length > 0 Then
                ' Same two-character padding as in the grouped report, so HG 1, OG 2, LG 3, no ULG
                ' and Pos 4 end as "01 02 03 04" once the trailing space is cut.
                strHG = "00" & strHG
                strHG = strHG.Substring(strHG.Length - 2, 2)
                strLfdNr = strLfdNr & strHG & " "
            End If
            If strOG.Length > 0 Then
                strOG = "00" & strOG
                strOG = strOG.Substring(strOG.Length - 2, 2)
                strLfdNr = strLfdNr & strOG & " "
            End If
            If strLG.Length > 0 Then
                strLG = "00" & strLG
                strLG = strLG.Substring(strLG.Length - 2, 2)
                strLfdNr = strLfdNr & strLG & " "
            End If
            If strULG.Length > 0 Then
                strULG = "00" & strULG
                strULG = strULG.Substring(strULG.Length - 2, 2)
                strLfdNr = strLfdNr & strULG & " "
            End If
            If strPos.Length > 0 Then
                strPos = "00" & strPos
                strPos = strPos.Substring(strPos.Length - 2, 2)
                strLfdNr = strLfdNr & strPos & " "
            End If
            If strFPos.Length > 0 Then strLfdNr = strLfdNr & strFPos & " "
            If strLfdNr.Length > 1 Then strLfdNr = strLfdNr.Substring(0, strLfdNr.Length - 1)
            aktRow.Item("Gesamtnummer") = strLfdNr
            If aktRow.Item("ZWert").ToString <> "" Then aktRow.Item("ZWert") = "Zusatzprüfung"
        Next
        dtAkt.AcceptChanges()
        'Nach Sortierungsspalte sortieren (ermöglicht ein gruppierten Bericht)
        dtAkt.DefaultView.Sort = "HG, OG, LG, ULG, Pos, FPos, LGULFPos, bolZWert"
        dtAkt.AcceptChanges()

        dvAkt = dtAkt.DefaultView
        dvAkt.Sort = "HG, OG, LG, ULG, Pos, FPos, LGULFPos, bolZWert"

        'XML-Document laden und Stream schliessen
        xmlDOC = New System.Xml.XmlDocument
        xmlDOC.Load(strReportStream)
        strReportStream.Dispose()
        asmTMP = Nothing
        c1r = New C1.C1Report.C1Report
        c1r.Load(xmlDOC, "staProjekteDaten")
        ' Only A3 is set explicitly; otherwise the template's own paper size is kept.
        If bolA3 = True Then c1r.Layout.PaperSize = Drawing.Printing.PaperKind.A3
        'Felder mit Inhalt füllen
        c1r.Fields("lblProjektkennung").Text = strProjektkennung
        c1r.Fields("lblPrüfbuch").Text = "Prüfbuch " & strPruefbuch
        c1r.Fields("lblPersonalisierung").Text = "Personalisiert für: " & strSYSAppKunde & ", " & strSYSAppOrt & " am " & Now.ToShortDateString

        'Subreport 'sBerichtTabelle' mit entsprechenden Datenfeldern füllen
        'Das Feld Gesamtnummer trägt die Information über: HG / OG / LG / ULG / Pos

        'Standardfall unterstellen, dass die Spalte Gesamtnummer immer dabei ist

        rowNewBerichtFelder = dtBerichtFelder.NewRow()
        ' The number column is always first (position 0), always shown and 1300 wide; each call
        ' adds another such row to dtBerichtFelder.
        rowNewBerichtFelder.Item("intPosition") = 0
        rowNewBerichtFelder.Item("strKey") = "Gesamtnummer"
        rowNewBerichtFelder.Item("strBezeichnung") = "HG/OG/LG/ULG/Pos"
        rowNewBerichtFelder.Item("intBreite") = 1300
        rowNewBerichtFelder.Item("bolAnzeigen") = True
        dtBerichtFelder.Rows.Add(rowNewBerichtFelder)

        'Ermittle die Anzahl der Spalten in der dtBerichtFelder und deren Gesamtbreite ohne
        'Spalte Gesamtnummer als Spaltennummer 0
        Dim lngTotalBreite As Long = 0
        ' Count and width total cover only shown columns with a position above 0; they drive the
        ' width scaling below.
        Dim intAnzahlSpalten As Int16 = 0

        For Each aktRow In dtBerichtFelder.Select("bolAnzeigen = True")
            If aktRow.Item("intPosition") > 0 Then
                ' A shown column with a null width still counts as a column but adds nothing to
                ' the total.
                If Not IsDBNull(aktRow.Item("intBreite")) Then lngTotalBreite += CLng(aktRow.Item("intBreite"))
                intAnzahlSpalten += 1
            End If
        Next

        '------------------------------ NACHBEREITUNG
        '---------------------------------------------------------------------------------------------
        Dim lngVariableBerichtsbreite As Long
        Dim bolAsTextAngle As Boolean = False

        ' 14910 is the total width shared by the variable columns; one 30-unit gap is subtracted
        ' per neighbouring pair, matching the 30 added after each field. With 5 columns: 14910 - 4
        ' * 30 = 14790.
        lngVariableBerichtsbreite = 14910
        If intAnzahlSpalten > 1 Then
            lngVariableBerichtsbreite -= (((intAnzahlSpalten - 1) * 30))
        Else
            lngVariableBerichtsbreite = lngVariableBerichtsbreite
        End If

        'Rechengrundlage Tabellenbreite 14910 sind für 2 Spalten
        '---------------------------------------------------------------------------------------------


        Dim i01, i02 As Integer

        Dim lngLeft As Long = 0
        Dim lngBreiteFeld As Long = 2300
        Dim lngBreiteVariabel As Long = 7455

        '----------------------Erstellung der dynamischen Felder

        Dim colfldNeu As C1.C1Report.Field
        Dim colfldNeustrFeldname As String

        Dim colsAufzählung As C1.C1Report.SectionsCollection
        Dim csBerichtsteile As C1.C1Report.Section
        Dim csKopfbereich, csDetail As C1.C1Report.Section
        ' Both section names must exist in the template; the header section receives the column
        ' titles and the detail section one data field per column.
        csKopfbereich = c1r.Sections("Seitenkopfbereich")
        csDetail = c1r.Sections("Detailbereich")

        'Für Umbruch Feldnamen
        Dim colfldNeuUmbruch As C1.C1Report.Field
        Dim colfldNeuUmbruchstrFeldname As String

        Dim objFontQ As System.Drawing.Font
        ' Titles use bold 7-pixel Arial and data fields regular 6-pixel Arial, each wrapped in a
        ' FontHolder for assignment to report fields.
        Dim QFontNeu = New Font("Arial", 7, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fhqNeu As C1.C1Report.Util.FontHolder = New C1.C1Report.Util.FontHolder(QFontNeu)

        Dim objFont As System.Drawing.Font
        Dim fFontNeu = New Font("Arial", 6, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fhNeu As C1.C1Report.Util.FontHolder = New C1.C1Report.Util.FontHolder(fFontNeu)

        'Zugriff auf das aktuelle Grafikobjekt für die Ermittelung der Fontlänge in Referenz zur Feldlänge
        Dim G As Graphics = Graphics.FromHwnd(IntPtr.Zero)

        'Abarbeitung der Datenzeilen innerhalb eliner Position
        For Each aktRow In dtBerichtFelder.Select("bolAnzeigen = True", "intPosition, strBezeichnung")

            ' Rows come sorted by intPosition and then strBezeichnung, so the number column
            ' (position 0) is placed first at left 0 and each later column sits to the right of
            ' the previous one.
            Dim lngFeldbreiteSumme As Long = 0
            Dim lngFeldbreite As Long = 0

            If aktRow.Item("strBezeichnung").ToString = "Veranlassung" Or aktRow.Item("strBezeichnung").ToString = "Durchführung" Or aktRow.Item("strBezeichnung").ToString = "Kostentragung" Then
                'Andere Feldbreite bei der Erstellung der Drucktabelle mit Vorgabe
                lngFeldbreiteSumme = 0
            End If

            ' A variable column's width is its share of the total, scaled to the available width:
            ' widths 1000, 2000 and 3000 (total 6000, 3 columns, available 14850) give 2475, 4950
            ' and 7425, which with two gaps fill 14910. A shown column with a null width keeps
            ' width 0.
            If aktRow.Item("intPosition") > 0 Then
                If Not IsDBNull(aktRow.Item("intBreite")) Then
                    lngFeldbreite = aktRow.Item("intBreite")
                    lngFeldbreiteSumme = Math.Round(lngFeldbreite * lngVariableBerichtsbreite / lngTotalBreite, 0)
                End If
            Else
                lngFeldbreiteSumme = 1300
            End If

            'Definition des Textfeldes als Überschrift
            colfldNeuUmbruch = New C1.C1Report.Field
            ' Field names are tb or fld plus strKey, so the title and the data field of a column
            ' share the key.
            colfldNeuUmbruchstrFeldname = "tb" & aktRow.Item("strKey").ToString
            colfldNeuUmbruch.Name = colfldNeuUmbruchstrFeldname
            colfldNeuUmbruch.Text = aktRow.Item("strBezeichnung").ToString
            colfldNeuUmbruch.BackColor = Color.Transparent
            colfldNeuUmbruch.Left = lngLeft
            colfldNeuUmbruch.Top = 1700
            colfldNeuUmbruch.Width = lngFeldbreiteSumme

            'Anpassung der Größe der Feldbeschriftungen an die Feldlänge 
            'Der String mit der Spaltenbezeichnung wird mit der Feldbreite verglichen
            'Ist die Feldbreite kleiner als die stringbreite, wird die Überschrift gedreht
            'und in der Höhe der stringbreite angezeigt.
            Dim stringbreite As Long = 0
            ' Measures the title in the bold title font on a screen-based Graphics, rounding the
            ' size up to whole pixels.
            Dim sizeBezeichnung As Size = Size.Ceiling(G.MeasureString(aktRow.Item("strBezeichnung").ToString, CType(fhqNeu, Font)))

            ' Multiplies by 15 to turn pixels into twips at 96 DPI (1440 / 96). Example: a title
            ' 80 pixels wide gives 1200; in a column 1000 wide it is rotated and the field is 1400
            ' high.
            stringbreite = sizeBezeichnung.Width * 15

            'Test, ob String mit aktuell gültigen Font in seiner Breite größer als die berechnete Feldbreite ist
            If stringbreite > lngFeldbreiteSumme Then
                'Auslösung des Umbruchs bei einzeiliger Kopfbeschriftung
                colfldNeuUmbruch.CanGrow = True
                'Drehung des Feldes mit der Grafikbreite
                colfldNeuUmbruch.TextAngle = 90
                ' A rotated title is as tall as its text width plus 200, so the full text fits
                ' vertically.
                colfldNeuUmbruch.Height = stringbreite + 200
                colfldNeuUmbruch.Align = C1.C1Report.FieldAlignEnum.RightTop
                colfldNeuUmbruch.BorderStyle = C1.C1Report.BorderStyleEnum.Transparent
            Else
                'Normale Feldbreite mit 2 Zeilen für Überschriften ermöglichen
                colfldNeuUmbruch.Height = 345
                colfldNeuUmbruch.Align = C1.C1Report.FieldAlignEnum.LeftTop
                colfldNeuUmbruch.BorderStyle = C1.C1Report.BorderStyleEnum.Transparent
            End If

            colfldNeuUmbruch.Font = fhqNeu

            csKopfbereich.Fields.Add(colfldNeuUmbruch)

            'colldNeu für Datenfeld
            colfldNeu = New C1.C1Report.Field
            colfldNeustrFeldname = "fld" & aktRow.Item("strKey").ToString
            colfldNeu.Name = colfldNeustrFeldname
            ' With Calculated set, the text strKey is evaluated per record against the bound
            ' DataView, so each strKey must name a column or valid expression of dtAkt.
            colfldNeu.Text = aktRow.Item("strKey").ToString
            colfldNeu.Calculated = True
            colfldNeu.BackColor = Color.Transparent
            colfldNeu.Left = lngLeft
            colfldNeu.Top = 0
            colfldNeu.Width = lngFeldbreiteSumme
            colfldNeu.Height = 270
            colfldNeu.Align = C1.C1Report.FieldAlignEnum.LeftTop
            colfldNeu.BorderStyle = C1.C1Report.BorderStyleEnum.Transparent
            colfldNeu.CanGrow = True
            colfldNeu.CanShrink = False
            colfldNeu.WordWrap = True
            colfldNeu.Font = fhNeu

            csDetail.Fields.Add(colfldNeu)

            'Verschieben um feldbreite nach rechts
            lngLeft = lngLeft + (lngFeldbreiteSumme + 30)
        Next
        G.Dispose()

        'Dynamischen Datasource an Report binden
        c1r.DataSource.ConnectionString = ""
        c1r.DataSource.RecordSource = ""

        ' Same binding as in the grouped report: the sorted DataView is the only data source.
        c1r.DataSource.Recordset = dvAkt
        'Referenz auf aktuellen Report holen

        frmAktPrint.aktC1Report = c1r

        'Formularcursor zurücksetzen
        aktForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a report from template renbedor4 without a project identifier, numbered only by LG,
    ''' ULG and Pos; bolA3 chooses A3, otherwise A4. dtAkt needs LG, ULG, Pos and LGULFPos and gains
    ''' Gesamtnummer.
    ''' </summary>
    Public Sub MakePruefbuchReport(ByVal strPruefbuch As String, ByVal dtAkt As DataTable, ByRef aktForm As System.Windows.Forms.Form, ByRef frmAktPrint As frmPrint, Optional ByVal bolA3 As Boolean = False)
        'Ab 04.01.2011 zum Zwecke der Barrierefreiheit (Berichte sind im PDF-Format nicht barrierefrei) für Pruefbuch 2.formatiert
        Dim asmTMP As Reflection.Assembly
        Dim xmlDOC As System.Xml.XmlDocument
        Dim strReportStream As System.IO.Stream
        Dim i, intLfd As Integer
        Dim aktRow As DataRow
        Dim dvAkt As System.Data.DataView
        asmTMP = System.Reflection.Assembly.LoadFrom(System.Windows.Forms.Application.ExecutablePath)
        'Stream für Template bereitstellen und aus Assemblyresourcen laden
        strReportStream = asmTMP.GetManifestResourceStream("LormeRex.renbedor4.xml")
        'Hilfsdatenspalte zur Sortierung
        dtAkt.Columns.Add("Gesamtnummer", Type.GetType("System.String"))
        dtAkt.AcceptChanges()

        'Datastream abarbeiten
        For Each aktRow In dtAkt.Rows
            Dim strLG, strULG, strPos, strLfdNr, strGesNr As String
            strLG = ""
            strULG = ""
            strPos = ""
            strLfdNr = ""
            strGesNr = ""
            If Not IsDBNull(aktRow.Item("LG")) Then
                strLG = aktRow.Item("LG").ToString
            Else
                ' Null LG, ULG or Pos cells are written back as empty strings, which requires
                ' those columns to accept string values.
                aktRow.Item("LG") = ""
            End If
            If Not IsDBNull(aktRow.Item("ULG")) Then
                strULG = aktRow.Item("ULG").ToString
            Else
                aktRow.Item("ULG") = ""
            End If
            If Not IsDBNull(aktRow.Item("Pos")) Then
                strPos = aktRow.Item("Pos").ToString
            Else
                aktRow.Item("Pos") = ""
            End If

            'Aufbau Sortierung LG / ULG / Pos ()
            If strLG.Length > 0 Then
                strLG = "00" & strLG
                strLG = strLG.Substring(strLG.Length - 2, 2)
                strLfdNr = strLfdNr & strLG & " "
            End If
            If strULG.Length > 0 Then
                strULG = "00" & strULG
                strULG = strULG.Substring(strULG.Length - 2, 2)
                strLfdNr = strLfdNr & strULG & " "
            End If
            If strPos.Length > 0 Then
                strPos = "00" & strPos
                strPos = strPos.Substring(strPos.Length - 2, 2)
                strLfdNr = strLfdNr & strPos & " "
            End If
            ' Example: LG 2, no ULG and Pos 5 give "02 05"; this report has no FPos part.
            If strLfdNr.Length > 1 Then strLfdNr = strLfdNr.Substring(0, strLfdNr.Length - 1)
            aktRow.Item("Gesamtnummer") = strLfdNr
        Next
        dtAkt.AcceptChanges()
        'Nach Sortierungsspalte sortieren (ermöglicht ein gruppierten Bericht)
        dtAkt.DefaultView.Sort = "LG, ULG, Pos, LGULFPos"
        dtAkt.AcceptChanges()

        ' Sorts by LG, ULG, Pos and LGULFPos only; dvAkt is that DefaultView, so the repeated
        ' identical sort keeps the order.
        dvAkt = dtAkt.DefaultView
        dvAkt.Sort = "LG, ULG, Pos, LGULFPos"

        'XML-Document laden und Stream schliessen
        xmlDOC = New System.Xml.XmlDocument
        xmlDOC.Load(strReportStream)
        strReportStream.Dispose()
        asmTMP = Nothing
        c1r = New C1.C1Report.C1Report
        c1r.Load(xmlDOC, "staProjekteDaten")
        ' Unlike the table report, the paper size is always set, to A3 or A4.
        If bolA3 = True Then
            c1r.Layout.PaperSize = Drawing.Printing.PaperKind.A3
        Else
            c1r.Layout.PaperSize = Drawing.Printing.PaperKind.A4
        End If
        c1r.Fields("lblProjektkennung").Text = ""
        c1r.Fields("lblPrüfbuch").Text = "Prüfbuch " & strPruefbuch
        c1r.Fields("lblPersonalisierung").Text = "Personalisiert für: " & strSYSAppKunde & ", " & strSYSAppOrt & " am " & Now.ToShortDateString
        'Daten aus Datasource an Report binden
        c1r.DataSource.ConnectionString = ""
        c1r.DataSource.RecordSource = ""
        c1r.DataSource.Recordset = dvAkt
        'Referenz auf aktuellen Report holen
        frmAktPrint.aktC1Report = c1r
        'Formularcursor zurücksetzen
        aktForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs at each section start of c1r and returns at once, so section output is left entirely to
    ''' the template.
    ''' </summary>
    Private Sub c1r_StartSection(ByVal sender As Object, ByVal e As C1.C1Report.ReportEventArgs) Handles c1r.StartSection
        Exit Sub
    End Sub
#End Region
End Module
