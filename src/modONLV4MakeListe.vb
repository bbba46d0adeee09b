''' <summary>
''' Flattens a project's hierarchy of tables from the DataSet (staProjekteHG, OG, LG, ULG, ULGPos
''' and ULGPosFolgePos) into one flat, string-typed DataTable, one row per emitted node.
''' ONLV4MakeListe creates the columns and starts MakeHGDaten, which walks the levels depth-first
''' through one Make…Daten routine per level. Each routine fills its own level's fields in an
''' ONLV4Liste value passed ByVal, so deeper levels work on copies and never disturb the caller's
''' fields. Each routine either recurses or calls MakeONLV4ListeSchreiben, which derives composite
''' keys, a display label and a level indicator before appending the row.
''' </summary>
Module modONLV4MakeListe

  Public Structure ONLV4Liste
    ''' <summary>
    ''' Filled with one new GUID per HG row, so every output row beneath the same HG shares this
    ''' value.
    ''' </summary>
    Dim strIDProjekteDaten As String
    Dim strIDProjekte As String
    Dim strIDProjekteHG As String
    Dim strIDProjekteOG As String
    Dim strIDProjekteLG As String
    Dim strIDProjekteULG As String
    Dim strIDProjekteULGPos As String
    Dim strIDProjekteULGPosFolgePos As String
    ''' <summary>
    ''' HG and OG numbers and headings may hold the literal "nv", which the row writer suppresses in
    ''' the HG/OG-derived columns.
    ''' </summary>
    Dim strHGNr As String
    Dim strHGUeberschrift As String
    Dim strOGNr As String
    Dim strOGUeberschrift As String
    Dim strLGNr As String
    Dim strLGUeberschrift As String
    Dim strULGNr As String
    Dim strULGUeberschrift As String
    Dim strGrundtextNr As String
    Dim strPosStichwort As String
    Dim strFolgepositionNr As String
    Dim strFPosStichwort As String
    Dim strEinheit As String
    Dim strLeistungsteil As String
    Dim strLVMenge As String
  End Structure

  ''' <summary>
  ''' The table must not already contain these columns, because Columns.Add throws a
  ''' DuplicateNameException on a repeated name, so call this only once per table. Rows are appended
  ''' to dtONLV4Liste in depth-first order, HG sorted by HGNr, then OG by OGNr, and so on down.
  ''' </summary>
  Public Sub ONLV4MakeListe(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal strIDProjekte As String)

    dtONLV4Liste.Columns.Add("IDProjekteDaten", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekte", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteHG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteOG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteLG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteULG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteULGPos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("IDProjekteULGPosFolgePos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("HGOG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("LGULFPos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("LGULGPosFPos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("HG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("HGUeberschrift", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("OG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("OGUeberschrift", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("LG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("LGUeberschrift", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("ULG", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("ULGUeberschrift", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("Pos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("PosStichwort", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("FPos", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("FPosStichwort", System.Type.GetType("System.String"))
    ' Bezeichnung has no counterpart field in ONLV4Liste and is computed in
    ' MakeONLV4ListeSchreiben from the deepest filled level.
    dtONLV4Liste.Columns.Add("Bezeichnung", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("Einheit", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("Leistungsteil", System.Type.GetType("System.String"))
    dtONLV4Liste.Columns.Add("LVMenge", System.Type.GetType("System.String"))

    ' If no HG row matches strIDProjekte, nothing further happens and the table ends up with
    ' columns but no rows.
    MakeHGDaten(dsONLV4, dtONLV4Liste, strIDProjekte)

  End Sub

  Private Sub MakeHGDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal strIDProjekte As String)

    Dim drHGs() As DataRow
    Dim drHG As DataRow
    Dim strHGSort As String
    Dim aktHG As ONLV4Liste

    ' Only HG rows of the requested project, ordered by HGNr, are processed.
    drHGs = dsONLV4.Tables("staProjekteHG").Select("IDProjekte = '" & strIDProjekte & "'", "HGNr")

    If drHGs.Length > 0 Then

      For Each drHG In drHGs

        ' A fresh GUID per HG, so IDProjekteDaten groups all rows generated under one HG.
        aktHG.strIDProjekteDaten = System.Guid.NewGuid().ToString()
        aktHG.strIDProjekte = strIDProjekte
        ' aktHG is reused across loop iterations, so every field is reset to an empty string
        ' before the HG fields are set; levels below HG then reach the row writer as "".
        aktHG.strIDProjekteHG = ""
        aktHG.strIDProjekteOG = ""
        aktHG.strIDProjekteLG = ""
        aktHG.strIDProjekteULG = ""
        aktHG.strIDProjekteULGPos = ""
        aktHG.strIDProjekteULGPosFolgePos = ""
        aktHG.strHGNr = ""
        aktHG.strHGUeberschrift = ""
        aktHG.strOGNr = ""
        aktHG.strOGUeberschrift = ""
        aktHG.strLGNr = ""
        aktHG.strLGUeberschrift = ""
        aktHG.strULGNr = ""
        aktHG.strULGUeberschrift = ""
        aktHG.strGrundtextNr = ""
        aktHG.strPosStichwort = ""
        aktHG.strFolgepositionNr = ""
        aktHG.strFPosStichwort = ""
        aktHG.strEinheit = ""
        aktHG.strLeistungsteil = ""
        aktHG.strLVMenge = ""

        ' ToString turns a DBNull ID into "", whereas the implicit conversions below require HGNr
        ' and HGUeberschrift to be non-null, because converting DBNull to String throws
        ' InvalidCastException.
        aktHG.strIDProjekteHG = drHG.Item("IDProjekteHG").ToString
        aktHG.strHGNr = drHG.Item("HGNr")
        aktHG.strHGUeberschrift = drHG.Item("HGUeberschrift")

        strHGSort = "IDProjekteHG = '" & aktHG.strIDProjekteHG & "'"

        ' This query only tests whether OG children exist; MakeOGDaten runs the same query again.
        ' An HG with OGs produces no row of its own, and one without OGs produces a single row
        ' carrying only HG data.
        Dim drOGs() As DataRow = dsONLV4.Tables("staProjekteOG").Select(strHGSort, "OGNr")

        If drOGs.Length > 0 Then
          MakeOGDaten(dsONLV4, dtONLV4Liste, aktHG)
        Else
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktHG)
        End If

      Next

    End If

  End Sub

  ''' <summary>
  ''' aktONLV4Liste is a copy, so the OG fields set here stay local. On each iteration the OG fields
  ''' are overwritten, while the LG and deeper fields stay "" because lower levels only change their
  ''' own copies.
  ''' </summary>
  Private Sub MakeOGDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drOGs() As DataRow = dsONLV4.Tables("staProjekteOG").Select("IDProjekteHG = '" & aktONLV4Liste.strIDProjekteHG & "'", "OGNr")
    Dim drOG As DataRow
    Dim strOGSort As String

    If drOGs.Length > 0 Then

      For Each drOG In drOGs

        aktONLV4Liste.strIDProjekteOG = drOG.Item("IDProjekteOG").ToString
        aktONLV4Liste.strOGNr = drOG.Item("OGNr")
        aktONLV4Liste.strOGUeberschrift = drOG.Item("OGUeberschrift")

        strOGSort = "IDProjekteOG = '" & aktONLV4Liste.strIDProjekteOG & "'"

        Dim drLGs() As DataRow = dsONLV4.Tables("staProjekteLG").Select(strOGSort, "LGNr")

        ' As with HG, an OG with LG children gets no row of its own; only a childless OG is
        ' written.
        If drLGs.Length > 0 Then
          MakeLGDaten(dsONLV4, dtONLV4Liste, aktONLV4Liste)
        Else
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
        End If

      Next

    End If

  End Sub

  ''' <summary>
  ''' Unlike HG and OG, every LG is written as a row. When it has ULGs, the LG row comes first and
  ''' its ULG rows follow, so the LG acts as a header line.
  ''' </summary>
  Private Sub MakeLGDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drLGs() As DataRow = dsONLV4.Tables("staProjekteLG").Select("IDProjekteOG = '" & aktONLV4Liste.strIDProjekteOG & "'", "LGNr")
    Dim drLG As DataRow
    Dim strLGSort As String

    If drLGs.Length > 0 Then

      For Each drLG In drLGs

        aktONLV4Liste.strIDProjekteLG = drLG.Item("IDProjekteLG").ToString
        aktONLV4Liste.strLGNr = drLG.Item("LGNr")
        aktONLV4Liste.strLGUeberschrift = drLG.Item("LGUeberschrift")

        strLGSort = "IDProjekteLG = '" & aktONLV4Liste.strIDProjekteLG & "'"

        Dim drULGs() As DataRow = dsONLV4.Tables("staProjekteULG").Select(strLGSort, "ULGNr")

        If drULGs.Length > 0 Then
          ' Written before recursing, so the LG header row precedes its children in the table.
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
          MakeULGDaten(dsONLV4, dtONLV4Liste, aktONLV4Liste)
        Else
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
        End If

      Next

    End If

  End Sub

  ''' <summary>
  ''' Every ULG is written, ahead of its positions when it has any, in the same way as LG.
  ''' </summary>
  Private Sub MakeULGDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drULGs() As DataRow = dsONLV4.Tables("staProjekteULG").Select("IDProjekteLG = '" & aktONLV4Liste.strIDProjekteLG & "'", "ULGNr")
    Dim drULG As DataRow
    Dim strULGSort As String

    If drULGs.Length > 0 Then

      For Each drULG In drULGs

        aktONLV4Liste.strIDProjekteULG = drULG.Item("IDProjekteULG").ToString
        aktONLV4Liste.strULGNr = drULG.Item("ULGNr")
        aktONLV4Liste.strULGUeberschrift = drULG.Item("ULGUeberschrift")

        strULGSort = "IDProjekteULG = '" & aktONLV4Liste.strIDProjekteULG & "'"

        ' Positions of a ULG are ordered by GrundtextNr.
        Dim drULGPoss() As DataRow = dsONLV4.Tables("staProjekteULGPos").Select(strULGSort, "GrundtextNr")

        If drULGPoss.Length > 0 Then
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
          MakeULGPosDaten(dsONLV4, dtONLV4Liste, aktONLV4Liste)
        Else
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
        End If

      Next

    End If

  End Sub

  ''' <summary>
  ''' A position gets its own row only when it has no FolgePos children; otherwise only its FolgePos
  ''' rows are emitted, each still carrying the position's number and keyword.
  ''' </summary>
  Private Sub MakeULGPosDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drULGPoss() As DataRow = dsONLV4.Tables("staProjekteULGPos").Select("IDProjekteULG = '" & aktONLV4Liste.strIDProjekteULG & "'", "GrundtextNr")
    Dim drULGPos As DataRow

    If drULGPoss.Length > 0 Then
      For Each drULGPos In drULGPoss

        aktONLV4Liste.strIDProjekteULGPos = drULGPos.Item("IDProjekteULGPos").ToString
        aktONLV4Liste.strGrundtextNr = drULGPos.Item("GrundtextNr")
        aktONLV4Liste.strPosStichwort = drULGPos.Item("Stichwort")
        ' Einheit, Leistungsteil and LVMenge come from the position here and are replaced by the
        ' FolgePos values if the position has children. Like the other implicitly converted
        ' columns, these must not be DBNull.
        aktONLV4Liste.strEinheit = drULGPos.Item("Einheit")
        aktONLV4Liste.strLeistungsteil = drULGPos.Item("Leistungsteil")
        aktONLV4Liste.strLVMenge = drULGPos.Item("LVMenge")

        Dim strPosSort As String = "IDProjekteULGPos = '" & aktONLV4Liste.strIDProjekteULGPos & "'"

        Dim drULGPosFolgePoss() As DataRow = dsONLV4.Tables("staProjekteULGPosFolgePos").Select(strPosSort, "FolgepositionNr")

        If drULGPosFolgePoss.Length > 0 Then
          MakeULGPosFolPosDaten(dsONLV4, dtONLV4Liste, aktONLV4Liste)
        Else
          MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)
        End If

      Next

    End If

  End Sub

  ''' <summary>
  ''' Writes one row per FolgePos, ordered by FolgepositionNr. strPosStichwort and strGrundtextNr
  ''' keep the parent position's values, so a row has both the Pos and FPos columns filled.
  ''' </summary>
  Private Sub MakeULGPosFolPosDaten(ByRef dsONLV4 As DataSet, ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drULGPosFolgePoss() As DataRow = dsONLV4.Tables("staProjekteULGPosFolgePos").Select("IDProjekteULGPos = '" & aktONLV4Liste.strIDProjekteULGPos & "'", "FolgepositionNr")
    Dim drULGPosFolgePos As DataRow

    If drULGPosFolgePoss.Length > 0 Then

      For Each drULGPosFolgePos In drULGPosFolgePoss

        aktONLV4Liste.strIDProjekteULGPosFolgePos = drULGPosFolgePos.Item("IDProjekteULGPosFolgePos").ToString
        aktONLV4Liste.strFolgepositionNr = drULGPosFolgePos.Item("FolgepositionNr")
        aktONLV4Liste.strFPosStichwort = drULGPosFolgePos.Item("Stichwort")
        ' Overwrites the parent position's unit, Leistungsteil and quantity in this copy, so each
        ' FolgePos row shows its own values.
        aktONLV4Liste.strEinheit = drULGPosFolgePos.Item("Einheit")
        aktONLV4Liste.strLeistungsteil = drULGPosFolgePos.Item("Leistungsteil")
        aktONLV4Liste.strLVMenge = drULGPosFolgePos.Item("LVMenge")

        MakeONLV4ListeSchreiben(dtONLV4Liste, aktONLV4Liste)

      Next

    End If

  End Sub

  ''' <summary>
  ''' Builds one output row from the current ONLV4Liste snapshot. Empty fields mean "this level is
  ''' not part of the row", and that drives the composite keys and Bezeichnung.
  ''' </summary>
  Private Sub MakeONLV4ListeSchreiben(ByRef dtONLV4Liste As DataTable, ByVal aktONLV4Liste As ONLV4Liste)

    Dim drONLV4Liste As DataRow
    Dim intPosArt As Int16
    Dim strHGOG As String = ""
    Dim strLGULFPos As String
    Dim strLGULGPosFPos As String

    drONLV4Liste = dtONLV4Liste.NewRow
    drONLV4Liste.Item("IDProjekteDaten") = aktONLV4Liste.strIDProjekteDaten
    drONLV4Liste.Item("IDProjekte") = aktONLV4Liste.strIDProjekte
    drONLV4Liste.Item("IDProjekteHG") = aktONLV4Liste.strIDProjekteHG
    drONLV4Liste.Item("IDProjekteOG") = aktONLV4Liste.strIDProjekteOG
    drONLV4Liste.Item("IDProjekteLG") = aktONLV4Liste.strIDProjekteLG
    drONLV4Liste.Item("IDProjekteULG") = aktONLV4Liste.strIDProjekteULG
    drONLV4Liste.Item("IDProjekteULGPos") = aktONLV4Liste.strIDProjekteULGPos
    drONLV4Liste.Item("IDProjekteULGPosFolgePos") = aktONLV4Liste.strIDProjekteULGPosFolgePos

    'HGOG
    If aktONLV4Liste.strHGNr <> "" Then
      ' HG and OG numbers are concatenated, skipping "" and "nv". For example, HGNr "01" with OGNr
      ' "02" gives "01" & "02" = "0102", and HGNr "nv" with OGNr "03" gives "03".
      If aktONLV4Liste.strHGNr <> "nv" Then strHGOG &= aktONLV4Liste.strHGNr
    End If
    If aktONLV4Liste.strOGNr <> "" Then
      If aktONLV4Liste.strOGNr <> "nv" Then strHGOG &= aktONLV4Liste.strOGNr
    End If

    drONLV4Liste.Item("HGOG") = strHGOG


    'LVUnterabschnittFPos
    strLGULFPos = ""
    ' LG, ULG and GrundtextNr are concatenated without any "nv" filtering. For example, "01", "02"
    ' and "03A" give "010203A", and an LG-only row gives just "01".
    If aktONLV4Liste.strLGNr <> "" Then strLGULFPos &= aktONLV4Liste.strLGNr
    If aktONLV4Liste.strULGNr <> "" Then strLGULFPos &= aktONLV4Liste.strULGNr
    If aktONLV4Liste.strGrundtextNr <> "" Then strLGULFPos &= aktONLV4Liste.strGrundtextNr

    drONLV4Liste.Item("LGULFPos") = strLGULFPos


    'LVUnterabschnittGrundtextNrFPos
    If aktONLV4Liste.strGrundtextNr <> "" Then
      ' Filled only for FolgePos rows, where a position and a FolgePos number are both present.
      ' For example, "010203A" with FolgepositionNr "B" gives "010203AB"; every other row gets "".
      If aktONLV4Liste.strFolgepositionNr <> "" Then
        strLGULGPosFPos = strLGULFPos & aktONLV4Liste.strFolgepositionNr
      Else
        strLGULGPosFPos = ""
      End If
    Else
      strLGULGPosFPos = ""
    End If

    drONLV4Liste.Item("LGULGPosFPos") = strLGULGPosFPos


    'HG
    drONLV4Liste.Item("HG") = ""
    ' The empty If branches leave the preset "" in place, so both "" and "nv" become an empty
    ' column and only a real number is copied. The same pattern follows for HGUeberschrift, OG and
    ' OGUeberschrift.
    If aktONLV4Liste.strHGNr = "" Then
    ElseIf aktONLV4Liste.strHGNr = "nv" Then
    Else
      drONLV4Liste.Item("HG") = aktONLV4Liste.strHGNr
    End If


    'HGUeberschrift
    drONLV4Liste.Item("HGUeberschrift") = ""
    If aktONLV4Liste.strHGUeberschrift = "" Then
    ElseIf aktONLV4Liste.strHGUeberschrift = "nv" Then
    Else
      drONLV4Liste.Item("HGUeberschrift") = aktONLV4Liste.strHGUeberschrift
    End If


    'OG
    drONLV4Liste.Item("OG") = ""
    If aktONLV4Liste.strOGNr = "" Then
    ElseIf aktONLV4Liste.strOGNr = "nv" Then
    Else
      drONLV4Liste.Item("OG") = aktONLV4Liste.strOGNr
    End If


    'OGUeberschrift
    drONLV4Liste.Item("OGUeberschrift") = ""
    If aktONLV4Liste.strOGUeberschrift = "" Then
    ElseIf aktONLV4Liste.strOGUeberschrift = "nv" Then
    Else
      drONLV4Liste.Item("OGUeberschrift") = aktONLV4Liste.strOGUeberschrift
    End If


    'Postionsart
    intPosArt = 0
    'LG
    If aktONLV4Liste.strLGNr = "" Then
    Else
      intPosArt = 1
    End If
    ' Unlike the HG and OG columns, the LG and deeper values are copied as they are, with no "nv"
    ' suppression.
    drONLV4Liste.Item("LG") = aktONLV4Liste.strLGNr
    drONLV4Liste.Item("LGUeberschrift") = aktONLV4Liste.strLGUeberschrift

    'ULG
    If aktONLV4Liste.strULGNr = "" Then
    Else
      intPosArt = 2
    End If
    drONLV4Liste.Item("ULG") = aktONLV4Liste.strULGNr
    drONLV4Liste.Item("ULGUeberschrift") = aktONLV4Liste.strULGUeberschrift

    'Pos
    If aktONLV4Liste.strGrundtextNr = "" Then
    Else
      intPosArt = 3
    End If
    drONLV4Liste.Item("Pos") = aktONLV4Liste.strGrundtextNr
    drONLV4Liste.Item("PosStichwort") = aktONLV4Liste.strPosStichwort

    'FPos
    If aktONLV4Liste.strFolgepositionNr = "" Then
    Else
      intPosArt = 4
    End If

    drONLV4Liste.Item("FPos") = aktONLV4Liste.strFolgepositionNr
    drONLV4Liste.Item("FPosStichwort") = aktONLV4Liste.strFPosStichwort

    'Bezeichnung
    Select Case intPosArt
      ' Bezeichnung takes the heading or keyword of the deepest level found above. Rows made only
      ' from HG and OG data have intPosArt 0 and fall to Case Else, so they get "".
      Case 1 'LG
        drONLV4Liste.Item("Bezeichnung") = aktONLV4Liste.strLGUeberschrift
      Case 2 'ULG
        drONLV4Liste.Item("Bezeichnung") = aktONLV4Liste.strULGUeberschrift
      Case 3 'Pos
        drONLV4Liste.Item("Bezeichnung") = aktONLV4Liste.strPosStichwort
      Case 4 'FPos
        drONLV4Liste.Item("Bezeichnung") = aktONLV4Liste.strFPosStichwort
      Case Else
        drONLV4Liste.Item("Bezeichnung") = ""
    End Select


    ' For LG and ULG rows these stay "" from the reset in MakeHGDaten, because only the position
    ' and FolgePos levels set them.
    drONLV4Liste.Item("Einheit") = aktONLV4Liste.strEinheit
    drONLV4Liste.Item("Leistungsteil") = aktONLV4Liste.strLeistungsteil
    drONLV4Liste.Item("LVMenge") = aktONLV4Liste.strLVMenge


    dtONLV4Liste.Rows.Add(drONLV4Liste)
    ' AcceptChanges marks every row in the table as Unchanged, including rows added earlier, so
    ' none of them remains in the Added state afterwards.
    dtONLV4Liste.AcceptChanges()

  End Sub
End Module
