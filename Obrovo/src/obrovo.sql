-- obrovo.mdb: the program's database (SQLite), made by the build with: sqlite3 obrovo.mdb < obrovo.sql
-- Dates are stored as ISO text (yyyy-mm-dd hh:nn:ss) in DATETIME columns; text compares without case, as in Jet.
-- Declared types give the values Jet gives: INT Long, SMALLINT Integer, TINYINT Byte, DOUBLE Double,
-- CURRENCY Currency (Decimal), DATETIME Date.

CREATE TABLE Invoices (
    InvID INT NOT NULL PRIMARY KEY,
    AcctNo TEXT(20) COLLATE NOCASE,
    InvRefNo TEXT(50) COLLATE NOCASE,
    InvStartDate DATETIME,
    InvEndDate DATETIME,
    InvFilename TEXT(255) COLLATE NOCASE
);

CREATE TABLE eTagDetails (
    eTagID INT,
    AcctNo TEXT(20) COLLATE NOCASE NOT NULL,
    eTagSerial TEXT(50) COLLATE NOCASE NOT NULL,
    LPN TEXT(10) COLLATE NOCASE NOT NULL,
    State TEXT(5) COLLATE NOCASE NOT NULL,
    FleetId TEXT(30) COLLATE NOCASE NOT NULL,
    PRIMARY KEY (AcctNo, eTagSerial, LPN, State, FleetId)
);
CREATE INDEX eTagDetails_eTagID ON eTagDetails (eTagID);

CREATE TABLE Costs (
    InvID INT,
    eTagID INT,
    StartDate DATETIME,
    FeeCost CURRENCY,
    FeeGST CURRENCY,
    TripCost CURRENCY,
    TripGST CURRENCY,
    Is_A_Trip TINYINT,
    EndDate DATETIME,
    GantryStart TEXT(50) COLLATE NOCASE,
    GantryEnd TEXT(50) COLLATE NOCASE,
    TollWay TEXT(50) COLLATE NOCASE
);
-- The same cost line (invoice, tag, start, amounts, trip or fee) is stored once; a repeat is rejected.
CREATE UNIQUE INDEX Costs_Line ON Costs (InvID, eTagID, StartDate, FeeCost, FeeGST, TripCost, TripGST, Is_A_Trip);
CREATE INDEX Costs_eTagID ON Costs (eTagID);
CREATE INDEX Costs_StartDate ON Costs (StartDate);

CREATE TABLE Profiles (
    ProfileID INT,
    ProfileDesc TEXT(50) COLLATE NOCASE,
    RptType SMALLINT,
    RptOutput SMALLINT,
    AcctIDs TEXT(255) COLLATE NOCASE,
    FleetIDs TEXT(255) COLLATE NOCASE,
    LPNs TEXT(255) COLLATE NOCASE,
    ETags TEXT(255) COLLATE NOCASE,
    SortBy SMALLINT,
    DateFrom TEXT(10),
    DateTo TEXT(10),
    BusHoursID INT,
    BusHoursType INT,
    RangeOption SMALLINT DEFAULT 0,
    InvoiceFrom TEXT(50) COLLATE NOCASE,
    InvoiceTo TEXT(50) COLLATE NOCASE
);

-- StdBusHours: first day, last day (0 = Sunday), from, to.
CREATE TABLE BusHours (
    BusHoursID INT,
    StdBusHours TEXT(15),
    AdvBusHours TEXT(105),
    AdvNonBusDays1 TEXT(255),
    AdvNonBusDays2 TEXT(255),
    AdvNonBusDays3 TEXT(255),
    AdvNonBusDays4 TEXT(255)
);

-- Where each field sits in a line of an invoice file section (field 0 is the section name),
-- by file layout version; a file uses the newest layout at or below its version.
CREATE TABLE FileFormat (
    MIHSection TEXT(20) COLLATE NOCASE,
    MIHVersion DOUBLE,
    FieldName TEXT(20) COLLATE NOCASE,
    FieldPos INT
);
CREATE INDEX FileFormat_Field ON FileFormat (MIHSection, FieldName, MIHVersion);

CREATE TABLE SystemSetting (
    SystemSettingName TEXT(20) COLLATE NOCASE,
    SystemSettingValue TEXT(50),
    CONSTRAINT PK_SystemSettingName PRIMARY KEY (SystemSettingName)
);

INSERT INTO SystemSetting VALUES ('Version', '3.0.0');

INSERT INTO BusHours VALUES (0, '1,5,06:00,18:00', '', '', '', '', '');

INSERT INTO Profiles VALUES (0, 'Default Profile', 0, 0, '(ALL)', '(ALL)', '(ALL)', '(ALL)', 0, '', '', 0, 0, 0, '', '');

-- GATe layout 1.0.
INSERT INTO FileFormat VALUES ('MIHHEADER', 1.0, 'FileVer', 1);
INSERT INTO FileFormat VALUES ('MIH005', 1.0, 'AcctNo', 1);
INSERT INTO FileFormat VALUES ('MIH005', 1.0, 'InvNo', 2);
INSERT INTO FileFormat VALUES ('MIH005', 1.0, 'InvStartDate', 3);
INSERT INTO FileFormat VALUES ('MIH005', 1.0, 'InvEndDate', 4);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'eTag', 1);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'LPN', 2);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'LPNState', 3);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'GantryStart', 4);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'CostDate', 5);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'GantryEnd', 6);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'EndDate', 7);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'FleetID', 8);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'Cost', 11);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'CostGST', 12);
INSERT INTO FileFormat VALUES ('MIH004', 1.0, 'TollWay', 17);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'CostDate', 1);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'FeeType', 2);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'FeeTypeData', 3);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'FeeDesc', 4);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'FeeReason', 5);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'Cost', 6);
INSERT INTO FileFormat VALUES ('MIH010', 1.0, 'CostGST', 7);
INSERT INTO FileFormat VALUES ('MIH009', 1.0, 'CostDate', 1);
INSERT INTO FileFormat VALUES ('MIH009', 1.0, 'LPN', 2);
INSERT INTO FileFormat VALUES ('MIH009', 1.0, 'LPNState', 3);
INSERT INTO FileFormat VALUES ('MIH009', 1.0, 'Cost', 4);
INSERT INTO FileFormat VALUES ('MIH009', 1.0, 'CostGST', 5);
INSERT INTO FileFormat VALUES ('FFHEADER', 1.0, 'FileVer', 1);
INSERT INTO FileFormat VALUES ('FF001', 1.0, 'MIHSection', 1);
INSERT INTO FileFormat VALUES ('FF001', 1.0, 'MIHVersion', 2);
INSERT INTO FileFormat VALUES ('FF001', 1.0, 'FieldName', 3);
INSERT INTO FileFormat VALUES ('FF001', 1.0, 'FieldPos', 4);
INSERT INTO FileFormat VALUES ('FF001', 1.0, 'SourceSystem', 5);
