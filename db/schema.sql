-- jalmeTo databases: scanning (main), mispa and sysmex (CBC analyser values), labweb (web copy).
-- Load with: mariadb -uroot < db/schema.sql (server runs with lower_case_table_names=1).

DROP DATABASE IF EXISTS scanning;
DROP DATABASE IF EXISTS mispa;
DROP DATABASE IF EXISTS sysmex;
DROP DATABASE IF EXISTS labweb;
CREATE DATABASE scanning CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE mispa CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE sysmex CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE labweb CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;

CREATE USER IF NOT EXISTS 'laboratory'@'localhost' IDENTIFIED BY 'YOUR_PASSWORD';
CREATE USER IF NOT EXISTS 'laboratory'@'127.0.0.1' IDENTIFIED BY 'YOUR_PASSWORD';
CREATE USER IF NOT EXISTS 'laboratory'@'%' IDENTIFIED BY 'YOUR_PASSWORD';
GRANT ALL ON scanning.* TO 'laboratory'@'localhost', 'laboratory'@'127.0.0.1', 'laboratory'@'%';
GRANT ALL ON mispa.* TO 'laboratory'@'localhost', 'laboratory'@'127.0.0.1', 'laboratory'@'%';
GRANT ALL ON sysmex.* TO 'laboratory'@'localhost', 'laboratory'@'127.0.0.1', 'laboratory'@'%';
GRANT ALL ON labweb.* TO 'laboratory'@'localhost', 'laboratory'@'127.0.0.1', 'laboratory'@'%';
FLUSH PRIVILEGES;

USE scanning;

-- Item/Value rows read by mdiform.LoadSettings
CREATE TABLE Settings (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Item VARCHAR(50) NOT NULL DEFAULT '',
  Value VARCHAR(255) NULL DEFAULT NULL
);

-- the lab's details, mail/SMS/web settings and licence fields
CREATE TABLE Client (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Clients VARCHAR(50) NOT NULL DEFAULT '',
  NAME VARCHAR(100) NOT NULL DEFAULT '',
  Address VARCHAR(255) NOT NULL DEFAULT '',
  Phone VARCHAR(100) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Timing VARCHAR(255) NOT NULL DEFAULT '',
  EmailPassword VARCHAR(100) NOT NULL DEFAULT '',
  EmailServer VARCHAR(100) NOT NULL DEFAULT '',
  SMTPPort INT NOT NULL DEFAULT 25,
  SSLEnabled VARCHAR(5) NOT NULL DEFAULT 'no',
  Header LONGBLOB NULL,
  Footer LONGBLOB NULL,
  Validity VARCHAR(20) NOT NULL DEFAULT '',
  Features VARCHAR(5) NOT NULL DEFAULT '1',
  Expired INT NOT NULL DEFAULT 1,
  Reminder INT NOT NULL DEFAULT 0,
  UserID VARCHAR(100) NOT NULL DEFAULT '',
  Password VARCHAR(100) NOT NULL DEFAULT '',
  DB VARCHAR(100) NOT NULL DEFAULT '',
  Server VARCHAR(100) NOT NULL DEFAULT '',
  CBCIntegration VARCHAR(5) NOT NULL DEFAULT 'no',
  SMSString1 VARCHAR(255) NOT NULL DEFAULT '',
  SMSString2 VARCHAR(255) NOT NULL DEFAULT ''
);

-- users; FrmUsers shows columns 0-8 in this order
CREATE TABLE login (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  USER VARCHAR(20) NOT NULL DEFAULT '',
  PASSWORD VARCHAR(50) NOT NULL DEFAULT '',
  MODE VARCHAR(1) NOT NULL DEFAULT 'U',
  USERNAME VARCHAR(100) NOT NULL DEFAULT '',
  Designation VARCHAR(100) NOT NULL DEFAULT '',
  Signature LONGBLOB NULL,
  Qualification VARCHAR(100) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT ''
);

CREATE TABLE ActivityLog (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  User VARCHAR(20) NOT NULL DEFAULT '',
  RefID VARCHAR(20) NULL DEFAULT NULL,
  Code INT NOT NULL DEFAULT 0
);

-- patients; Sex holds 'True' (male) or 'False'
CREATE TABLE Customer (
  CID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  Title VARCHAR(10) NOT NULL DEFAULT '',
  NAME VARCHAR(100) NOT NULL DEFAULT '',
  Sex VARCHAR(5) NOT NULL DEFAULT '',
  AGE INT NOT NULL DEFAULT 0,
  Month VARCHAR(10) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Whatsapp VARCHAR(30) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Location VARCHAR(100) NOT NULL DEFAULT '',
  Password VARCHAR(20) NOT NULL DEFAULT '',
  KEY (NAME), KEY (Phone)
) AUTO_INCREMENT = 500001;

-- bills; Status is text ('0'..'9', '6a', '-1' cancelled)
CREATE TABLE Bill (
  BillNo INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  cID INT NOT NULL DEFAULT 0,
  Doctor VARCHAR(100) NOT NULL DEFAULT '',
  Amount DECIMAL(10,2) NOT NULL DEFAULT 0,
  Discount DECIMAL(10,2) NOT NULL DEFAULT 0,
  Status VARCHAR(3) NOT NULL DEFAULT '0',
  ReportDate DATETIME NULL DEFAULT NULL,
  KEY (cID), KEY (Date)
) AUTO_INCREMENT = 100001;

-- the tests of each bill; TestID is the TestDetails ID, or 'G' and the testgroup ID for a group row
CREATE TABLE Tests (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL DEFAULT 0,
  TestID VARCHAR(20) NOT NULL DEFAULT '',
  TestName VARCHAR(100) NOT NULL DEFAULT '',
  Rate DECIMAL(10,2) NOT NULL DEFAULT 0,
  Value TEXT NOT NULL DEFAULT '',
  Flag VARCHAR(20) NOT NULL DEFAULT '',
  Unit VARCHAR(30) NOT NULL DEFAULT '',
  `Range` TEXT NOT NULL DEFAULT '',
  Section VARCHAR(50) NOT NULL DEFAULT '',
  Method VARCHAR(100) NOT NULL DEFAULT '',
  Comments TEXT NOT NULL DEFAULT '',
  SEQ VARCHAR(20) NOT NULL DEFAULT '',
  TestCode VARCHAR(20) NOT NULL DEFAULT '',
  `Order` INT NOT NULL DEFAULT 0,
  KEY (BillNo)
);

-- payments against bills, one row per bill and day
CREATE TABLE BillReceipt (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL DEFAULT 0,
  Date DATE NOT NULL,
  Tech VARCHAR(20) NULL DEFAULT NULL,
  cID INT NOT NULL DEFAULT 0,
  Amount DECIMAL(10,2) NOT NULL DEFAULT 0,
  Discount DECIMAL(10,2) NOT NULL DEFAULT 0,
  Recieved DECIMAL(10,2) NOT NULL DEFAULT 0,
  Balance DECIMAL(10,2) NOT NULL DEFAULT 0,
  Card DECIMAL(10,2) NOT NULL DEFAULT 0,
  KEY (BillNo), KEY (Date)
);

-- test catalogue; FrmTestEdit indexes columns 0-14 in this order; LowValue/HighValue 'male|other' or one value
CREATE TABLE TestDetails (
  TestID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT '',
  Section VARCHAR(50) NOT NULL DEFAULT '',
  Rate DECIMAL(10,2) NOT NULL DEFAULT 0,
  Units VARCHAR(30) NOT NULL DEFAULT '',
  SubSection VARCHAR(50) NOT NULL DEFAULT '',
  TestCode VARCHAR(20) NOT NULL DEFAULT '',
  NormalRanges TEXT NOT NULL DEFAULT '',
  NormalF TEXT NOT NULL DEFAULT '',
  NormalC TEXT NOT NULL DEFAULT '',
  LowValue VARCHAR(20) NOT NULL DEFAULT '',
  HighValue VARCHAR(20) NOT NULL DEFAULT '',
  Methord VARCHAR(100) NOT NULL DEFAULT '',
  Comments TEXT NOT NULL DEFAULT ''
);

-- test groups; Tests lists members as 'T<TestID>,' and 'G<group ID>,' items, each ending in a comma
CREATE TABLE testgroup (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  GroupName VARCHAR(100) NOT NULL DEFAULT '',
  Section VARCHAR(50) NOT NULL DEFAULT '',
  GroupCode VARCHAR(20) NOT NULL DEFAULT '',
  Tests TEXT NOT NULL DEFAULT '',
  Rate DECIMAL(10,2) NOT NULL DEFAULT 0,
  `Show` INT NOT NULL DEFAULT 1,
  Comments TEXT NOT NULL DEFAULT ''
);

-- FrmDrList grids (Doctors needs a sixth column, which it hides)
CREATE TABLE Doctors (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL DEFAULT '',
  Address VARCHAR(255) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT ''
);

CREATE TABLE Executives (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL DEFAULT '',
  Address VARCHAR(255) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Remarks VARCHAR(255) NOT NULL DEFAULT ''
);

CREATE TABLE Location (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Location VARCHAR(100) NOT NULL DEFAULT ''
);

-- result values offered per test; Default 'yes' fills a blank result
CREATE TABLE DefaultValues (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Test VARCHAR(100) NOT NULL DEFAULT '',
  Value TEXT NOT NULL DEFAULT '',
  Section VARCHAR(50) NOT NULL DEFAULT '',
  `Default` VARCHAR(3) NOT NULL DEFAULT 'no'
);

-- accounts (FrmPayments, FrmStatements)
CREATE TABLE Suppliers (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL DEFAULT '',
  Address VARCHAR(255) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  OPBalance DECIMAL(12,2) NOT NULL DEFAULT 0,
  CrDr VARCHAR(2) NOT NULL DEFAULT 'Cr'
);

CREATE TABLE Payments (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  PartyName VARCHAR(100) NOT NULL DEFAULT '',
  Date DATE NOT NULL,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Type VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

CREATE TABLE receipts (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  PartyName VARCHAR(100) NOT NULL DEFAULT '',
  Date DATE NOT NULL,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0,
  Type VARCHAR(50) NOT NULL DEFAULT '',
  Description VARCHAR(255) NOT NULL DEFAULT ''
);

CREATE TABLE mpurchase (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Invoice VARCHAR(30) NOT NULL DEFAULT '',
  Date DATE NOT NULL,
  PartyName VARCHAR(100) NOT NULL DEFAULT '',
  Total DECIMAL(12,2) NOT NULL DEFAULT 0
);

CREATE TABLE mpreturn (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATE NOT NULL,
  PartyName VARCHAR(100) NOT NULL DEFAULT '',
  Total DECIMAL(12,2) NOT NULL DEFAULT 0
);

-- opening cash balance, one row per month (Date = first of the month)
CREATE TABLE opbalance (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATE NOT NULL,
  Amount DECIMAL(12,2) NOT NULL DEFAULT 0
);

-- consulting doctors and their bookings (frmDrBooking); Status 'Y' = visited
CREATE TABLE cDoctors (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Name VARCHAR(100) NOT NULL DEFAULT '',
  Degree VARCHAR(100) NOT NULL DEFAULT '',
  Dept VARCHAR(100) NOT NULL DEFAULT '',
  RegNo VARCHAR(50) NOT NULL DEFAULT '',
  CTime VARCHAR(50) NOT NULL DEFAULT '',
  CDays VARCHAR(100) NOT NULL DEFAULT '',
  CFees DECIMAL(10,2) NOT NULL DEFAULT 0,
  CRoom VARCHAR(30) NOT NULL DEFAULT '',
  FCDays INT NOT NULL DEFAULT 0,
  Status VARCHAR(1) NOT NULL DEFAULT '1'
);

CREATE TABLE dbooking (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  Date DATETIME NOT NULL,
  TNO INT NOT NULL DEFAULT 0,
  CNAME VARCHAR(150) NOT NULL DEFAULT '',
  CID INT NOT NULL DEFAULT 0,
  DID INT NOT NULL DEFAULT 0,
  Fees DECIMAL(10,2) NOT NULL DEFAULT 0,
  Status VARCHAR(1) NOT NULL DEFAULT 'N',
  KEY (DID, Date)
);

CREATE VIEW DayView AS
  SELECT b.BillNo, b.Date, b.cID, b.Doctor, b.Amount, b.Discount, b.Status, b.ReportDate,
         c.Title, c.NAME, c.AGE AS Age, c.Month, c.Sex, c.Phone, c.Email, c.Location
  FROM Bill b JOIN Customer c ON c.CID = b.cID;

CREATE VIEW TestsNGroups AS
  SELECT TestID AS ID, TestCode AS Code, Name, Rate, 'Test' AS Type FROM TestDetails
  UNION ALL
  SELECT ID, GroupCode, GroupName, Rate, 'Group' FROM testgroup;

USE mispa;

-- Mindray results stored by mdiform's CBC listener: SEQ = bill number
CREATE TABLE Sample (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SEQ VARCHAR(20) NOT NULL DEFAULT '',
  SID VARCHAR(20) NOT NULL DEFAULT '',
  PID VARCHAR(20) NOT NULL DEFAULT '',
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE tests (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SEQ VARCHAR(20) NOT NULL DEFAULT '',
  TestName VARCHAR(100) NOT NULL DEFAULT '',
  TestCode VARCHAR(30) NOT NULL DEFAULT '',
  Value TEXT NOT NULL DEFAULT '',
  Unit VARCHAR(30) NOT NULL DEFAULT '',
  `Range` VARCHAR(50) NOT NULL DEFAULT '',
  Flag VARCHAR(10) NOT NULL DEFAULT '',
  `Order` INT NOT NULL DEFAULT 0,
  KEY (SEQ)
);

USE sysmex;

-- tests.SID is sample.ID; sample.SID is the bill number
CREATE TABLE sample (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SID VARCHAR(20) NOT NULL DEFAULT '',
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE tests (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SID INT NOT NULL DEFAULT 0,
  TestName VARCHAR(100) NOT NULL DEFAULT '',
  TestCode VARCHAR(30) NOT NULL DEFAULT '',
  Value TEXT NOT NULL DEFAULT '',
  Unit VARCHAR(30) NOT NULL DEFAULT '',
  `Range` VARCHAR(50) NOT NULL DEFAULT '',
  Flag VARCHAR(10) NOT NULL DEFAULT '',
  KEY (SID)
);

USE labweb;

-- the web copy that tech.UploadData writes: patients and their released results
CREATE TABLE Customer (
  CID INT NOT NULL PRIMARY KEY,
  Title VARCHAR(10) NOT NULL DEFAULT '',
  NAME VARCHAR(100) NOT NULL DEFAULT '',
  Sex VARCHAR(5) NOT NULL DEFAULT '',
  AGE INT NOT NULL DEFAULT 0,
  Month VARCHAR(10) NOT NULL DEFAULT '',
  Phone VARCHAR(30) NOT NULL DEFAULT '',
  Email VARCHAR(100) NOT NULL DEFAULT '',
  Location VARCHAR(100) NOT NULL DEFAULT '',
  Password VARCHAR(20) NOT NULL DEFAULT '',
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Results (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  BillNo INT NOT NULL DEFAULT 0,
  CID INT NOT NULL DEFAULT 0,
  Date DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
  TestID VARCHAR(20) NOT NULL DEFAULT '',
  TestName VARCHAR(100) NOT NULL DEFAULT '',
  Value TEXT NOT NULL DEFAULT '',
  Unit VARCHAR(30) NOT NULL DEFAULT '',
  `Range` TEXT NOT NULL DEFAULT '',
  Section VARCHAR(50) NOT NULL DEFAULT '',
  Comments TEXT NOT NULL DEFAULT '',
  KEY (BillNo)
);

USE scanning;

-- seed rows
INSERT INTO Settings (Item, Value) VALUES
  ('Barcode Printer', 'PDF'), ('Bill Printer', 'PDF'), ('Report Printer', 'PDF'),
  ('PanelPosition', 'right'), ('PanelWidth', '0'), ('BackupProgram', 'mysqldump'), ('BackupFolder', ''),
  ('EntryStart', 'name'), ('Screen Lock Interval', '3'), ('AutoRecieve', 'yes'), ('PrintLock', 'no'),
  ('OldBillEdit', '24'), ('AbnormalAlert', 'yes'), ('AutoBoldAbnormal', 'yes'), ('ShowLabDetails', 'yes'),
  ('EnableCulture', 'no'), ('ShowMethods', 'yes'), ('NeverEditApproved', 'no'), ('ShowGroupHeading', 'yes'),
  ('AutoPrintBill', 'no'), ('DuplicateBill', 'no'), ('PrintTestRequest', 'no'), ('ShowIPOP', 'no'),
  ('CBCPort', 'COM1'), ('CBCBaudRate', '9600'), ('AutoCBC', 'no'),
  ('ReportFontName', 'Arial'), ('ReportFontSize', '10'), ('ResultStyle', 'Normal'), ('ResultAlign', 'left'),
  ('NewReport', 'yes'), ('BarcodePrinting', 'no'), ('BarcodeType', 'Code128'),
  ('AutoSaveDoctors', 'yes'), ('AutoSaveLocations', 'yes'),
  ('TopMargin', '120'), ('BottomMargin', '60'), ('PDFTopMargin', '120'), ('PDFBottomMargin', '60'),
  ('AutoSendSMS', 'no'), ('SMSUserName', 'jalmeto'), ('SMSPassword', 'smspass'), ('SMSSenderID', 'JALMET'),
  ('SMSUpload', 'no'), ('PDFSMSFolder', '');

-- licence not validated: Reminder 0, Expired 1, Validity past
INSERT INTO Client (ID, Clients, NAME, Address, Phone, Email, Timing, EmailPassword, EmailServer, SMTPPort,
  SSLEnabled, Validity, Features, Expired, Reminder, UserID, Password, DB, Server, CBCIntegration, SMSString1, SMSString2)
VALUES (1, 'scanning', 'jalmeTo Clinical Laboratory', '12 Market Road|Kochi 682001', 'Tel: 0484 200 100',
  'lab@jalmeto.example', 'Timing: 7 AM to 8 PM', 'mailpass', '127.0.0.1', 2525,
  'no', '2020-01-01', '1', 1, 0, 'laboratory', 'YOUR_PASSWORD', 'labweb', '127.0.0.1', 'no',
  'http://127.0.0.1:8025/sms?user=', '');

INSERT INTO login (USER, PASSWORD, MODE, USERNAME, Designation) VALUES
  ('admin', 'admin', 'A', 'Administrator', 'Lab Technician');

INSERT INTO TestDetails (TestID, Name, Description, Section, Rate, Units, SubSection, TestCode,
  NormalRanges, NormalF, NormalC, LowValue, HighValue, Methord) VALUES
  (1, 'Haemoglobin', '', 'HAEMATOLOGY', 150.00, 'g/dL', '', 'HGB', '13.0 - 17.0', '12.0 - 15.0', '11.0 - 14.0', '13|12', '17|15', 'Cyanmethaemoglobin'),
  (2, 'Total W.B.C Count', '', 'HAEMATOLOGY', 150.00, 'cells/cumm', '', 'WBC', '4000 - 11000', '4000 - 11000', '5000 - 15000', '4000', '11000', 'Impedance'),
  (3, 'Neutrophils', '', 'HAEMATOLOGY', 100.00, '%', '', 'NEUT', '40 - 75', '40 - 75', '20 - 45', '40', '75', 'Microscopy'),
  (4, 'Lymphocytes', '', 'HAEMATOLOGY', 100.00, '%', '', 'LYM', '20 - 45', '20 - 45', '40 - 70', '20', '45', 'Microscopy'),
  (5, 'Fasting Blood Sugar', '', 'BIOCHEMISTRY', 80.00, 'mg/dL', '', 'FBS', '70 - 110', '70 - 110', '60 - 100', '70', '110', 'GOD-POD'),
  (6, 'Serum Creatinine', '', 'BIOCHEMISTRY', 200.00, 'mg/dL', '', 'CREA', '0.7 - 1.3', '0.6 - 1.1', '0.3 - 0.7', '0.7|0.6', '1.3|1.1', 'Jaffe Kinetic'),
  (7, 'Urine Sugar', '', 'URINE ANALYSIS', 50.00, '', '', 'USUG', 'Nil', 'Nil', 'Nil', '', '', 'Benedict');

INSERT INTO testgroup (ID, GroupName, Section, GroupCode, Tests, Rate, `Show`, Comments) VALUES
  (1, 'CBC', 'HAEMATOLOGY', 'CBC', 'T1,T2,T3,T4,', 350.00, 1, '');

INSERT INTO DefaultValues (Test, Value, Section, `Default`) VALUES
  ('Urine Sugar', 'Nil', 'URINE ANALYSIS', 'yes'), ('Urine Sugar', 'Trace', 'URINE ANALYSIS', 'no');

INSERT INTO Doctors (Name, Address, Phone, Email) VALUES
  ('Anil Kumar', 'City Clinic, Kochi', '0484 200 201', 'anil@clinic.example'),
  ('Meera Nair', 'General Hospital, Kochi', '0484 200 202', '');

INSERT INTO Location (Location) VALUES ('Kochi'), ('Aluva'), ('Ernakulam');

INSERT INTO cDoctors (Name, Degree, Dept, RegNo, CTime, CDays, CFees, CRoom, FCDays, Status) VALUES
  ('Anil Kumar', 'MBBS, MD', 'General Medicine', 'TCMC 12345', '10 AM - 1 PM', 'Mon-Sat', 300.00, '2', 7, '1');
