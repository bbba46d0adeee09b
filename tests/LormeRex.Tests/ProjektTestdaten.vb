Imports System.Windows.Forms

''' <summary>
''' A small hand-made ONLV tender file and the schema of its Prüfbuch, shared by the project tests, and the
''' start state the licence check leaves: databases, program globals and a main window.
''' </summary>
Public Class ProjektTestdaten
    Public Const Ns As String = "urn:test-onlv"

    ' The root takes anything; a global lvmenge must be a number wherever it stands (lax validation).
    Public Shared ReadOnly XsdBase64 As String = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(
        "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"" targetNamespace=""" & Ns & """ elementFormDefault=""qualified"">" &
        "<xs:element name=""onlv""><xs:complexType><xs:sequence><xs:any processContents=""lax"" maxOccurs=""unbounded""/></xs:sequence></xs:complexType></xs:element>" &
        "<xs:element name=""lvmenge"" type=""xs:decimal""/></xs:schema>"))

    Private Const Lb As String = "<lb><lbkennung>FSV-VI</lbkennung><versionsnummer>6</versionsnummer></lb>"

    ''' <summary>OG 01 (FSV-VI 6): LG 12, ULG 03, position 01 with Folgepositionen A and B, position 02 undivided;
    ''' with a prefix, every element is written with it.</summary>
    Public Shared Function Onlv(Optional ns As String = ProjektTestdaten.Ns, Optional mengeA As String = "120.00", Optional weitereOG As String = "", Optional prefix As String = "") As String
        If prefix <> "" Then Return Text.RegularExpressions.Regex.Replace(Onlv(ns, mengeA, weitereOG), "<(/?)(?=[a-z])", "<$1" & prefix & ":").Replace("xmlns=", "xmlns:" & prefix & "=")
        Return "<?xml version=""1.0"" encoding=""utf-8""?><onlv xmlns=""" & ns & """><ausschreibungs-lv>" &
            "<kenndaten><lvcode>A1</lvcode><vorhaben>Umfahrung Testdorf</vorhaben></kenndaten>" &
            "<gliederung-og><og-liste><og nr=""01""><ueberschrift>Verkehrsbau</ueberschrift>" & Lb &
            "<lg-liste><lg nr=""12""><ueberschrift>Erdarbeiten</ueberschrift><ulg-liste><ulg nr=""03""><ueberschrift>Aushub</ueberschrift><positionen>" &
            "<grundtextnr nr=""01"">" &
            "<folgeposition ftnr=""A""><pos-eigenschaften><stichwort>Aushub Kl. 3</stichwort><einheit>m3</einheit><leistungsteil>1</leistungsteil><lvmenge>" & mengeA & "</lvmenge></pos-eigenschaften></folgeposition>" &
            "<folgeposition ftnr=""B""><pos-eigenschaften><stichwort>Aushub Kl. 5</stichwort><einheit>m3</einheit><leistungsteil>1</leistungsteil><lvmenge>20.00</lvmenge></pos-eigenschaften></folgeposition>" &
            "</grundtextnr>" &
            "<grundtextnr nr=""02""><ungeteilteposition><pos-eigenschaften><stichwort>Planum</stichwort><einheit>m2</einheit><leistungsteil>2</leistungsteil><lvmenge>300.00</lvmenge></pos-eigenschaften></ungeteilteposition></grundtextnr>" &
            "</positionen></ulg></ulg-liste></lg></lg-liste></og>" & weitereOG & "</og-liste></gliederung-og></ausschreibungs-lv></onlv>"
    End Function

    ''' <summary>Databases with the Prüfbuch of the file (rows for 120301A, 120302 and 120305, which the file lacks), with
    ''' project P1 if asked, the globals MakeStart loads and a plain main window.</summary>
    Public Shared Function Start(Optional bolProjekt As Boolean = False) As TestDb
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Dim db As New TestDb()
        db.AddPruefbuch("PB6", "FSV-Prüfbuch 6", strSchemaBase64:=XsdBase64, strNamespace:=Ns)
        db.AddPruefbuchDaten("PB6", "12", "03", "01", "A", "Verdichtung")
        db.AddPruefbuchDaten("PB6", "12", "03", "02", "", "Tragfähigkeit")
        db.AddPruefbuchDaten("PB6", "12", "03", "05", "", "Frostschutz")
        If bolProjekt Then AddProjekt(db)
        LormeRex.MakeStart()
        LormeRex.aktfrmHaupt = New Form With {.IsMdiContainer = True}
        LormeRex.aktfrmHaupt.Show()
        Return db
    End Function

    ''' <summary>Stores project P1 "Umfahrung Testdorf" with the file and three rows, as the wizard leaves it.</summary>
    Private Shared Sub AddProjekt(db As TestDb)
        db.Exec(True, "INSERT INTO staProjekte (IDProjekt, IDPruefbuch, Projektkennung, ONLVDaten, ONLVNamespaceUri, ONLVSchema, Erstelldatum) VALUES (?,?,?,?,?,?,?)",
                "P1", "PB6", "Umfahrung Testdorf", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Onlv())), Ns, XsdBase64, Now)
        For Each r In {({"01", "A", "Aushub Kl. 3", "Verdichtung"}), ({"01", "B", "Aushub Kl. 5", "Verdichtung"}), ({"02", "", "Planum", "Tragfähigkeit"})}
            db.Exec(True, "INSERT INTO staProjekteDaten (IDProjektDaten, IDProjekt, OG, LG, ULG, Pos, FPos, LGULFPos, Bezeichnung, Einheit, Zeile, Pruefgut, Pruefart) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)",
                    "D" & r(0) & r(1), "P1", "01", "12", "03", r(0), r(1), "1203" & r(0), r(2), "m3", 1, r(3), "Sichtprüfung")
        Next
    End Sub

    ''' <summary>For DialogWaechter: fills a file dialog's name box with strPfad and presses Open/Save.</summary>
    Public Shared Function Dateiwahl(f As Form, strPfad As String) As Boolean
        Dim box = f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList)
        box.Text = strPfad
        f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        Return True
    End Function

    ''' <summary>Xvfb runs no window manager, so no window is ever activated: this raises Activated as activation would.</summary>
    Public Shared Sub Aktiviere(f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub
End Class
