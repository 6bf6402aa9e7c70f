-- The tables that DB reads and updates, in SQL that PostgreSQL and SQL Server both take.
CREATE TABLE Mitarbeiter (
    Mitarbeiternr INTEGER PRIMARY KEY,
    Name VARCHAR(100),
    Aktiv INTEGER NOT NULL DEFAULT 1
);
CREATE TABLE Dokumenttyp (
    Dokumenttypnr INTEGER PRIMARY KEY,
    Bezeichnung VARCHAR(100),
    Owner INTEGER REFERENCES Mitarbeiter (Mitarbeiternr)
);
CREATE TABLE Officevorlage (
    Officevorlagenr INTEGER PRIMARY KEY,
    Bezeichnung VARCHAR(100),
    Owner INTEGER REFERENCES Mitarbeiter (Mitarbeiternr)
);
