-- Main database (RENBEDORPruef6): licences, proxy, test books (Prüfbücher), print configuration.
-- Tables and columns are those the program's SQL names. IDs are GUID strings.

CREATE TABLE staAppLizenzen (
    IDAppLizenzen TEXT NOT NULL PRIMARY KEY,
    AppLizenznummer INT,
    Name TEXT,
    Ort TEXT,
    Lizenzkey TEXT,
    Registrierung TEXT,
    Freischaltung TEXT,
    FreischaltungAm DATETIME,
    IDLizenzart INT,
    IDINTApplication INT,
    Aenderung DATETIME
);

CREATE TABLE staAppLizenzenArtikel (
    IDAppLizenzenArtikel TEXT NOT NULL PRIMARY KEY,
    IDAppLizenzen TEXT,
    AppLizenznummer INT,
    IDArtikel INT,
    Ausgabedatum DATETIME,
    nAktiv BIT
);

CREATE TABLE staProxy (
    IDProxy TEXT NOT NULL PRIMARY KEY,
    ProxyServer TEXT,
    ProxyUser TEXT,
    ProxyPassword TEXT,
    ProxyDomain TEXT,
    ProxyAuthType INT
);

CREATE VIEW vgProxy AS
    SELECT IDProxy, ProxyServer, ProxyUser, ProxyPassword, ProxyDomain, ProxyAuthType
    FROM staProxy;

-- Also holds the print configuration: one row per workstation with Bezeichnung 'PrintTabelleConfig',
-- AenderungVon the workstation and Inhalt the DataSet XML.
CREATE TABLE staLizenzenNews (
    IDLizenzenNews TEXT NOT NULL PRIMARY KEY,
    Bezeichnung TEXT,
    Inhalt TEXT,
    Von DATETIME,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staPruefbuch (
    IDPruefbuch TEXT NOT NULL PRIMARY KEY,
    AppLizenznummer INT,
    Bezeichnung TEXT,
    LBVIVersion TEXT,
    ONLVSchema TEXT,
    ONLVSchemaNamespaceUri TEXT,
    GueltigAb DATETIME,
    GueltigBis DATETIME,
    nAktiv BIT,
    Aenderung DATETIME,
    AenderungVon TEXT
);

CREATE TABLE staPruefbuchDaten (
    IDPruefbuchDaten TEXT NOT NULL PRIMARY KEY,
    IDPruefbuch TEXT,
    LG TEXT,
    ULG TEXT,
    Pos TEXT,
    FPos TEXT,
    LGULFPos TEXT,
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
