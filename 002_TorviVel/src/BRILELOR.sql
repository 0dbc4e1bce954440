-- SQLite schema of BRILELOR.db, the file BRILELORDataModel opens. Each table holds the columns of
-- the add-in result class it is read into, so DataRepository selects from it directly: Jobs for
-- AddinSearchJobResult, Drawings for AddinGetDrawingByIdResult (and AddinSearchDrawingResult, with
-- JobNo joined from Jobs), Parts for AddinSearchPartResult plus TagNo and UnitPrice.
-- Booleans are INTEGER 0/1; dates are TEXT as EF Core Sqlite writes them; decimals are TEXT, as
-- EF Core Sqlite stores them, so no precision is lost. Every column read into a non-nullable
-- property is NOT NULL with a default, so an insert may leave it out. Create with:
--   sqlite3 BRILELOR.db < BRILELOR.sql   (in the add-in's folder, where the build copies this file)

CREATE TABLE Jobs (
    Id               INTEGER PRIMARY KEY AUTOINCREMENT,
    JobNoNumeric     INTEGER NOT NULL UNIQUE,
    JobName          TEXT,
    JobDescription   TEXT,
    IsParent         INTEGER NOT NULL DEFAULT 0,
    CustomerId       INTEGER NOT NULL DEFAULT 0,
    CustomerName     TEXT,
    CustomerCity     TEXT,
    CustomerPostcode TEXT,
    StatusId         INTEGER NOT NULL DEFAULT 0,
    StatusCode       TEXT,
    StatusName       TEXT,
    IsJob            INTEGER NOT NULL DEFAULT 1,
    IsEnquiry        INTEGER NOT NULL DEFAULT 0,
    IsCancelled      INTEGER NOT NULL DEFAULT 0,
    IsQuote          INTEGER NOT NULL DEFAULT 0,
    IsInternal       INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE Drawings (
    Id                   INTEGER PRIMARY KEY AUTOINCREMENT,
    JobId                INTEGER NOT NULL REFERENCES Jobs (Id),
    DrawnById            INTEGER,
    WeldTemplateId       INTEGER,
    DrawingNo            TEXT,
    DrawingName          TEXT,
    DrawingNotes         TEXT,
    DrawingDate          TEXT    NOT NULL DEFAULT (datetime('now', 'localtime')),
    DrawingPath          TEXT,
    Revision             INTEGER NOT NULL DEFAULT 0,
    DrawingFrom          TEXT,
    WeldTestPercent      INTEGER NOT NULL DEFAULT 0 CHECK (WeldTestPercent BETWEEN 0 AND 255),
    IsChecked            INTEGER NOT NULL DEFAULT 0,
    CheckedBy            TEXT,
    CheckedWhen          TEXT,
    CheckedByUserId      INTEGER,
    NextWeldNo           INTEGER NOT NULL DEFAULT 1,
    WeldNoPrefix         TEXT,
    WeldProcedureSummary TEXT,
    IsActive             INTEGER NOT NULL DEFAULT 1,
    Version              INTEGER NOT NULL DEFAULT 1,
    Created              TEXT    NOT NULL DEFAULT (datetime('now', 'localtime')),
    CreatedBy            TEXT    NOT NULL DEFAULT '',
    Updated              TEXT    NOT NULL DEFAULT (datetime('now', 'localtime')),
    UpdatedBy            TEXT    NOT NULL DEFAULT ''
);

CREATE TABLE Parts (
    Id                INTEGER PRIMARY KEY AUTOINCREMENT,
    JobId             INTEGER NOT NULL DEFAULT 0,
    JobNo             TEXT,
    DrawingId         INTEGER REFERENCES Drawings (Id),
    DrawingNo         TEXT,
    DrawingName       TEXT,
    ProductId         INTEGER,
    ProductName       TEXT,
    MaterialId        INTEGER,
    MaterialName      TEXT,
    CostCodeId        INTEGER,
    CostCode          TEXT,
    FlangeFaceId      INTEGER,
    FlangeFace        TEXT,
    SupplierId        INTEGER,
    SupplierName      TEXT,
    PurchaseOrderId   INTEGER,
    PurchaseOrderNo   TEXT,
    PurchaseOrderDate TEXT,
    Handle            TEXT,
    PartsTitle        TEXT,
    PartsDescription  TEXT,
    ItemNo            INTEGER NOT NULL DEFAULT 0,
    ItemQty           TEXT    NOT NULL DEFAULT '0.0',
    Size              TEXT,
    SizeDN            TEXT,
    Schedule          TEXT,
    Rating            TEXT,
    Material          TEXT,
    Layer             TEXT,
    Status            TEXT,
    TagNo             TEXT,
    UnitPrice         TEXT    NOT NULL DEFAULT '0.0'
);
