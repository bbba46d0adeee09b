''' <summary>
''' Tests LormeRex's data routines against a fresh TestDb built in each test. Each test seeds rows
''' with Exec or the AddPruefbuch helpers, calls one LormeRex routine, and then checks either the
''' shared LormeRex fields it fills (dtPruefbuch, strSYSAppKunde, strSYSProxyPassword and the like)
''' or the tables read back through Query. Because the routines leave their results in shared
''' fields, each check reads those fields right after the call. The licence tests expect refusal
''' both for empty licence data and for a filled-in key.
''' </summary>
Public Class DatenTests

    <Fact>
    Public Sub MakeStartLoadsActiveBooksProjectsAndRefusesTheStoredLicence()
        Dim db As New TestDb()
        db.AddPruefbuch("B1", "Buch aktiv")
        ' B2 is marked inactive, so only B1 may reach dtPruefbuch, as checked below.
        db.AddPruefbuch("B2", "Buch alt", bolInaktiv:=True)
        db.Exec(True, "INSERT INTO staProjekte (IDProjekt, IDPruefbuch, Projektkennung, Erstelldatum) VALUES (?,?,?,?)", "P1", "B1", "Projekt 1", Now)
        db.Exec(False, "INSERT INTO staAppLizenzen (IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung) VALUES (?,?,?,?,?,?,?)",
                "L1", 1, "Kunde", "Wien", "AAAA-BBBB", "R", "F")

        ' An empty string means the start went through; a database that cannot be opened gives
        ' "Conn" instead (next test).
        Assert.Equal("", LormeRex.MakeStart())

        Assert.Equal({"B1"}, LormeRex.dtPruefbuch.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("IDPruefbuch"))).ToArray())
        Assert.Equal("Projekt 1", LormeRex.dtProjekte.Rows(0)("Projektkennung"))
        Assert.Equal(1, LormeRex.dtAppLizenzen.Rows.Count)
        Assert.Equal("Kunde", LormeRex.strSYSAppKunde)
        ' The stored licence row is loaded, but its Gueltig column and the shared validity flag
        ' both stay False.
        Assert.False(LormeRex.dtAppLizenzen.Rows(0)("Gueltig"))
        Assert.False(LormeRex.bolSYSAppLizenzGueltig)
    End Sub

    <Fact>
    Public Sub MakeStartAnswersConnWhenADatabaseCannotBeOpened()
        Dim db As New TestDb()
        ' The file must be missing for the open to fail, because the OleDb connection stub opens
        ' with FailIfMissing and does not create the file.
        File.Delete(Path.Combine(db.Ordner, "RENBEDORPruef6User.fgd"))
        Assert.Equal("Conn", LormeRex.MakeStart())
    End Sub

    <Fact>
    Public Sub LizenzDatenschreibenStoresTheRowAndLizenzLoeschenRemovesIt()
        Dim db As New TestDb()
        Dim detail As New LormeRex.modAppLizenz.AppLizenzDetail With {.AppLizenzkey = "KEY-1", .AppRegistrierkey = "REG", .AppFreischaltkey = "FRE", .intAppLizenznummer = 7, .intLizenzart = 1, .intApplicationnummer = 9}

        Assert.True(LormeRex.LizenzDatenschreiben("Kunde", "Graz", detail))
        Dim dt = db.Query(False, "SELECT Name, Ort, Lizenzkey, AppLizenznummer FROM staAppLizenzen")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Graz", dt.Rows(0)("Ort"))

        ' The same key again updates the row instead of adding one.
        Assert.True(LormeRex.LizenzDatenschreiben("Kunde", "Linz", detail))
        dt = db.Query(False, "SELECT Ort FROM staAppLizenzen")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("Linz", dt.Rows(0)("Ort"))

        ' Deleting the licence leaves staAppLizenzen with no rows.
        Assert.True(LormeRex.LizenzLoeschen())
        Assert.Equal(0, db.Query(False, "SELECT * FROM staAppLizenzen").Rows.Count)
    End Sub

    <Fact>
    Public Sub PrintTabelleConfigDatenlesenGivesTheDefaultTableOrTheStoredOne()
        Dim db As New TestDb()
        ' With nothing stored, the default table with its four columns is built.
        LormeRex.PrintTabelleConfigDatenlesen()
        Assert.Equal({"intPosition", "strKey", "strBezeichnung", "bolAnzeigen"},
                     LormeRex.dsPrintTabelleConfig.Tables("tabPrintConfig").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())

        Dim ds As New DataSet
        ds.Tables.Add("tabPrintConfig").Columns.Add("strKey", GetType(String))
        ds.Tables(0).Rows.Add("Pruefgut")
        Dim sw As New StringWriter
        ds.WriteXml(sw, XmlWriteMode.WriteSchema)
        db.Exec(False, "INSERT INTO staLizenzenNews (IDLizenzenNews, Bezeichnung, Inhalt, AenderungVon) VALUES (?,?,?,?)", "N1", "PrintTabelleConfig", sw.ToString, "anderer PC")
        ' Both rows hold the same XML, so the check passes whichever of them is read, as long as a
        ' stored one replaces the default.
        db.Exec(False, "INSERT INTO staLizenzenNews (IDLizenzenNews, Bezeichnung, Inhalt, AenderungVon) VALUES (?,?,?,?)", "N2", "PrintTabelleConfig", sw.ToString, "PC\tester")

        LormeRex.PrintTabelleConfigDatenlesen()
        Assert.Equal("Pruefgut", LormeRex.dsPrintTabelleConfig.Tables("tabPrintConfig").Rows(0)("strKey"))
    End Sub

    <Fact>
    Public Sub ProxyDatenlesenDecryptsTheStoredPassword()
        Dim db As New TestDb()
        ' The password is stored encrypted with strEncrypt, so ProxyDatenlesen must decrypt it
        ' into strSYSProxyPassword.
        db.Exec(False, "INSERT INTO staProxy (IDProxy, ProxyServer, ProxyUser, ProxyPassword, ProxyDomain, ProxyAuthType) VALUES (?,?,?,?,?,?)",
                "X1", "proxy:8080", "anna", LormeRex.strEncrypt("geheim"), "FIRMA", 3)
        LormeRex.ProxyDatenlesen()
        Assert.Equal("proxy:8080", LormeRex.strSYSProxyServer)
        Assert.Equal("geheim", LormeRex.strSYSProxyPassword)
        Assert.Equal(3, LormeRex.strSYSProxyAuthType)
    End Sub

    <Fact>
    Public Sub GetPruefbuchLoadsAKnownBookWithItsRowsAndAnUnknownOneEmpty()
        Dim db As New TestDb()
        db.AddPruefbuch("B1", "Buch", strSchemaBase64:=LormeRex.LoadTextToBase64("<xs:schema/>"))
        db.AddPruefbuchDaten("B1", "01", "02", "03", "", "Gut")
        ' This row is added after 01/02/03, yet it must come first (checked below), so
        ' GetPruefbuch returns the rows ordered rather than in insert order.
        db.AddPruefbuchDaten("B1", "01", "01", "01", "", "Erstes")

        Dim p = LormeRex.GetPruefbuch("B1")
        Assert.Equal("", p.strMeldung)
        Assert.Equal("Buch", p.Bezeichnung)
        ' The schema is stored as Base64 and comes back decoded as text.
        Assert.Equal("<xs:schema/>", p.ONLVSchemaText)
        Assert.Equal("Erstes", p.dtDaten.Rows(0)("Pruefgut"))
        Assert.Equal(2, p.dtDaten.Rows.Count)

        ' An unknown id gives an empty result rather than Nothing: an empty IDPruefbuch and an
        ' empty table.
        Dim leer = LormeRex.GetPruefbuch("gibt es nicht")
        Assert.Equal("", leer.IDPruefbuch)
        Assert.Equal(0, leer.dtDaten.Rows.Count)
    End Sub

    <Fact>
    Public Sub TheLicenceDecoderRefusesEveryKey()
        Dim leer = LormeRex.GetAppLizenzGesamtDetail("", "", "", "", "")
        Dim falsch = LormeRex.GetAppLizenzGesamtDetail("Kunde", "Ort", "ABCD-EFGH", "R", "F")
        Assert.False(leer.bolGueltig)
        Assert.False(falsch.bolGueltig)
        Assert.NotEqual("", leer.strMeldung)
        ' The two refusals give different messages, so empty input can be told apart from a wrong
        ' key.
        Assert.NotEqual(leer.strMeldung, falsch.strMeldung)
    End Sub
End Class
