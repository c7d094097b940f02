-- The program's database on SQLite, run by SQLServerDatabase when the database file is missing.
-- Only the tables and columns that the start and BelroVan.Business.Utility read and write.
-- Column types use the SQL Server names, so the data tables get the same .NET column types.

CREATE TABLE SystemParam (
    SystemParamID INTEGER PRIMARY KEY,
    CurrencySymbol nvarchar(5) NOT NULL DEFAULT '$',
    ReportsCurrencySymbol nvarchar(5) NULL,
    TimeFormat nvarchar(20) NULL,
    DateFormat nvarchar(20) NULL,
    HomeCurrencyID int NOT NULL DEFAULT 1,
    LangID int NOT NULL DEFAULT 1,
    PaperSizeID int NOT NULL DEFAULT 1,
    AuditDate datetime NOT NULL,
    CurrencyFactor decimal(19,4) NULL,
    IsWorldHotelsActive bit NOT NULL DEFAULT 0,
    AllowAddCLFromRes bit NOT NULL DEFAULT 0,
    AllowPostPreCheckIn bit NOT NULL DEFAULT 0,
    IsEmailReq4DirectCheckIn bit NOT NULL DEFAULT 0,
    IsPrePrintedPaper bit NOT NULL DEFAULT 0,
    IsMexicoPrintInvoiceDetail bit NOT NULL DEFAULT 0,
    AllocDropCode nvarchar(10) NULL,
    AllocDropDays nvarchar(10) NULL,
    LeastUsedRoomNumberDays int NOT NULL DEFAULT 0,
    IsWkndSun bit NOT NULL DEFAULT 0,
    IsWkndMon bit NOT NULL DEFAULT 0,
    IsWkndTue bit NOT NULL DEFAULT 0,
    IsWkndWed bit NOT NULL DEFAULT 0,
    IsWkndThu bit NOT NULL DEFAULT 0,
    IsWkndFri bit NOT NULL DEFAULT 1,
    IsWkndSat bit NOT NULL DEFAULT 1,
    RemoveConfNumMonths int NOT NULL DEFAULT 0,
    TelephoneFormat int NOT NULL DEFAULT 0,
    WeekStartsOn int NOT NULL DEFAULT 1,
    SerialNum nvarchar(50) NULL,
    ProductKey nvarchar(255) NULL,
    PropertyID nvarchar(20) NULL,
    DBVersion nvarchar(20) NULL,
    AutoLogOff int NOT NULL DEFAULT 0,
    SharePath nvarchar(255) NULL,
    BackupPath nvarchar(255) NULL,
    BackupCopyPath nvarchar(255) NULL
);

INSERT INTO SystemParam (SystemParamID, CurrencySymbol, ReportsCurrencySymbol, TimeFormat, DateFormat, HomeCurrencyID, LangID, PaperSizeID, AuditDate)
VALUES (1, '$', NULL, NULL, 'MM/DD/YY', 1, 1, 1, date('now', 'localtime', '-1 day'));

CREATE TABLE PropertyInfo (
    PropertyInfoID INTEGER PRIMARY KEY,
    PropertyName nvarchar(100) NOT NULL DEFAULT '',
    Address1 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    Country nvarchar(50) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    Email nvarchar(100) NULL,
    WebAddress nvarchar(100) NULL,
    TaxID nvarchar(30) NULL
);

INSERT INTO PropertyInfo (PropertyInfoID, PropertyName) VALUES (1, '');

CREATE TABLE AccountingPeriod (
    AcctPeriodID INTEGER PRIMARY KEY,
    StartDate datetime NOT NULL,
    EndDate datetime NOT NULL
);

INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate)
VALUES (1, date('now', 'localtime', 'start of month'), date('now', 'localtime', 'start of month', '+1 month', '-1 day'));

-- The machine that runs the device server (ServerIP holds its name).
CREATE TABLE DeviceSRV (
    DeviceSRVID INTEGER PRIMARY KEY,
    ServerIP nvarchar(100) NOT NULL DEFAULT '',
    AutoRestart bit NOT NULL DEFAULT 0
);

INSERT INTO DeviceSRV (DeviceSRVID, ServerIP) VALUES (1, '');

CREATE TABLE SecEmployee (
    EmployeeID INTEGER PRIMARY KEY,
    EmpLogIn nvarchar(50) NOT NULL,
    Password nvarchar(50) NOT NULL DEFAULT '',
    FirstName nvarchar(50) NULL,
    LastName nvarchar(50) NULL,
    StatusActive bit NOT NULL DEFAULT 1,
    Supervisor bit NOT NULL DEFAULT 0,
    LanguagePrefID int NOT NULL DEFAULT 1,
    LockedOutDate datetime NULL
);

CREATE TABLE SecurityLog (
    SecurityLogID INTEGER PRIMARY KEY AUTOINCREMENT,
    LogDateTime datetime NOT NULL,
    Description nvarchar(500) NOT NULL,
    EmployeeID int NOT NULL,
    SupervisorID int NOT NULL,
    RefID int NOT NULL,
    IsSuccess bit NOT NULL,
    SecLogType int NOT NULL,
    MachineName nvarchar(100) NULL
);

CREATE TABLE Country (
    CountryID INTEGER PRIMARY KEY,
    CountryCode nvarchar(2) NOT NULL,
    CountryCode3 nvarchar(3) NOT NULL,
    CountryName nvarchar(100) NOT NULL
);

INSERT INTO Country (CountryID, CountryCode, CountryCode3, CountryName) VALUES (1, 'US', 'USA', 'United States'), (31, 'CA', 'CAN', 'Canada');

CREATE TABLE ZipCode (
    ZipCodeID INTEGER PRIMARY KEY,
    Zip nvarchar(10) NOT NULL,
    City nvarchar(50) NOT NULL,
    State nvarchar(50) NOT NULL,
    CountryID int NOT NULL
);

CREATE TABLE UKPostCode (
    UKPostCodeID INTEGER PRIMARY KEY,
    PostCode nvarchar(10) NOT NULL,
    Addr1 nvarchar(100) NOT NULL DEFAULT '',
    Addr2 nvarchar(100) NOT NULL DEFAULT '',
    City nvarchar(50) NOT NULL DEFAULT ''
);

-- Payment terms of a city ledger account.
CREATE TABLE CityLedger (
    CLID INTEGER PRIMARY KEY,
    PaymentTerms int NOT NULL DEFAULT 30,
    IsEndOfMonth bit NOT NULL DEFAULT 0
);

-- Subject and body of the e-mails sent with letters, by language (MailType: MailConfirm, MailCancel).
CREATE TABLE MailText (
    MailTextID INTEGER PRIMARY KEY,
    LangID int NOT NULL,
    MailType nvarchar(20) NOT NULL,
    Subject nvarchar(200) NOT NULL DEFAULT '',
    Body nvarchar(4000) NOT NULL DEFAULT ''
);

INSERT INTO MailText (LangID, MailType, Subject, Body) VALUES
    (1, 'MailConfirm', 'Confirmation', 'Please find your confirmation attached.'),
    (1, 'MailCancel', 'Cancellation', 'Please find your cancellation attached.');

-- The one row of settings for letters e-mailed to guests automatically.
CREATE TABLE AutoSendGuestLetterInfo (
    ASend_GuestArrRem bit NOT NULL DEFAULT 0,
    EmailSub_GuestArrRem nvarchar(200) NULL,
    Days_GuestArrRem int NULL,
    CusLetterId_GuestArrRem int NULL,
    ASend_CancelRegrLet bit NOT NULL DEFAULT 0,
    EmailSub_CancelRegrLet nvarchar(200) NULL,
    Days_CancelRegrLet int NULL,
    CusLetterId_CancelRegrLet int NULL,
    ASend_ThanksLetter bit NOT NULL DEFAULT 0,
    EmailSub_ThanksLetter nvarchar(200) NULL,
    Days_ThanksLetter int NULL,
    CusLetterId_ThanksLetter int NULL,
    ASend_BirthDayLetter bit NOT NULL DEFAULT 0,
    EmailSub_BirthDayLetter nvarchar(200) NULL,
    Days_BirthDayLetter int NULL,
    CusLetterId_BirthDayLetter int NULL
);

-- Texts of the screens by language (read by TranslationModel); a phrase with no row stays as written.
CREATE TABLE Translation (
    TranslationID INTEGER PRIMARY KEY,
    LanguageID int NOT NULL,
    Phrase nvarchar(500) NOT NULL,
    TranslatedText nvarchar(500) NOT NULL
);
