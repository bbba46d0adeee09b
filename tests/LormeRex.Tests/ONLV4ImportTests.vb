''' <summary>
''' Tests modProjektDaten.GetProjektLGULGPOS on small ONLV documents built from strings. Onlv wraps
''' a gliederung fragment in the onlv and ausschreibungs-lv elements, optionally with every element
''' prefixed. Import loads the result, runs the import into a new DataTable and joins fifteen
''' columns of each row with "|". Positionen holds the expected fields from LG onward for LgListe,
''' and each test prepends the HG and OG fields its gliederung should give. The ByRef flag
''' bolEntfernt reports whether part of the document was left out.
''' </summary>
Public Class ONLV4ImportTests

    ''' <summary>
    ''' An lb block with FSV-VI and version 6; in the second test, an OG whose lb has version 5 is
    ''' left out.
    ''' </summary>
    Private Const Lb6 As String = "<lb><lbkennung>FSV-VI</lbkennung><versionsnummer>6</versionsnummer></lb>"

    ' One LG with ULG 03: position 01 with Folgepositionen B and A, position 02 undivided.
    Private Const LgListe As String =
        "<lg-liste><lg nr=""12""><ueberschrift>Erdarbeiten</ueberschrift><ulg-liste><ulg nr=""03""><ueberschrift>Aushub</ueberschrift><positionen>" &
        "<grundtextnr nr=""01""><grundtext><langtext><p>Aushub</p></langtext></grundtext>" &
        "<folgeposition ftnr=""B""><pos-eigenschaften><stichwort>Aushub Kl. 5</stichwort><einheit>m3</einheit><leistungsteil>1</leistungsteil><lvmenge>20.00</lvmenge></pos-eigenschaften></folgeposition>" &
        "<folgeposition ftnr=""A""><pos-eigenschaften><stichwort>Aushub Kl. 3</stichwort><einheit>m3</einheit><leistungsteil>1</leistungsteil><lvmenge>120.00</lvmenge></pos-eigenschaften></folgeposition>" &
        "</grundtextnr>" &
        "<grundtextnr nr=""02""><ungeteilteposition><pos-eigenschaften><stichwort>Planum</stichwort><einheit>m2</einheit><leistungsteil>2</leistungsteil><lvmenge>300.00</lvmenge></pos-eigenschaften></ungeteilteposition></grundtextnr>" &
        "</positionen></ulg></ulg-liste></lg></lg-liste>"

    Private Shared Function Onlv(gliederung As String, Optional prefix As String = "") As String
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?><onlv xmlns=""urn:onlv""><ausschreibungs-lv>" & gliederung & "</ausschreibungs-lv></onlv>"
        ' With a prefix every element is written as "o:name" in the same namespace.
        If prefix <> "" Then xml = System.Text.RegularExpressions.Regex.Replace(xml, "<(/?)(?!\?)", "<$1" & prefix & ":").Replace("xmlns=", "xmlns:" & prefix & "=")
        Return xml
    End Function

    Private Shared Function Import(xml As String, ByRef bolEntfernt As Boolean) As String()
        Dim doc As New XmlDocument()
        doc.LoadXml(xml)
        Dim dt As New DataTable()
        modProjektDaten.GetProjektLGULGPOS(doc, dt, bolEntfernt)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r("HG"), r("HGUeberschrift"), r("OG"), r("OGUeberschrift"), r("HGOG"),
            r("LG"), r("ULG"), r("Pos"), r("FPos"), r("LGULFPos"), r("LGULGPosFPos"), r("Bezeichnung"), r("Einheit"), r("Leistungsteil"), r("LVMenge"))).ToArray()
    End Function

    ''' <summary>
    ''' One row for the LG, one for the ULG and one per position or Folgeposition, each with ten
    ''' fields; A comes before B although B is first in the XML, so the import sorts them. For 01A
    ''' the keys are LGULFPos 120301 and LGULGPosFPos 120301A.
    ''' </summary>
    Private Shared ReadOnly Positionen As String() = {
        "12||||12||Erdarbeiten|||",
        "12|03|||1203||Aushub|||",
        "12|03|01|A|120301|120301A|Aushub Kl. 3|m3|1|120.00",
        "12|03|01|B|120301|120301B|Aushub Kl. 5|m3|1|20.00",
        "12|03|02||120302||Planum|m2|2|300.00"}

    <Fact>
    Public Sub HGOGLGULGWithAndWithoutFolgepositionen()
        Dim bolEntfernt As Boolean = False
        Dim rows As String() = Import(Onlv(
            "<gliederung-hg><hg-liste><hg nr=""1""><ueberschrift>Straßenbau</ueberschrift><og-liste><og nr=""01""><ueberschrift>Verkehrsbau</ueberschrift>" &
            Lb6 & LgListe & "</og></og-liste></hg></hg-liste></gliederung-hg>", "o"), bolEntfernt)

        ' HGOG joins HG 1 and OG 01 to 101, and the import finds the elements even with the o:
        ' prefix on each of them.
        Assert.Equal(Positionen.Select(Function(s) "1|Straßenbau|01|Verkehrsbau|101|" & s).ToArray(), rows)
        Assert.False(bolEntfernt)
    End Sub

    <Fact>
    Public Sub MissingHGAndOGGiveNvAndNonFSVVIOGIsLeftOut()
        Dim bolEntfernt As Boolean = False
        Dim rows As String() = Import(Onlv(
            "<gliederung-og><og-liste>" &
            "<og nr=""01""><ueberschrift>Verkehrsbau</ueberschrift>" & Lb6 & LgListe & "</og>" &
            "<og nr=""02""><ueberschrift>Alt</ueberschrift><lb><lbkennung>FSV-VI</lbkennung><versionsnummer>5</versionsnummer></lb>" &
            "<lg-liste><lg nr=""13""><ueberschrift>Nicht übernommen</ueberschrift></lg></lg-liste></og>" &
            "</og-liste></gliederung-og>"), bolEntfernt)

        ' Without an HG, its two fields stay empty and HGOG is the OG number alone; OG 02, whose
        ' lb has version 5, adds no rows and sets bolEntfernt.
        Assert.Equal(Positionen.Select(Function(s) "||01|Verkehrsbau|01|" & s).ToArray(), rows)
        Assert.True(bolEntfernt)

        ' Reset before the second import so that its flag is checked on its own.
        bolEntfernt = False
        rows = Import(Onlv("<gliederung-lg>" & Lb6 & LgListe & "</gliederung-lg>"), bolEntfernt)

        ' With LG as the top level, all five HG and OG fields stay empty and nothing is left out.
        Assert.Equal(Positionen.Select(Function(s) "|||||" & s).ToArray(), rows)
        Assert.False(bolEntfernt)
    End Sub

End Class
