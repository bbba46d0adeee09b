-- User database (RENBEDORPruef6User): projects and supplementary test books (Prüfbücher Z).
-- Tables and columns are those the program's SQL names. IDs are GUID strings.

CREATE TABLE staProjekte (
    IDProjekt TEXT NOT NULL PRIMARY KEY,
    IDPruefbuch TEXT,
    IDPruefbuchZ TEXT,
    Projektkennung TEXT,
    Projektdaten TEXT,
    Beschreibung TEXT,
    ONLVDaten TEXT,
    ONLVNamespaceUri TEXT,
    ONLVSchema TEXT,
    Erstelldatum DATETIME,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staProjekteDaten (
    IDProjektDaten TEXT NOT NULL PRIMARY KEY,
    IDProjekt TEXT,
    HG TEXT,
    HGBezeichnung TEXT,
    OG TEXT,
    OGBezeichnung TEXT,
    LG TEXT,
    ULG TEXT,
    Pos TEXT,
    FPos TEXT,
    LGULFPos TEXT,
    Bezeichnung TEXT,
    Herkunftskennzeichen TEXT,
    Einheit TEXT,
    Normalposition TEXT,
    Leistungsteil TEXT,
    LVMenge TEXT,
    Zeile INT,
    Pruefgut TEXT,
    Pruefart TEXT,
    Kurzbeschreibung TEXT,
    Beschreibung TEXT,
    Haeufigkeit TEXT,
    Veranlassung TEXT,
    Durchführung TEXT,
    Kostentragung TEXT,
    Grundlagen TEXT,
    Hilfsmittel TEXT,
    Dokumentation TEXT,
    Bemerkung TEXT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

-- The program only deletes from this table by IDProjekt.
CREATE TABLE staProjektExport (
    IDProjektExport TEXT NOT NULL PRIMARY KEY,
    IDProjekt TEXT
);

CREATE TABLE staPruefbuchZ (
    IDPruefbuchZ TEXT NOT NULL PRIMARY KEY,
    IDPruefbuch TEXT,
    Bezeichnung TEXT,
    nAktiv BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staPruefbuchZDaten (
    IDPruefbuchZDaten TEXT NOT NULL PRIMARY KEY,
    IDPruefbuchZ TEXT,
    LG TEXT,
    ULG TEXT,
    Pos TEXT,
    FPos TEXT,
    LGULFPos TEXT,
    Pruefgut TEXT,
    Pruefart TEXT,
    Kurzbeschreibung TEXT,
    Beschreibung TEXT,
    Haeufigkeit TEXT,
    Veranlassung TEXT,
    Durchführung TEXT,
    Kostentragung TEXT,
    Grundlagen TEXT,
    Hilfsmittel TEXT,
    Dokumentation TEXT,
    Bemerkung TEXT,
    Aenderung DATETIME,
    AenderungVon TEXT
);
