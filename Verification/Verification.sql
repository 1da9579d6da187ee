-- The program's local database, empty, every table at its current shape (what UpdateDBTables in
-- MainForm upgrades older databases to). Key names as Access gives them: PrimaryKey, or the
-- names UpdateDBTables uses. Jet's BYTE is written TINYINT, the name SQLite's driver reads as Byte.
-- The build makes bin/Verification.mdb from this file when it is absent.

CREATE TABLE CustomFields ([Index] SMALLINT, Name TEXT(31),
  CONSTRAINT PrimaryKey PRIMARY KEY ([Index]));

CREATE TABLE ItemList (Name TEXT(159), Type TEXT(20),
  CF1 TEXT(31), CF2 TEXT(31), CF3 TEXT(31), CF4 TEXT(31), CF5 TEXT(31), CF6 TEXT(31), CF7 TEXT(31),
  CF8 TEXT(31), CF9 TEXT(31), HasSerial LOGICAL, HasLot LOGICAL, UOM TEXT(50),
  CF10 TEXT(31), CF11 TEXT(31), CF12 TEXT(31), CF13 TEXT(31), CF14 TEXT(31), CF15 TEXT(31), CF16 TEXT(31),
  CONSTRAINT PrimaryKey PRIMARY KEY (Name));

-- ID is the AutoNumber that SELECT @@IDENTITY reads back after each insert.
CREATE TABLE [Update] (ID INTEGER CONSTRAINT PrimaryKey PRIMARY KEY AUTOINCREMENT,
  Entity TEXT(209), Item TEXT(159), Qty DOUBLE, RefN TEXT(15), tStamp DATETIME, TxnID TEXT(50),
  Who TEXT(50), Unit TEXT(31), Conversion FLOAT, Site TEXT(50), OrgSite TEXT(50), ItemType TEXT(50));

CREATE TABLE UpdateLI (ID INTEGER NOT NULL, [Value] TEXT(40) NOT NULL, Qty FLOAT, SLType TINYINT,
  CONSTRAINT UPDATELI_PK PRIMARY KEY (ID, [Value]));

CREATE TABLE LineDetailData (Item TEXT(159), Qty DOUBLE, TStamp DATETIME, TxnID TEXT(50),
  [Value] TEXT(40), RefN TEXT(25), Entity TEXT(209), Class TEXT(159), TxnDeleted LOGICAL,
  Site TEXT(50) NOT NULL, SiteName TEXT(31) NOT NULL,
  CONSTRAINT PrimaryKey PRIMARY KEY (TxnID, Item, [Value], Site));

-- Scanned quantities saved per order line: Qty in the line's unit, Conversion to the base unit.
CREATE TABLE ScanData (TxnID TEXT(50), Item TEXT(159), Qty DOUBLE, TStamp DATETIME,
  Conversion FLOAT, Site TEXT(50) NOT NULL,
  CONSTRAINT PrimaryKey PRIMARY KEY (TxnID, Item, Site));

CREATE TABLE UOM (ListID TEXT(50) NOT NULL, UnitName TEXT(31) NOT NULL,
  Abbreviation TEXT(31) NOT NULL, Qty FLOAT NOT NULL,
  CONSTRAINT UOM_PK PRIMARY KEY (ListID, UnitName));

CREATE TABLE Sites (ListID TEXT(50) PRIMARY KEY, Name TEXT(31) NOT NULL);

CREATE TABLE DeviceList (ID TEXT(255), Name TEXT(25),
  CONSTRAINT PrimaryKey PRIMARY KEY (ID));

CREATE TABLE CheckedOut (TxnID TEXT(50), RefN TEXT(25), DeviceID TEXT(255), Entity TEXT(209),
  OldStatus TINYINT, Class TEXT(159),
  Addr1Line1 TEXT(41), Addr1Line2 TEXT(41), Addr1Line3 TEXT(41), Addr1Line4 TEXT(41),
  Addr1City TEXT(31), Addr1State TEXT(21), Addr1Zip TEXT(13),
  Addr2Line1 TEXT(41), Addr2Line2 TEXT(41), Addr2Line3 TEXT(41), Addr2Line4 TEXT(41),
  Addr2City TEXT(31), Addr2State TEXT(21), Addr2Zip TEXT(13),
  DDate DATETIME, DueDate DATETIME, ShipMethod TEXT(15), Msg TEXT(101), PON TEXT(25),
  CONSTRAINT PrimaryKey PRIMARY KEY (TxnID));

CREATE TABLE CheckedOutLines (TxnID TEXT(50), Item TEXT(159), LineQty DOUBLE, PrevQty DOUBLE,
  Description TEXT(255), Unit TEXT(31), Conversion FLOAT, Site TEXT(50) NOT NULL,
  CONSTRAINT PrimaryKey PRIMARY KEY (TxnID, Item, Site));
