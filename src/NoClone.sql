-- NoClone.mdb, the scan database: tables, saved queries and version row. The build turns this file
-- into NoClone.mdb beside the exe (sqlite3 NoClone.mdb < NoClone.sql); SearchDB copies it to the
-- user's data folder. It is an SQLite database reached through the OleDb stand-in (stubs/OleDb.vb),
-- which reads these type names: INTEGER PRIMARY KEY AUTOINCREMENT is a Jet autonumber, YESNO a
-- yes/no field (stored as Jet's -1/0, read as Boolean), DATE a date/time (text that sorts in date
-- order, read as Date), INT a Long Integer, INTEGER a 64-bit size, TEXT a text field (names and
-- paths compare without regard to case, as in Jet).

-- Readers left open on one connection must not block writes on another.
PRAGMA journal_mode = WAL;

-- One row per scanned folder (or Outlook folder, SourceType 1). IsTarget: files found here may be
-- duplicates of one another only together with a target folder's file.
CREATE TABLE Folders (
    FolderID INTEGER PRIMARY KEY AUTOINCREMENT,
    FolderPath TEXT COLLATE NOCASE,
    SourceType INT,
    MachineID INT,
    IsTarget YESNO DEFAULT 0
);

-- One row per scanned file or mail item. ExtPos is the 0-based position of the last '.' in
-- FileName, or its length when it has none. The NTFS columns identify hard-linked copies.
CREATE TABLE Files (
    FileID INTEGER PRIMARY KEY AUTOINCREMENT,
    FileName TEXT COLLATE NOCASE,
    FolderID INT,
    FileSize INTEGER,
    ModDate DATE,
    ExtPos INT,
    IsTarget YESNO DEFAULT 0,
    Marked YESNO DEFAULT 0,
    NTFSIndexHigh INT DEFAULT 0,
    NTFSIndexLow INT DEFAULT 0,
    NTFSNumOfLinks INT DEFAULT 0,
    NTFSDriveSN INT DEFAULT 0
);
CREATE INDEX Files_FolderID ON Files (FolderID);
CREATE INDEX Files_FileSize ON Files (FileSize);

-- Outlook entry IDs of mail folders and mail items.
CREATE TABLE MailFolders (
    FolderID INT,
    EntryID TEXT
);
CREATE TABLE MailItems (
    FileID INT,
    EntryID TEXT
);

-- One row per file in a duplicate group. The column order is used: "insert into dupegroups select
-- fileid, dupegroupid ...".
CREATE TABLE DupeGroups (
    FileID INT,
    DupeGroupID INT
);
CREATE INDEX DupeGroups_FileID ON DupeGroups (FileID);
CREATE INDEX DupeGroups_DupeGroupID ON DupeGroups (DupeGroupID);

-- Folders checked in the Smart Marker's folder tree.
CREATE TABLE FoldersToMark (
    FolderID INT
);

-- MD5 of each file's content (or mail body), as hex.
CREATE TABLE Hashes (
    FileID INT,
    HashValue TEXT
);

-- Major.Minor.Build of the build that made this file; SearchDB replaces the user's copy when it
-- differs from the running program's.
CREATE TABLE Version (
    VersionNumber TEXT
);
INSERT INTO Version (VersionNumber) VALUES ('3.2.5');

-- Saved action queries, run through OleDbCommand with CommandType.StoredProcedure; SqlText is Jet
-- SQL. CreatePaging makes the Paging table that BuildPaging fills with the grouped files in
-- DupeGroupID order, numbered 1, 2, ... by the autonumber PageNum, for the result grid's pages.
CREATE TABLE _Procedures (
    Name TEXT PRIMARY KEY,
    SqlText TEXT
);
INSERT INTO _Procedures (Name, SqlText) VALUES ('CreatePaging', 'CREATE TABLE Paging (PageNum COUNTER, FileId LONG)');

-- Saved select queries that SearchDB.Mark reads (fileId in (select fileid from ...)).
-- Per duplicate group: its oldest and newest date, shortest and longest file name, smallest and
-- largest size.
CREATE VIEW DupeGroupBounds AS
SELECT g.DupeGroupID,
       min(f.ModDate) AS MinDate, max(f.ModDate) AS MaxDate,
       min(length(f.FileName)) AS MinLength, max(length(f.FileName)) AS MaxLength,
       min(f.FileSize) AS MinSize, max(f.FileSize) AS MaxSize
FROM Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID
GROUP BY g.DupeGroupID;

-- The files of each group that a rule marks: newer than the group's oldest file, older than its
-- newest, with a longer name than its shortest, a shorter name than its longest, larger than its
-- smallest, smaller than its largest.
CREATE VIEW NewerFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.ModDate > b.MinDate;

CREATE VIEW OlderFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.ModDate < b.MaxDate;

CREATE VIEW LongerFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE length(f.FileName) > b.MinLength;

CREATE VIEW ShorterFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE length(f.FileName) < b.MaxLength;

CREATE VIEW LargerFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.FileSize > b.MinSize;

CREATE VIEW SmallerFiles AS
SELECT f.FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.FileSize < b.MaxSize;

-- Per group, the one file that the rule above leaves unmarked (the oldest, newest, shortest name,
-- longest name, smallest, largest); of several such files, the one with the lowest FileID.
CREATE VIEW RescueNewer AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.ModDate = b.MinDate GROUP BY g.DupeGroupID;

CREATE VIEW RescueOlder AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.ModDate = b.MaxDate GROUP BY g.DupeGroupID;

CREATE VIEW RescueLonger AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE length(f.FileName) = b.MinLength GROUP BY g.DupeGroupID;

CREATE VIEW RescueShorter AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE length(f.FileName) = b.MaxLength GROUP BY g.DupeGroupID;

CREATE VIEW RescueLarger AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.FileSize = b.MinSize GROUP BY g.DupeGroupID;

CREATE VIEW RescueSmaller AS
SELECT min(f.FileID) AS FileID, g.DupeGroupID FROM (Files f INNER JOIN DupeGroups g ON g.FileID = f.FileID)
INNER JOIN DupeGroupBounds b ON b.DupeGroupID = g.DupeGroupID WHERE f.FileSize = b.MaxSize GROUP BY g.DupeGroupID;
