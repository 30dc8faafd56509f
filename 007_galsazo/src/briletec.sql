-- The system database: one table for each table the code reads or writes, with the columns it uses,
-- and the rows a new install starts with. The build makes bin/briletec.dat (SQLite, opened through the
-- Jet connection string) from this file; nineorten.exe and the SQL admin window run it on a server.

CREATE TABLE AutomationAttr (
  AutoID INT PRIMARY KEY,
  AutoName VARCHAR(255),
  Owner VARCHAR(255),
  Parent INT
);

CREATE TABLE BlankReportAlert (
  BlankID INT PRIMARY KEY,
  Msg TEXT,
  PackID INT,
  ReportID INT,
  subject VARCHAR(255),
  [To] VARCHAR(255),
  [Type] VARCHAR(255)
);

CREATE TABLE BRILETECUsers (
  UserID VARCHAR(255) PRIMARY KEY,
  AutoLogin INT,
  FirstName VARCHAR(255),
  LastModBy VARCHAR(255),
  LastModDate DATETIME,
  LastName VARCHAR(255),
  Password VARCHAR(255),
  UserRole VARCHAR(255)
);

CREATE TABLE BurstAttr (
  BurstID INT PRIMARY KEY,
  ReportID INT,
  DestinationID INT,
  GroupValue VARCHAR(255),
  GroupColumn VARCHAR(255)
);

CREATE TABLE BurstingAttr (
  BurstID INT PRIMARY KEY,
  BurstType VARCHAR(255),
  DestinationID INT,
  GroupColumn VARCHAR(255),
  GroupValue VARCHAR(255),
  message TEXT,
  sendbcc VARCHAR(255),
  sendcc VARCHAR(255),
  sendto VARCHAR(255),
  subject VARCHAR(255)
);

CREATE TABLE CalendarAttr (
  CalendarID INT PRIMARY KEY,
  CalendarDate VARCHAR(255),
  CalendarName VARCHAR(255)
);

CREATE TABLE CodeGen (
  CodeValue INT
);

CREATE TABLE ContactAttr (
  ContactID INT PRIMARY KEY,
  ContactName VARCHAR(255),
  ContactType VARCHAR(255)
);

CREATE TABLE ContactDetail (
  DetailID INT PRIMARY KEY,
  ContactID INT,
  EmailAddress VARCHAR(255),
  faxnumber VARCHAR(255),
  phonenumber VARCHAR(255)
);

CREATE TABLE CustomSections (
  ReportID INT,
  SectionNo INT,
  Suppress INT
);

CREATE TABLE DataItems (
  ItemID INT PRIMARY KEY,
  AllowMultiple INT,
  constring TEXT,
  ItemName VARCHAR(255),
  MultipleSep VARCHAR(255),
  SQLQuery TEXT
);

CREATE TABLE DeferDeliveryAttr (
  DeferID INT PRIMARY KEY,
  DestinationID INT,
  DueDate DATETIME,
  filename VARCHAR(255),
  filepath VARCHAR(255)
);

CREATE TABLE DestinationAttr (
  DestinationID INT PRIMARY KEY,
  AdjustStamp INT,
  AppendDateTime INT,
  bcc VARCHAR(255),
  cc VARCHAR(255),
  [Collate] INT,
  Compress INT,
  Copies INT,
  customext VARCHAR(255),
  CustomName VARCHAR(255),
  DateTimeFormat VARCHAR(255),
  DeferBy VARCHAR(255),
  DeferDelivery INT,
  destinationname VARCHAR(255),
  DestinationType VARCHAR(255),
  DestOrderID INT,
  dunname VARCHAR(255),
  Embed INT,
  EnabledStatus INT DEFAULT 1,
  encryptzip INT,
  encryptzipcode VARCHAR(255),
  EncryptZipLevel INT,
  extras TEXT,
  ftppassword VARCHAR(255),
  ftppath VARCHAR(255),
  ftpserver VARCHAR(255),
  ftptype VARCHAR(255),
  ftpusername VARCHAR(255),
  HTMLSplit INT,
  IncludeAttach INT,
  MailFormat VARCHAR(255),
  message TEXT,
  Orientation VARCHAR(255),
  OutputFormat VARCHAR(255),
  outputpath VARCHAR(255),
  PackID INT,
  PageFrom INT,
  PageTo INT,
  PrinterDriver VARCHAR(255),
  PrinterName VARCHAR(255),
  PrinterPort VARCHAR(255),
  ReadReceipts INT,
  ReportID INT,
  sendto VARCHAR(255),
  SmartID INT,
  smtpserver VARCHAR(255),
  subject VARCHAR(255),
  UseBursting INT,
  usedun INT
);

CREATE TABLE DomainAttr (
  DomainID INT PRIMARY KEY,
  DomainName VARCHAR(255),
  LastModBy VARCHAR(255),
  LastModDate DATETIME,
  UserRole VARCHAR(255)
);

CREATE TABLE DynamicAttr (
  DynamicID INT PRIMARY KEY,
  constring TEXT,
  keycolumn VARCHAR(255),
  KeyParameter VARCHAR(255),
  PackID INT,
  Query TEXT,
  ReportID INT,
  UseSavedData INT
);

CREATE TABLE DynamicLink (
  LinkID INT PRIMARY KEY,
  constring TEXT,
  JoinColumn1 VARCHAR(255),
  JoinColumn2 VARCHAR(255),
  keycolumn VARCHAR(255),
  KeyParameter VARCHAR(255),
  LinkSQL TEXT,
  PackID INT,
  ReportID INT,
  Table1 VARCHAR(255),
  table2 VARCHAR(255),
  valuecolumn VARCHAR(255),
  WhereList TEXT
);

CREATE TABLE EmailLog (
  LogID INT PRIMARY KEY,
  DateSent DATETIME,
  ScheduleName VARCHAR(255),
  sendto VARCHAR(255),
  subject VARCHAR(255)
);

CREATE TABLE EventAttr (
  EventID INT PRIMARY KEY,
  Description VARCHAR(255),
  DisabledDate DATETIME,
  EventName VARCHAR(255),
  eventtype VARCHAR(255),
  filepath VARCHAR(255),
  firewhen VARCHAR(255),
  KeyWord VARCHAR(255),
  ModDateTime DATETIME,
  Owner VARCHAR(255),
  Parent INT,
  poppassword VARCHAR(255),
  popremove INT,
  popserver VARCHAR(255),
  popuserid VARCHAR(255),
  search1 VARCHAR(255),
  search2 VARCHAR(255),
  Status INT
);

CREATE TABLE EventAttr6 (
  EventID INT PRIMARY KEY,
  AnyAll VARCHAR(255),
  Description VARCHAR(255),
  DisabledDate DATETIME,
  EventName VARCHAR(255),
  ExecutionFlow VARCHAR(255),
  KeyWord VARCHAR(255),
  Owner VARCHAR(255),
  Parent INT,
  ScheduleType VARCHAR(255),
  Status INT
);

CREATE TABLE EventConditions (
  ConditionID INT PRIMARY KEY,
  AnyAll VARCHAR(255),
  ConditionName VARCHAR(255),
  conditiontype VARCHAR(255),
  connectionstring TEXT,
  DetectInserts INT,
  EventID INT,
  filepath VARCHAR(255),
  forwardmail INT,
  keycolumn VARCHAR(255),
  LastPolled DATETIME,
  OrderID INT,
  pollinginterval INT,
  poppassword VARCHAR(255),
  popremove INT,
  popserver VARCHAR(255),
  PopUser VARCHAR(255),
  redirectmail INT,
  redirectto VARCHAR(255),
  ReturnValue INT,
  searchcriteria TEXT
);

CREATE TABLE EventHistory (
  HistoryID INT PRIMARY KEY,
  errmsg TEXT,
  EventID INT,
  LastFired DATETIME,
  StartDate DATETIME,
  Status INT
);

CREATE TABLE EventSchedule (
  ID INT PRIMARY KEY,
  EventID INT,
  ScheduleID INT,
  ScheduleType VARCHAR(255),
  Status INT
);

CREATE TABLE EventSubAttr (
  EventSubID INT PRIMARY KEY,
  EventID INT,
  ParName VARCHAR(255),
  ParValue VARCHAR(255),
  ReportID INT
);

CREATE TABLE Folders (
  FolderID INT PRIMARY KEY,
  FolderName VARCHAR(255),
  Parent INT
);

CREATE TABLE FormulaAttr (
  FormulaName VARCHAR(255) PRIMARY KEY,
  formuladef TEXT
);

CREATE TABLE ForwardMailAttr (
  MailID INT PRIMARY KEY,
  attachments TEXT,
  ConditionID INT,
  mailbody TEXT,
  MailFormat VARCHAR(255),
  mailserver VARCHAR(255),
  mailsubject VARCHAR(255),
  sendbcc VARCHAR(255),
  sendcc VARCHAR(255),
  sendto VARCHAR(255)
);

CREATE TABLE GroupAttr (
  GroupID INT PRIMARY KEY,
  GroupDesc VARCHAR(255),
  GroupName VARCHAR(255)
);

CREATE TABLE GroupPermissions (
  PermID INT PRIMARY KEY,
  GroupID INT,
  PermDesc VARCHAR(255),
  permvalue INT
);

CREATE TABLE HouseKeepingAttr (
  HouseID INT PRIMARY KEY,
  AgeUnit VARCHAR(255),
  AgeValue INT,
  DestinationID INT
);

CREATE TABLE HouseKeepingPaths (
  EntryID INT PRIMARY KEY,
  FolderPath VARCHAR(255),
  KeepFor INT,
  KeepUnit VARCHAR(255)
);

CREATE TABLE PackageAttr (
  PackID INT PRIMARY KEY,
  AdjustPackageStamp INT,
  AssumeFail INT,
  CheckBlank INT,
  datetimestamp INT,
  Dynamic INT,
  DynamicTasks INT,
  FailOnOne INT,
  mergepdf INT,
  mergepdfname VARCHAR(255),
  MergeXL INT,
  MergeXLName VARCHAR(255),
  Owner VARCHAR(255),
  PackageName VARCHAR(255),
  Parent INT,
  Retry INT,
  stampformat VARCHAR(255),
  StaticDest INT
);

CREATE TABLE PackagedReportAttr (
  AttrID INT PRIMARY KEY,
  AdjustStamp INT,
  AppendDateTime INT,
  customext VARCHAR(255),
  CustomName VARCHAR(255),
  DateTimeFormat VARCHAR(255),
  DisabledDate DATETIME,
  OutputFormat VARCHAR(255),
  PackID INT,
  ReportID INT,
  Status INT
);

CREATE TABLE PackageOptions (
  OptionID INT PRIMARY KEY,
  canaccess INT,
  canassemble INT,
  cancopy INT,
  canedit INT,
  canfill INT,
  cannotes INT,
  canprint INT,
  canprintfull INT,
  ExcelPassword VARCHAR(255),
  infoauthor VARCHAR(255),
  infocreated VARCHAR(255),
  infokeywords VARCHAR(255),
  infoproducer VARCHAR(255),
  infosubject VARCHAR(255),
  infotitle VARCHAR(255),
  PackID INT,
  pdfpassword VARCHAR(255),
  pdfsecurity INT,
  pdfwatermark VARCHAR(255),
  ProtectExcel INT,
  userpassword VARCHAR(255)
);

CREATE TABLE PGPAttr (
  PGPID INT PRIMARY KEY,
  DestinationID INT,
  KeyLocation VARCHAR(255),
  KeyPassword VARCHAR(255),
  KeySize INT,
  KeyType VARCHAR(255),
  KeyUserID VARCHAR(255),
  pgpext VARCHAR(255)
);

CREATE TABLE PrinterAttr (
  PrinterID INT PRIMARY KEY,
  [Collate] INT,
  Copies INT,
  DestinationID INT,
  Orientation VARCHAR(255),
  PageFrom INT,
  PagesPerReport INT,
  PageTo INT,
  PaperSize VARCHAR(255),
  PaperSource VARCHAR(255),
  PrinterDriver VARCHAR(255),
  PrinterName VARCHAR(255),
  PrinterPort VARCHAR(255),
  PrintMethod VARCHAR(255),
  ReportID INT
);

CREATE TABLE ReadReceiptsAttr (
  ReceiptID INT PRIMARY KEY,
  DestinationID INT,
  [repeat] INT,
  repeatevery INT,
  waitlength INT
);

CREATE TABLE ReadReceiptsLog (
  LogID INT PRIMARY KEY,
  DestinationID INT,
  EmailSubject VARCHAR(255),
  EntryDate DATETIME,
  LastCheck DATETIME,
  NextCheck DATETIME,
  RRStatus VARCHAR(255),
  SentTo VARCHAR(255)
);

CREATE TABLE RefresherAttr (
  RefreshID INT PRIMARY KEY,
  Frequency VARCHAR(255),
  LastRun DATETIME,
  NextRun DATETIME,
  ObjectID INT,
  objectname VARCHAR(255),
  ObjectType VARCHAR(255),
  repeatevery INT,
  StartTime VARCHAR(255)
);

CREATE TABLE RemoteSysAttr (
  RemoteID INT PRIMARY KEY,
  AutoConnect INT,
  livepath VARCHAR(255),
  pcname VARCHAR(255),
  username VARCHAR(255),
  userpassword VARCHAR(255)
);

CREATE TABLE ReportAttr (
  ReportID INT PRIMARY KEY,
  AssumeFail INT,
  AutoRefresh INT,
  BurstGroup VARCHAR(255),
  Bursting INT,
  CachePath VARCHAR(255),
  CheckBlank INT,
  DatabasePath VARCHAR(255),
  Dynamic INT DEFAULT 0,
  DynamicTasks INT,
  ExcelBurst INT,
  LastRefreshed DATETIME,
  Owner VARCHAR(255),
  PackID INT,
  PackOrderID INT,
  Parent INT,
  ReportName VARCHAR(255),
  ReportTitle VARCHAR(255),
  Retry INT,
  RptDatabase VARCHAR(255),
  RptDatabaseType VARCHAR(255),
  RptPassword VARCHAR(255),
  RptServer VARCHAR(255),
  RptUserID VARCHAR(255),
  SelectionFormula TEXT,
  StaticDest INT,
  UseLogin INT,
  UseSavedData INT
);

CREATE TABLE ReportOptions (
  OptionID INT PRIMARY KEY,
  canaccess INT,
  canassemble INT,
  cancopy INT,
  canedit INT,
  canfill INT,
  cannotes INT,
  canprint INT,
  canprintfull INT,
  CharPerInch INT,
  colwidth VARCHAR(255),
  ConvertDate INT,
  CrystalFieldType VARCHAR(255),
  DestinationID INT,
  excelburstcolumn VARCHAR(255),
  excelbursting INT,
  ExcelPassword VARCHAR(255),
  ExcelPHPF VARCHAR(255),
  ExcelShowGrid INT,
  ExportHF INT,
  HTMLMerge INT,
  HTMLNavigator INT,
  infoauthor VARCHAR(255),
  infocreated VARCHAR(255),
  infokeywords VARCHAR(255),
  infoproducer VARCHAR(255),
  infosubject VARCHAR(255),
  infotitle VARCHAR(255),
  KeepDateFormats INT,
  KeepNoFormats INT,
  LinesPerPage INT,
  odbc VARCHAR(255),
  PageBreak INT,
  PageFrom INT,
  PageTo INT,
  pdfbookmarks INT,
  pdfpassword VARCHAR(255),
  pdfsecurity INT,
  pdfwatermark VARCHAR(255),
  ProtectExcel INT,
  ReportID INT,
  scharacter VARCHAR(255),
  sDelimiter VARCHAR(255),
  tablename VARCHAR(255),
  userpassword VARCHAR(255),
  WorkSheetName VARCHAR(255)
);

CREATE TABLE ReportParameter (
  ParID INT PRIMARY KEY,
  ParName VARCHAR(255),
  ParNull INT,
  ParType INT,
  ParValue VARCHAR(255),
  ReportID INT
);

CREATE TABLE ReportSnapshots (
  SnapID INT PRIMARY KEY,
  KeepSnap INT,
  PackID INT,
  ReportID INT
);

CREATE TABLE ReportTable (
  RptTableID INT PRIMARY KEY,
  ReportID INT,
  RptDatabase VARCHAR(255),
  RptDatabaseType VARCHAR(255),
  RptPassword VARCHAR(255),
  RptServer VARCHAR(255),
  RptUserID VARCHAR(255),
  tablename VARCHAR(255)
);

CREATE TABLE ScheduleAttr (
  ScheduleID INT PRIMARY KEY,
  AutoID INT DEFAULT 0,
  CalendarName VARCHAR(255),
  Description VARCHAR(255),
  DisabledDate DATETIME,
  EndDate DATETIME,
  ExceptionCalendar VARCHAR(255),
  Frequency VARCHAR(255),
  KeyWord VARCHAR(255),
  NextRun DATETIME,
  PackID INT DEFAULT 0,
  [repeat] INT,
  RepeatInterval VARCHAR(255),
  RepeatUntil VARCHAR(255),
  ReportID INT DEFAULT 0,
  SmartID INT,
  StartDate DATETIME,
  StartTime VARCHAR(255),
  Status INT,
  UseException INT
);

CREATE TABLE ScheduleHistory (
  HistoryID INT PRIMARY KEY,
  AutoID INT,
  EntryDate DATETIME,
  errmsg TEXT,
  PackID INT,
  ReportID INT,
  SmartID INT,
  StartDate DATETIME,
  Success INT
);

CREATE TABLE ScheduleOptions (
  OptionID INT PRIMARY KEY,
  DayNo INT,
  monthsin VARCHAR(255),
  ncount INT,
  ScheduleID INT,
  ScheduleType VARCHAR(255),
  UseOptions INT,
  WeekNo INT
);

CREATE TABLE SendWait (
  QueueNumber INT PRIMARY KEY,
  addresses TEXT,
  attach TEXT,
  body TEXT,
  DestinationID INT,
  EmbedFile VARCHAR(255),
  extras TEXT,
  filelist TEXT,
  inbody VARCHAR(255),
  IncludeAttach INT,
  LastAttempt DATETIME,
  LastResult VARCHAR(255),
  MailFormat VARCHAR(255),
  numattach VARCHAR(255),
  ReadReceipt INT,
  sendbcc VARCHAR(255),
  sendcc VARCHAR(255),
  sendtype VARCHAR(255),
  sformat VARCHAR(255),
  smtpname VARCHAR(255),
  sname VARCHAR(255),
  subject VARCHAR(255)
);

CREATE TABLE Slaves (
  SlaveID INT PRIMARY KEY,
  IPAddress VARCHAR(255),
  slavename VARCHAR(255),
  SlavePath VARCHAR(255)
);

CREATE TABLE SmartFolderAttr (
  SmartDefID INT PRIMARY KEY,
  SmartColumn VARCHAR(255),
  SmartCriteria TEXT,
  SmartID INT
);

CREATE TABLE SmartFolders (
  SmartID INT PRIMARY KEY,
  Owner VARCHAR(255),
  SmartDesc VARCHAR(255),
  SmartName VARCHAR(255),
  SmartType VARCHAR(255)
);

CREATE TABLE SMTPServers (
  SMTPID INT PRIMARY KEY,
  IsBackup INT,
  smtpname VARCHAR(255),
  smtppassword VARCHAR(255),
  smtpsenderaddress VARCHAR(255),
  smtpsendername VARCHAR(255),
  smtpserver VARCHAR(255),
  smtptimeout INT,
  smtpuser VARCHAR(255)
);

CREATE TABLE SnapshotsAttr (
  AttrID INT PRIMARY KEY,
  datecreated DATETIME,
  ExecID INT,
  PackID INT,
  ReportID INT,
  SnapPath VARCHAR(255)
);

CREATE TABLE StampAttr (
  StampID INT PRIMARY KEY,
  fontdetails TEXT,
  ForeignID INT,
  HorizontalPos VARCHAR(255),
  ImageFile VARCHAR(255),
  OverlayUnderlay VARCHAR(255),
  StampAngle VARCHAR(255),
  StampType VARCHAR(255),
  VerticalPos VARCHAR(255)
);

CREATE TABLE SubReportLogin (
  SubLoginID INT PRIMARY KEY,
  ReportID INT,
  RptDatabase VARCHAR(255),
  RptPassword VARCHAR(255),
  RptServer VARCHAR(255),
  RptUserID VARCHAR(255),
  SubName VARCHAR(255)
);

CREATE TABLE SubReportParameters (
  SubParID INT PRIMARY KEY,
  ParName VARCHAR(255),
  ParNull INT,
  ParType INT,
  ParValue VARCHAR(255),
  ReportID INT,
  SubName VARCHAR(255)
);

CREATE TABLE SubReportTable (
  RptTableID INT PRIMARY KEY,
  ReportID INT,
  RptDatabase VARCHAR(255),
  RptDatabaseType VARCHAR(255),
  RptPassword VARCHAR(255),
  RptServer VARCHAR(255),
  RptUserID VARCHAR(255),
  SubReportName VARCHAR(255),
  tablename VARCHAR(255)
);

CREATE TABLE SystemFolders (
  FolderID INT PRIMARY KEY,
  FolderName VARCHAR(255),
  FolderSQL TEXT
);

CREATE TABLE TaskManager (
  MonitorID INT PRIMARY KEY,
  AutoID INT,
  EntryDate DATETIME,
  PackID INT,
  pcname VARCHAR(255),
  ReportID INT,
  Status INT
);

CREATE TABLE TaskOptions (
  OptionID INT PRIMARY KEY,
  canaccess INT,
  canassemble INT,
  cancopy INT,
  canedit INT,
  canfill INT,
  cannotes INT,
  canprint INT,
  canprintfull INT,
  infoauthor VARCHAR(255),
  infocreated VARCHAR(255),
  infokeywords VARCHAR(255),
  infoproducer VARCHAR(255),
  infosubject VARCHAR(255),
  infotitle VARCHAR(255),
  pdfpassword VARCHAR(255),
  pdfsecurity INT,
  pdfwatermark VARCHAR(255),
  TaskID INT,
  userpassword VARCHAR(255)
);

CREATE TABLE Tasks (
  TaskID INT PRIMARY KEY,
  AfterType VARCHAR(255) DEFAULT 'Delivery',
  bcc VARCHAR(255),
  cc VARCHAR(255),
  filelist TEXT,
  FTPDirectory VARCHAR(255),
  ftppassword VARCHAR(255),
  FTPPort INT,
  ftpserver VARCHAR(255),
  ftptype VARCHAR(255),
  ftpuser VARCHAR(255),
  Msg TEXT,
  OrderID INT,
  PauseInt INT,
  PrinterName VARCHAR(255),
  ProgramParameters TEXT,
  ProgramPath VARCHAR(255),
  ReplaceFiles INT,
  RunWhen VARCHAR(255) DEFAULT 'AFTER',
  ScheduleID INT,
  sendto VARCHAR(255),
  subject VARCHAR(255),
  TaskName VARCHAR(255),
  TaskType VARCHAR(255),
  WindowStyle VARCHAR(255)
);

CREATE TABLE ThreadManager (
  AutoID INT,
  EntryDate DATETIME,
  EventID INT,
  PackID INT,
  ReportID INT,
  SmartID INT
);

CREATE TABLE UserColumns (
  ColumnID INT PRIMARY KEY,
  caption VARCHAR(255),
  datacolumn VARCHAR(255),
  Owner VARCHAR(255)
);

CREATE TABLE UserView (
  ViewID INT PRIMARY KEY,
  AutoID INT,
  EventID INT,
  FolderID INT,
  PackID INT,
  ReportID INT,
  SmartID INT,
  UserID VARCHAR(255)
);

INSERT INTO CodeGen (CodeValue) VALUES (10000);
INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (1, 'Daily', 0);
INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (2, 'Weekly', 0);
INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (3, 'Monthly', 0);
INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (4, 'Yearly', 0);
INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (5, 'Custom', 0);
