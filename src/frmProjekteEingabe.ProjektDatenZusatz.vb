' Loads a project's position rows and a set of supplement rows from the user database into
' form-level DataSets, then merges the supplements into the project rows.
' DatenlesenPruefbuchZusatz fills dsProjektZDaten. DatenlesenProjektDaten loads dsProjektDaten and
' then calls MergeDatenZusatz, which reads both DataSets and the Base64 XML text held in
' strXMLONLVDatenBase64. MergeDatenZusatz keeps only supplements whose LG/ULG/Pos/FPos key occurs
' among the positions read from that XML, which MakePruefbuchDatenZusatz decides. For each
' matching XML position it either updates the project row with the same ID or appends a new row
' marked with ZWert "Z" and bolZWert True.
Option Strict Off
Option Explicit On

Imports C1.C1Excel
Imports System.Data
Imports System.Security.Cryptography
Imports C1.C1Zip
Imports System.Xml


Partial Public Class frmProjekteEingabe

#Region "Procedures"


    ''' <summary>
    ''' Fills the staProjekteDaten table of dsProjektDaten with the current project's rows, sorted
    ''' by the hierarchy keys, adds two in-memory columns and runs the merge. The table is added by
    ''' name before Fill, so dsProjektDaten must not already contain it. A duplicate name raises an
    ''' exception that ends in the message box.
    ''' </summary>
    Private Sub DatenlesenProjektDaten()
        Dim myCommand As OleDb.OleDbCommand
        Dim myDataAdapter As OleDb.OleDbDataAdapter

        Dim strSQL As String

        Dim myDataRow As System.Data.DataRow

        strSQL = "SELECT IDProjektDaten, IDProjekt, HG, HGBezeichnung, OG, OGBezeichnung, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Herkunftskennzeichen, Einheit, Normalposition, Leistungsteil, LVMenge, Zeile, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProjekteDaten"
        strSQL = strSQL & " WHERE IDProjekt=?"
        strSQL = strSQL & " ORDER BY HG, OG, LG, ULG, Pos, FPos, Zeile, LGULFPos"

        myCommand = New OleDb.OleDbCommand(strSQL, myConnUserData)
        ' A Nothing project ID is sent as an empty string so the parameter always has a value;
        ' OleDb binds it by position to the single ? placeholder.
        myCommand.Parameters.AddWithValue("@IDProjekt", If(strIDProjekt, ""))
        Try
            dsProjektDaten.Tables.Add("staProjekteDaten")

            myDataAdapter = New OleDb.OleDbDataAdapter(myCommand)

            myDataAdapter.Fill(dsProjektDaten, "staProjekteDaten")

            ' ZWert and bolZWert are not in the SELECT list and exist only in memory. After Fill
            ' every loaded row holds DBNull in both, which is what keeps loaded rows apart from
            ' rows the merge appends.
            dsProjektDaten.Tables("staProjekteDaten").Columns.Add("ZWert", Type.GetType("System.String"))
            dsProjektDaten.Tables("staProjekteDaten").Columns.Add("bolZWert", Type.GetType("System.Boolean"))

            'Sortierung der Spalten
            dsProjektDaten.Tables("staProjekteDaten").Columns("IDProjektDaten").SetOrdinal(0)
            dsProjektDaten.Tables("staProjekteDaten").Columns("IDProjekt").SetOrdinal(1)
            ' ZWert goes directly after the two ID columns, every other selected column keeps its
            ' SELECT order shifted by one, and bolZWert ends at ordinal 33, the last of the 34
            ' columns.
            dsProjektDaten.Tables("staProjekteDaten").Columns("ZWert").SetOrdinal(2)
            dsProjektDaten.Tables("staProjekteDaten").Columns("HG").SetOrdinal(3)
            dsProjektDaten.Tables("staProjekteDaten").Columns("HGBezeichnung").SetOrdinal(4)
            dsProjektDaten.Tables("staProjekteDaten").Columns("OG").SetOrdinal(5)
            dsProjektDaten.Tables("staProjekteDaten").Columns("OGBezeichnung").SetOrdinal(6)
            dsProjektDaten.Tables("staProjekteDaten").Columns("LG").SetOrdinal(7)
            dsProjektDaten.Tables("staProjekteDaten").Columns("ULG").SetOrdinal(8)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Pos").SetOrdinal(9)
            dsProjektDaten.Tables("staProjekteDaten").Columns("FPos").SetOrdinal(10)
            dsProjektDaten.Tables("staProjekteDaten").Columns("LGULFPos").SetOrdinal(11)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Bezeichnung").SetOrdinal(12)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Herkunftskennzeichen").SetOrdinal(13)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Einheit").SetOrdinal(14)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Normalposition").SetOrdinal(15)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Leistungsteil").SetOrdinal(16)
            dsProjektDaten.Tables("staProjekteDaten").Columns("LVMenge").SetOrdinal(17)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Zeile").SetOrdinal(18)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Pruefgut").SetOrdinal(19)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Pruefart").SetOrdinal(20)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Kurzbeschreibung").SetOrdinal(21)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Beschreibung").SetOrdinal(22)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Haeufigkeit").SetOrdinal(23)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Veranlassung").SetOrdinal(24)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Durchführung").SetOrdinal(25)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Kostentragung").SetOrdinal(26)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Grundlagen").SetOrdinal(27)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Hilfsmittel").SetOrdinal(28)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Dokumentation").SetOrdinal(29)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Bemerkung").SetOrdinal(30)
            dsProjektDaten.Tables("staProjekteDaten").Columns("Aenderung").SetOrdinal(31)
            dsProjektDaten.Tables("staProjekteDaten").Columns("AenderungVon").SetOrdinal(32)
            dsProjektDaten.Tables("staProjekteDaten").Columns("bolZWert").SetOrdinal(33)

            ' Accepting here marks every loaded row Unchanged, so the only Added or Modified rows
            ' afterwards are those the merge creates or overwrites.
            dsProjektDaten.AcceptChanges()

            'Zusätze einlesen
            MergeDatenZusatz()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces dsProjektZDaten with a fresh DataSet that holds only the supplement rows of the
    ''' given ID, ordered by LG, ULG, Pos, FPos. Recreating the DataSet on each call lets the table
    ''' be added under the same name again. MergeDatenZusatz reads this table, so this method has to
    ''' run before DatenlesenProjektDaten.
    ''' </summary>
    Private Sub DatenlesenPruefbuchZusatz(strIDPruefbuchZ As String)

        dsProjektZDaten.Dispose()
        dsProjektZDaten = New DataSet

        Dim myCommand As OleDb.OleDbCommand
        Dim myDataAdapter As OleDb.OleDbDataAdapter

        Dim strSQL As String

        Dim myDataRow As System.Data.DataRow

        strSQL = "SELECT IDPruefbuchZDaten, IDPruefbuchZ, LG, ULG, Pos, FPos, LGULFPos, Pruefgut, Pruefart, Kurzbeschreibung, Beschreibung, Haeufigkeit, Veranlassung, Durchführung, Kostentragung, Grundlagen, Hilfsmittel, Dokumentation, Bemerkung, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staPruefbuchZDaten"
        strSQL = strSQL & " WHERE IDPruefbuchZ=?"
        strSQL = strSQL & " ORDER BY LG, ULG, Pos, FPos, LGULFPos"

        myCommand = New OleDb.OleDbCommand(strSQL, myConnUserData)
        ' A Nothing ID is bound as an empty string, so the query then returns only rows whose
        ' IDPruefbuchZ equals that empty value.
        myCommand.Parameters.AddWithValue("@IDPruefbuchZ", If(strIDPruefbuchZ, ""))
        Try
            dsProjektZDaten.Tables.Add("staPruefbuchZDaten")

            myDataAdapter = New OleDb.OleDbDataAdapter(myCommand)

            myDataAdapter.Fill(dsProjektZDaten, "staPruefbuchZDaten")

            dsProjektZDaten.AcceptChanges()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows left by an earlier merge. If supplements and XML text are present, it then
    ''' reads the positions from the decoded XML, keeps the supplements whose key occurs there and
    ''' copies each supplement's inspection fields onto every matching position row.
    ''' </summary>
    Private Sub MergeDatenZusatz()

        'Zuerst die Zusatzzeilen von den Pflichtdaten trennen
        Dim drgefZeilen As DataRow() = dsProjektDaten.Tables("staProjekteDaten").Select("bolZWert=True")

        Dim drOriginalDaten As DataRow

        Dim i As Integer

        ' Deletion walks the array returned by Select, not the Rows collection, so removing rows
        ' does not disturb the loop. Loaded rows have DBNull in bolZWert and do not match, so only
        ' rows appended by a previous merge are removed.
        For i = 0 To drgefZeilen.Length - 1 Step +1
            drOriginalDaten = drgefZeilen(i)
            drOriginalDaten.Delete()
        Next

        ' AcceptChanges removes the rows marked above from the table outright instead of leaving
        ' them in Deleted state.
        dsProjektDaten.Tables("staProjekteDaten").AcceptChanges()

        ' And evaluates both sides, so the supplement table must exist even when the XML text is
        ' empty. With no supplement rows or no XML text nothing is merged, and only the cleanup
        ' above takes effect.
        If dsProjektZDaten.Tables("staPruefbuchZDaten").Rows.Count > 0 And strXMLONLVDatenBase64 <> "" Then
            'Die Daten aus dem XML herausholen
            Dim dtPruefbuchDaten As DataTable = New DataTable
            Dim myXMLXSDValidieren As clsXMLXSDValidieren = New clsXMLXSDValidieren
            myXMLXSDValidieren.SetNothing()
            ' Only a successful decode continues. On failure the cursor is reset to the default
            ' and the merge ends with no supplements applied.
            If myXMLXSDValidieren.MakeXMLDocumentTextFromBase64(strXMLONLVDatenBase64) = True Then

            Else
                Me.Cursor = Cursors.Default

                dtPruefbuchDaten.Dispose()

                Exit Sub
            End If
            ' bolVorspann is passed in as False and is not read again here. The table that
            ' GetProjektLGULGPOS fills must provide LG, ULG, Pos, FPos, IDProjekteDaten and the
            ' position columns copied into new rows below.
            Dim bolVorspann As Boolean = False

            'Einlesen der Projektdaten
            GetProjektLGULGPOS(myXMLXSDValidieren.newXMLDocument, dtPruefbuchDaten, bolVorspann)


            myXMLXSDValidieren.SetNothing()

            'Zuordnen der Prüfbuchdaten zum Projekt
            Dim dtPruefbuchProjektDaten As DataTable
            ' The output table holds only supplements whose key occurs among the XML positions;
            ' the Boolean result of the call is ignored here.
            MakePruefbuchDatenZusatz(dsProjektZDaten.Tables("staPruefbuchZDaten"), dtPruefbuchDaten, dtPruefbuchProjektDaten)


            'Daten in die Projektdatentabelle eintragen
            Dim drLVAuswahlDaten As DataRow()
            Dim drLVAuswahlDatum As DataRow
            Dim drProjekteDaten As DataRow
            Dim drgef As DataRow()

            ' An empty filter with a sort string returns every row ordered by LG, ULG, Pos, FPos,
            ' so supplements are applied in key order.
            drLVAuswahlDaten = dtPruefbuchProjektDaten.Select("", "LG, ULG, Pos, FPos")

            Dim strLG As String
            Dim strULG As String
            Dim strPos As String
            Dim strFPos As String

            Dim strSuchkriterien As String

            For i = 0 To drLVAuswahlDaten.Length - 1 Step +1
                drLVAuswahlDatum = drLVAuswahlDaten(i)

                strLG = ""
                strULG = ""
                strPos = ""
                strFPos = ""

                strSuchkriterien = ""

                If Not IsDBNull(drLVAuswahlDatum("LG")) Then
                    strLG = drLVAuswahlDatum("LG").ToString
                End If
                If Not IsDBNull(drLVAuswahlDatum("ULG")) Then
                    strULG = drLVAuswahlDatum("ULG").ToString
                End If
                If Not IsDBNull(drLVAuswahlDatum("Pos")) Then
                    strPos = drLVAuswahlDatum("Pos").ToString
                End If
                If Not IsDBNull(drLVAuswahlDatum("FPos")) Then
                    strFPos = drLVAuswahlDatum("FPos").ToString
                End If

                ' Keys are padded on the left with zeros and cut to their last two characters: "3"
                ' becomes "003" and then "03", "12" stays "12", and "123" becomes "23". FPos is
                ' compared unpadded. An empty or DBNull key matches only rows where that column is
                ' empty or NULL.
                If strLG.Length > 0 Then
                    strLG = "00" & strLG
                    strLG = strLG.Substring(strLG.Length - 2, 2)
                    strSuchkriterien = strSuchkriterien & "LG='" & strLG & "' AND "
                Else
                    strSuchkriterien = strSuchkriterien & "(LG='' OR LG is NULL) AND "
                End If
                If strULG.Length > 0 Then
                    strULG = "00" & strULG
                    strULG = strULG.Substring(strULG.Length - 2, 2)
                    strSuchkriterien = strSuchkriterien & "ULG='" & strULG & "' AND "
                Else
                    strSuchkriterien = strSuchkriterien & "(ULG='' OR ULG is NULL) AND "
                End If
                If strPos.Length > 0 Then
                    strPos = "00" & strPos
                    strPos = strPos.Substring(strPos.Length - 2, 2)
                    strSuchkriterien = strSuchkriterien & "Pos='" & strPos & "' AND "
                Else
                    strSuchkriterien = strSuchkriterien & "(Pos='' OR Pos is NULL) AND "
                End If
                If strFPos.Length > 0 Then
                    strSuchkriterien = strSuchkriterien & "FPos='" & strFPos & "' AND "
                Else
                    strSuchkriterien = strSuchkriterien & "(FPos='' OR FPos is NULL) AND "
                End If

                ' Each of the four clauses appends " AND ", so this test always holds and the last
                ' five characters are exactly that separator. For example, LG 3, empty ULG, Pos 7
                ' and FPos 1 give LG='03' AND (ULG='' OR ULG is NULL) AND Pos='07' AND FPos='1'.
                If strSuchkriterien.Length > 5 Then
                    strSuchkriterien = strSuchkriterien.Substring(0, strSuchkriterien.Length - 5) 'Wegmachen des letzten " und "
                    drgef = dtPruefbuchDaten.Select(strSuchkriterien, "")

                    For Each drLVPosition As DataRow In drgef

                        'Wenn es die Position schon gibt
                        Dim drPruefbuchProjektDaten() As DataRow = dsProjektDaten.Tables("staProjekteDaten").Select("IDProjektDaten='" & drLVPosition("IDProjekteDaten") & "'", "")

                        ' A project row whose IDProjektDaten equals the XML position's
                        ' IDProjekteDaten is reused and only its inspection fields change;
                        ' otherwise a new row is appended.
                        If drPruefbuchProjektDaten.Length > 0 Then
                            drProjekteDaten = drPruefbuchProjektDaten(0)
                        Else    'Wenn es die Position nicht gibt
                            ' New rows get a fresh GUID as IDProjektDaten instead of the XML
                            ' position's ID, take their position and heading columns from the XML
                            ' row, and are flagged with Zeile 0, ZWert "Z" and bolZWert True. That
                            ' flag is what the cleanup at the start of the next merge selects.
                            ' Columns not set here, such as Herkunftskennzeichen and
                            ' Normalposition, stay DBNull.
                            drProjekteDaten = dsProjektDaten.Tables("staProjekteDaten").NewRow
                            dsProjektDaten.Tables("staProjekteDaten").Rows.Add(drProjekteDaten)
                            drProjekteDaten("IDProjektDaten") = System.Guid.NewGuid().ToString
                            drProjekteDaten("IDProjekt") = Me.strIDProjekt
                            drProjekteDaten("HG") = drLVPosition("HG")
                            drProjekteDaten("HGBezeichnung") = drLVPosition("HGUeberschrift")
                            drProjekteDaten("OG") = drLVPosition("OG")
                            drProjekteDaten("OGBezeichnung") = drLVPosition("OGUeberschrift")
                            drProjekteDaten("LG") = drLVPosition("LG")
                            drProjekteDaten("ULG") = drLVPosition("ULG")
                            drProjekteDaten("Pos") = drLVPosition("Pos")
                            drProjekteDaten("FPos") = drLVPosition("FPos")
                            drProjekteDaten("LGULFPos") = drLVPosition("LGULFPos")
                            drProjekteDaten("Bezeichnung") = drLVPosition("Bezeichnung")
                            drProjekteDaten("Einheit") = drLVPosition("Einheit")
                            drProjekteDaten("Leistungsteil") = drLVPosition("Leistungsteil")
                            drProjekteDaten("LVMenge") = drLVPosition("LVMenge")

                            drProjekteDaten("Zeile") = 0
                            drProjekteDaten("ZWert") = "Z"
                            drProjekteDaten("bolZWert") = True
                        End If

                        ' Reused rows and new rows both take the supplement's inspection fields,
                        ' and the change stamp records the current time and strSYSArbeitsplatz. No
                        ' AcceptChanges follows, so these rows stay Added or Modified.
                        drProjekteDaten("Pruefgut") = drLVAuswahlDatum("Pruefgut")
                        drProjekteDaten("Pruefart") = drLVAuswahlDatum("Pruefart")
                        drProjekteDaten("Kurzbeschreibung") = drLVAuswahlDatum("Kurzbeschreibung")
                        drProjekteDaten("Beschreibung") = drLVAuswahlDatum("Beschreibung")
                        drProjekteDaten("Haeufigkeit") = drLVAuswahlDatum("Haeufigkeit")
                        drProjekteDaten("Veranlassung") = drLVAuswahlDatum("Veranlassung")
                        drProjekteDaten("Durchführung") = drLVAuswahlDatum("Durchführung")
                        drProjekteDaten("Kostentragung") = drLVAuswahlDatum("Kostentragung")
                        drProjekteDaten("Grundlagen") = drLVAuswahlDatum("Grundlagen")
                        drProjekteDaten("Hilfsmittel") = drLVAuswahlDatum("Hilfsmittel")
                        drProjekteDaten("Dokumentation") = drLVAuswahlDatum("Dokumentation")
                        drProjekteDaten("Bemerkung") = drLVAuswahlDatum("Bemerkung")

                        drProjekteDaten("Aenderung") = Now
                        drProjekteDaten("AenderungVon") = strSYSArbeitsplatz
                    Next

                End If

            Next

            dtPruefbuchDaten.Dispose()

            dtPruefbuchProjektDaten.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Filters the supplement rows down to those whose LG/ULG/Pos/FPos key, normalised as in
    ''' MergeDatenZusatz, occurs at least once in dtProjektDaten; in MergeDatenZusatz that table
    ''' holds the XML positions. The filtered copy goes back through dtPruefbuchProjektDaten. The
    ''' supplement table is copied, so its own rows stay untouched. True is returned whenever the
    ''' method finishes without an exception.
    ''' </summary>
    Private Function MakePruefbuchDatenZusatz(ByRef dtPruefbuchZDaten As DataTable, _
                                              ByRef dtProjektDaten As DataTable, _
                                              ByRef dtPruefbuchProjektDaten As DataTable) As Boolean
        'Zuordnen der Zusätze zum Projekt

        MakePruefbuchDatenZusatz = False
        Dim dtPruefbuchDaten As DataTable = dtPruefbuchZDaten.Copy
        dtPruefbuchDaten.Columns.Add("gefunden", Type.GetType("System.Boolean"))

        Dim drgef As DataRow()

        Dim drPruefbuchDaten As DataRow

        ' The new gefunden column starts as DBNull, so every row is set to False first and the
        ' later test compares Booleans. Accepting afterwards leaves all rows Unchanged.
        For Each drPruefbuchDaten In dtPruefbuchDaten.Rows
            drPruefbuchDaten("gefunden") = False
        Next
        dtPruefbuchDaten.AcceptChanges()

        Dim strLG As String
        Dim strULG As String
        Dim strPos As String
        Dim strFPos As String

        Dim strSuchkriterien As String

        For Each drPruefbuchDaten In dtPruefbuchDaten.Rows

            strLG = ""
            strULG = ""
            strPos = ""
            strFPos = ""

            strSuchkriterien = ""

            If Not IsDBNull(drPruefbuchDaten("LG")) Then
                strLG = drPruefbuchDaten("LG").ToString
            End If
            If Not IsDBNull(drPruefbuchDaten("ULG")) Then
                strULG = drPruefbuchDaten("ULG").ToString
            End If
            If Not IsDBNull(drPruefbuchDaten("Pos")) Then
                strPos = drPruefbuchDaten("Pos").ToString
            End If
            If Not IsDBNull(drPruefbuchDaten("FPos")) Then
                strFPos = drPruefbuchDaten("FPos").ToString
            End If

            If strLG.Length > 0 Then
                strLG = "00" & strLG
                strLG = strLG.Substring(strLG.Length - 2, 2)
                strSuchkriterien = strSuchkriterien & "LG='" & strLG & "' AND "
            Else
                strSuchkriterien = strSuchkriterien & "(LG='' OR LG is NULL) AND "
            End If
            If strULG.Length > 0 Then
                strULG = "00" & strULG
                strULG = strULG.Substring(strULG.Length - 2, 2)
                strSuchkriterien = strSuchkriterien & "ULG='" & strULG & "' AND "
            Else
                strSuchkriterien = strSuchkriterien & "(ULG='' OR ULG is NULL) AND "
            End If
            If strPos.Length > 0 Then
                strPos = "00" & strPos
                strPos = strPos.Substring(strPos.Length - 2, 2)
                strSuchkriterien = strSuchkriterien & "Pos='" & strPos & "' AND "
            Else
                strSuchkriterien = strSuchkriterien & "(Pos='' OR Pos is NULL) AND "
            End If
            If strFPos.Length > 0 Then
                strSuchkriterien = strSuchkriterien & "FPos='" & strFPos & "' AND "
            Else
                strSuchkriterien = strSuchkriterien & "(FPos='' OR FPos is NULL) AND "
            End If

            If strSuchkriterien.Length > 5 Then
                strSuchkriterien = strSuchkriterien.Substring(0, strSuchkriterien.Length - 5) 'Wegmachen des letzten " und "

                ' One match is enough; it does not matter how many XML positions share the key.
                drgef = dtProjektDaten.Select(strSuchkriterien, "")
                If drgef.Length > 0 Then
                    drPruefbuchDaten("gefunden") = True
                End If
            End If
        Next
        ' After this accept no row is Added, so Delete in the next loop only marks rows as Deleted
        ' and does not take them out of Rows. That keeps the For Each valid, and the AcceptChanges
        ' that follows removes them.
        dtPruefbuchDaten.AcceptChanges()

        'Die nicht gefundenen löschen
        For Each drPruefbuchDaten In dtPruefbuchDaten.Rows
            If drPruefbuchDaten("gefunden") = False Then
                drPruefbuchDaten.Delete()
            End If
        Next
        dtPruefbuchDaten.AcceptChanges()

        ' Dropping the helper column gives the returned table the same columns as the supplement
        ' table.
        dtPruefbuchDaten.Columns.Remove("gefunden")
        dtPruefbuchDaten.AcceptChanges()

        ' The ByRef parameter receives the filtered copy, and the caller reads its rows after this
        ' method returns.
        dtPruefbuchProjektDaten = dtPruefbuchDaten

        dtPruefbuchDaten.Dispose()

        MakePruefbuchDatenZusatz = True

    End Function

#End Region

End Class
