-- Schema of Database.mdb (a SQLite file; the program reaches it through its OleDb stand-in).
-- Column order is the physical order the code relies on (SELECT * read by position, text export).
-- Declared types as Mono.Data.Sqlite reads them: TEXT = String, INT = Integer, SMALLINT = Short,
-- TINYINT = Byte, DOUBLE = Double, DATETIME = Date (stored as text 'yyyy-MM-dd HH:mm:ss'),
-- BOOLEAN = Boolean (stored as 1/0; Yes/No fields start as No), BLOB = Byte().
CREATE TABLE tblBTDevices (ID TEXT PRIMARY KEY, Name TEXT, Class INT, LastSeen DATETIME, LastUsed DATETIME,
  Remembered BOOLEAN DEFAULT 0, Authenticated BOOLEAN DEFAULT 0, Connected BOOLEAN DEFAULT 0,
  [Ignore] BOOLEAN DEFAULT 0);
CREATE TABLE tblBTRadio (ID TEXT, Name TEXT, Class INT, Manufacturer INT, IsSupported BOOLEAN DEFAULT 0,
  Software INT, Mode SMALLINT, Listening BOOLEAN DEFAULT 0, HardwareStatus SMALLINT);
CREATE TABLE tblBTLogD ([DateTime] DATETIME, StatusID SMALLINT, DevFound INT, DevActive INT, DevInactive INT,
  Message TEXT, Success BOOLEAN DEFAULT 0, BtRadioName TEXT);
CREATE TABLE tblBTLogRS ([DateTime] DATETIME, StatusID SMALLINT, DeviceID TEXT, FileName TEXT, FileSize DOUBLE,
  Message TEXT, ObexStatus TINYINT, BtRadioName TEXT);
CREATE TABLE tblBTTimer (ID INTEGER PRIMARY KEY AUTOINCREMENT, SendingPeriod SMALLINT, [DateTime] DATETIME,
  SendTo SMALLINT, DeviceID TEXT, SendingFileType SMALLINT, FileToSend TEXT);
CREATE TABLE tblCampaigns (ID INTEGER PRIMARY KEY AUTOINCREMENT, SendingPeriod SMALLINT, DateTimeStart DATETIME,
  DateTimeStop DATETIME, SendingType SMALLINT, FileToSend TEXT, Active BOOLEAN DEFAULT 0);
CREATE TABLE tblPersonalCodes (CodeID TEXT, FilePath TEXT);
CREATE TABLE tblRSSmenu (ID TEXT, Name TEXT, [Include] BOOLEAN DEFAULT 0);
CREATE TABLE tblRSSfeeds (Title TEXT, URL TEXT, MenuID TEXT, [Include] BOOLEAN DEFAULT 0);
CREATE TABLE tblLogos (ID INTEGER PRIMARY KEY AUTOINCREMENT, Type TEXT, sFilePath TEXT, oPicture BLOB);
-- Settings only updates the report logo's row, so the database comes with it: no file yet, an empty picture.
INSERT INTO tblLogos (Type, sFilePath, oPicture) VALUES ('ReportsLogo', '', X'');
CREATE TABLE tblBluePrints (ID INTEGER PRIMARY KEY AUTOINCREMENT, DeviceType TEXT, DeviceID TEXT);
CREATE TABLE tblTMPClientSentList (DeviceAddress TEXT);
