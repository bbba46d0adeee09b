''' <summary>
''' Checks that ONLV4MakeListe flattens a project's six linked hierarchy tables (HG, OG, LG, ULG,
''' positions, Folgepositionen) into one DataTable. Each test fills a DataSet through NewSet and
''' Add, where every row names its parent by ID, then runs Build and compares the rows as written
''' out by Line. The cases cover groups numbered "nv", sorting by number, Folgepositionen that stand
''' in for their position, childless groups and a project with no HG.
''' </summary>
Public Class ONLV4MakeListeTests

    ''' <summary>
    ''' Every column is a string, and the order set here is the order Add's values must follow: own
    ''' ID first, then parent ID, then number and heading or the position fields.
    ''' </summary>
    Private Shared Function NewSet() As DataSet
        Dim ds As New DataSet()
        Dim defs As String()() = {
            New String() {"staProjekteHG", "IDProjekteHG", "IDProjekte", "HGNr", "HGUeberschrift"},
            New String() {"staProjekteOG", "IDProjekteOG", "IDProjekteHG", "OGNr", "OGUeberschrift"},
            New String() {"staProjekteLG", "IDProjekteLG", "IDProjekteOG", "LGNr", "LGUeberschrift"},
            New String() {"staProjekteULG", "IDProjekteULG", "IDProjekteLG", "ULGNr", "ULGUeberschrift"},
            New String() {"staProjekteULGPos", "IDProjekteULGPos", "IDProjekteULG", "GrundtextNr", "Stichwort", "Einheit", "Leistungsteil", "LVMenge"},
            New String() {"staProjekteULGPosFolgePos", "IDProjekteULGPosFolgePos", "IDProjekteULGPos", "FolgepositionNr", "Stichwort", "Einheit", "Leistungsteil", "LVMenge"}}
        For Each d As String() In defs
            Dim t As DataTable = ds.Tables.Add(d(0))
            For i As Integer = 1 To d.Length - 1
                t.Columns.Add(d(i), GetType(String))
            Next
        Next
        Return ds
    End Function

    ''' <summary>
    ''' Values fill the columns by position, so they must follow NewSet's column order; table is the
    ''' name without the staProjekte prefix.
    ''' </summary>
    Private Shared Sub Add(ds As DataSet, table As String, ParamArray values As Object())
        ds.Tables("staProjekte" & table).Rows.Add(values)
    End Sub

    Private Shared Function Build(ds As DataSet, idProjekte As String) As DataTable
        Dim dt As New DataTable()
        ' ONLV4MakeListe gets an empty table and adds its columns itself; the last test finds 27
        ' of them even when no row is made.
        ONLV4MakeListe(ds, dt, idProjekte)
        Return dt
    End Function

    ' One row as "HGOG|LGULFPos|LGULGPosFPos|Bezeichnung|Einheit|LVMenge".
    Private Shared Function Line(r As DataRow) As String
        Return String.Join("|", r("HGOG"), r("LGULFPos"), r("LGULGPosFPos"), r("Bezeichnung"), r("Einheit"), r("LVMenge"))
    End Function

    <Fact>
    Public Sub NvGroupsWithPositionsWithAndWithoutFolgepositionen()
        Dim ds As DataSet = NewSet()
        ' HG and OG numbered "nv" leave HG, OG and their headings blank, so HGOG is empty in every
        ' row and no HG or OG row appears.
        Add(ds, "HG", "hg", "P1", "nv", "nv")
        Add(ds, "OG", "og", "hg", "nv", "nv")
        Add(ds, "LG", "lg", "og", "12", "Erdarbeiten")
        ' ULG 04 is added before 03, position 02 before 01A and Folgeposition C before B, so the
        ' expected order proves sorting by number.
        Add(ds, "ULG", "u4", "lg", "04", "Leer")
        Add(ds, "ULG", "u3", "lg", "03", "Aushub")
        Add(ds, "ULGPos", "p2", "u3", "02", "Pos ohne FPos", "m", "LT", "5")
        Add(ds, "ULGPos", "p1", "u3", "01A", "Pos mit FPos", "m3", "LT", "9")
        Add(ds, "ULGPosFolgePos", "fC", "p1", "C", "FPos C", "t", "LT", "2")
        Add(ds, "ULGPosFolgePos", "fB", "p1", "B", "FPos B", "kg", "LT", "1")

        Dim dt As DataTable = Build(ds, "P1")

        ' Position 01A has Folgepositionen and gets no row of its own: both its rows share
        ' LGULFPos 12+03+01A = 120301A, LGULGPosFPos appends the letter, and the text, unit and
        ' quantity come from the Folgeposition. ULG 04 has no positions but still gets a group
        ' row.
        Assert.Equal(New String() {
            "|12||Erdarbeiten||",
            "|1203||Aushub||",
            "|120301A|120301AB|FPos B|kg|1",
            "|120301A|120301AC|FPos C|t|2",
            "|120302||Pos ohne FPos|m|5",
            "|1204||Leer||"}, dt.Rows.Cast(Of DataRow).Select(AddressOf Line).ToArray())
        ' The Folgeposition row still carries its position: Pos 01A with the position's Stichwort
        ' in PosStichwort, plus its own ID.
        Dim fpos As DataRow = dt.Rows(2)
        Assert.Equal(New Object() {"", "", "", "", "12", "03", "01A", "Pos mit FPos", "B", "fB"},
                     New Object() {fpos("HG"), fpos("HGUeberschrift"), fpos("OG"), fpos("OGUeberschrift"),
                                   fpos("LG"), fpos("ULG"), fpos("Pos"), fpos("PosStichwort"), fpos("FPos"), fpos("IDProjekteULGPosFolgePos")})
        ' Rows without a Folgeposition, or without a position, hold empty strings in those
        ' columns.
        Assert.Equal("", dt.Rows(4)("FPos"))
        Assert.Equal("", dt.Rows(4)("IDProjekteULGPosFolgePos"))
        Assert.Equal("", dt.Rows(5)("Pos"))
    End Sub

    <Fact>
    Public Sub HGAndOGWithoutChildrenGetOwnRows()
        Dim ds As DataSet = NewSet()
        Add(ds, "HG", "h2", "P1", "02", "Tiefbau")
        Add(ds, "HG", "h1", "P1", "01", "Hochbau")
        Add(ds, "HG", "hx", "P2", "09", "Anderes Projekt")
        Add(ds, "OG", "o5", "h2", "05", "Kanal")

        Dim dt As DataTable = Build(ds, "P1")

        ' Dropping each line's last character removes the final separator before an empty LVMenge.
        ' HG 01 comes first though stored second, HGOG joins the numbers (02 and 05 give 0205),
        ' and HG hx belongs to P2 and is left out.
        Assert.Equal(New String() {"01||||", "0205||||"}, dt.Rows.Cast(Of DataRow).Select(AddressOf Line).Select(Function(s) s.Substring(0, s.Length - 1)).ToArray())
        Assert.Equal(New Object() {"01", "Hochbau", "", "h1", ""},
                     New Object() {dt.Rows(0)("HG"), dt.Rows(0)("HGUeberschrift"), dt.Rows(0)("OG"), dt.Rows(0)("IDProjekteHG"), dt.Rows(0)("IDProjekteOG")})
        Assert.Equal(New Object() {"02", "Tiefbau", "05", "Kanal", "o5"},
                     New Object() {dt.Rows(1)("HG"), dt.Rows(1)("HGUeberschrift"), dt.Rows(1)("OG"), dt.Rows(1)("OGUeberschrift"), dt.Rows(1)("IDProjekteOG")})
        Assert.NotEqual(dt.Rows(0)("IDProjekteDaten"), dt.Rows(1)("IDProjekteDaten"))
    End Sub

    <Fact>
    Public Sub ProjectWithoutHGGivesOnlyColumns()
        Dim dt As DataTable = Build(NewSet(), "P1")
        Assert.Equal(0, dt.Rows.Count)
        ' No HG for the project gives no rows but still all 27 columns.
        Assert.Equal(27, dt.Columns.Count)
    End Sub

End Class
