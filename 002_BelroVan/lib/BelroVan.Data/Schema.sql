-- The program's database, written as SQL Server reads it; SQLServerDatabase runs it on SQLite (translating as it does the
-- program's own SQL) when the database file is missing: the tables and columns that the jobs read and write, the rows
-- the start needs, the views the program names and a few triggers.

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
    BackupCopyPath nvarchar(255) NULL,
    -- The settings for letters e-mailed to guests automatically (the night audit sends them).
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
    CusLetterId_BirthDayLetter int NULL,
    -- Whether CRS amounts in the interface's currency are converted at SystemParam.CurrencyFactor.
    ConvertCurrency bit NOT NULL DEFAULT 0,
    -- Minimum night stays kept per room type; restrictions applied at rate level (both for the CRS interfaces).
    MinNightByRT bit NOT NULL DEFAULT 0,
    RateLevelEnabled bit NOT NULL DEFAULT 0,
    -- Management, Maintenance, SAM, revenue management and device interface setup
    -- (BelroVan.Business Management folder). Rate limits of the rate screens:
    FixedDiscountMax decimal(19,4) NOT NULL DEFAULT 0,
    FixedDiscountMin decimal(19,4) NOT NULL DEFAULT 0,
    FixedDiscountDelta decimal(19,4) NOT NULL DEFAULT 50,
    SuppressMtdYtd bit NOT NULL DEFAULT 0,
    NAVarFormat int NOT NULL DEFAULT 0,
    NightCounter int NOT NULL DEFAULT 0,
    DaysWOConn int NOT NULL DEFAULT 0,
    DaysToUpgrade int NULL,
    wsURL nvarchar(255) NULL,
    -- Front office settings: the supervisor password that overrides availability and stay rules
    -- (none: no override) and whether the first night is posted at check-in.
    OverridePassword nvarchar(50) NULL,
    PostRoomTaxOnCheckIn bit NOT NULL DEFAULT 0,
    -- System settings the screens read through Management.GetSystemParam.
    TaxInclusive bit NOT NULL DEFAULT 0,
    TaxName nvarchar(20) NULL,
    NumberAcctPeriods int NOT NULL DEFAULT 12,
    SetRoomDirtyOnCheckOut bit NOT NULL DEFAULT 1,
    SMTP_Server nvarchar(100) NULL,
    SystemDate datetime NULL,
    -- A house account on the guest ledger (its folio shows as a guest's).
    -- Folio printing (serial numbers, clerk code), the card resettle password and the default travel agent commissions.
    UseSerialNumbers bit NOT NULL DEFAULT 0,
    AppendFolioToSerialNumber bit NOT NULL DEFAULT 0,
    SupressCodeClerk bit NOT NULL DEFAULT 0,
    CCResettlePwd nvarchar(255) NULL,
    TADefCommRegular decimal(19,4) NOT NULL DEFAULT 0,
    TADefCommInHouse decimal(19,4) NOT NULL DEFAULT 0,
    RsToAlterGrpAlloc bit NOT NULL DEFAULT 0,
    merch_id nvarchar(50) NULL,
    term_id nvarchar(50) NULL,
    -- Whether the guest's company prints on the folio, registration card and letters (the folio's and letters' SQL reads it).
    PrintCompanyOnGuestForms bit NOT NULL DEFAULT 0,
    -- Front office screens: the settings, tables and columns that the front office's screens read and write and
    -- that no block above holds. The guest's address fields that a reservation and a group must have (Management's parameters).
    IsReqAddress1 bit NOT NULL DEFAULT 0,
    IsReqAddress2 bit NOT NULL DEFAULT 0,
    IsReqCity bit NOT NULL DEFAULT 0,
    IsReqState bit NOT NULL DEFAULT 0,
    IsReqPostalCode bit NOT NULL DEFAULT 0,
    IsReqPhoneNum bit NOT NULL DEFAULT 0,
    EmailReq4DirectCheckIn bit NOT NULL DEFAULT 0,
    MarketRequired bit NOT NULL DEFAULT 0,
    MarketDefault int NULL,
    ReferralRequired bit NOT NULL DEFAULT 0,
    ReferralDefault int NULL,
    ReasonRequired bit NOT NULL DEFAULT 0,
    ReasonDefault int NULL,
    MaxLateCheckoutTime nvarchar(20) NULL,
    RmTaxPstOnChkIn bit NOT NULL DEFAULT 0,
    SupressFolioCodeCLerk bit NOT NULL DEFAULT 0,
    CancelDays int NOT NULL DEFAULT 0,
    TaxExemptComps bit NOT NULL DEFAULT 0,
    TaxExemptFreeNights bit NOT NULL DEFAULT 0,
    TaxExemptDays int NULL,
    EffectiveRevTaxInclusiveDate datetime NULL,
    EffectiveRevTaxInclusiveNewPercent decimal(9,4) NULL,
    MonthlyIsCal bit NOT NULL DEFAULT 1,
    MonthlyNumDays int NOT NULL DEFAULT 0,
    -- The management set-up screens' settings that the schema above lacks (the property's parameters, taxes, yield and
    -- rate settings; its mailing and dealer address), with the values a new database starts with.
    BudgetComparison int NOT NULL DEFAULT 1,
    FinancialComparison int NOT NULL DEFAULT 1,
    ForecastComparisons int NOT NULL DEFAULT 0,
    DepForfeitType int NOT NULL DEFAULT 0,
    VarFmt int NOT NULL DEFAULT 0,
    OwnerStatements bit NOT NULL DEFAULT 0,
    RoomRevDistrib bit NOT NULL DEFAULT 0,
    Purge_Financial_Years int NULL,
    Purge_Reservation_Years int NULL,
    DaysToPurgeCC int NOT NULL DEFAULT 365,
    DaysToPurgeDL int NOT NULL DEFAULT 0,
    DaysForLeastUsedRm int NOT NULL DEFAULT 0,
    MCI_Cutoff nvarchar(20) NULL,
    FreeNightAcctCode int NULL,
    GLControlAcctID int NULL,
    IsMexTax bit NOT NULL DEFAULT 0,
    ItalyLocal bit NOT NULL DEFAULT 0,
    OmitCityLookup bit NOT NULL DEFAULT 0,
    OmitRoomType bit NOT NULL DEFAULT 0,
    RMSOverride bit NOT NULL DEFAULT 0,
    RefundsOverAmt decimal(19,4) NULL,
    FoliosPerInvoice int NULL,
    HTMLActivityTextFontName nvarchar(50) NULL,
    HTMLActivityTextFontSize decimal(19,4) NULL,
    HTMLActivityTextFontColor nvarchar(20) NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    YieldMgt bit NOT NULL DEFAULT 0,
    TierByRT bit NOT NULL DEFAULT 0,
    TierBySeason bit NOT NULL DEFAULT 0,
    TotalOcc bit NOT NULL DEFAULT 0,
    IgnoreOOO bit NOT NULL DEFAULT 0,
    IncludeNotPickedUp bit NOT NULL DEFAULT 0,
    IncludeRmTaxAll bit NOT NULL DEFAULT 0,
    LanguagePreference int NOT NULL DEFAULT 1,
    ResOverridePassword nvarchar(50) NULL,
    InterDialingDigits nvarchar(10) NULL,
    LongDistanceDigits nvarchar(10) NULL,
    DepForfeitAmt money NULL,
    FreeNightEquals int NULL,
    FreeNightExpires int NULL,
    wsActive bit NOT NULL DEFAULT 0,
    wsAutoUpgradeURL nvarchar(200) NULL,
    DepForfeitCodeID int NULL,
    LocalConvertCode nvarchar(5) NULL,
    LocalConvertFactor decimal(19,6) NOT NULL DEFAULT 1,
    SMTP_Port int NULL,
    SMTP_Security int NULL,
    SMTP_UserName nvarchar(100) NULL,
    SMTP_UserPassword nvarchar(100) NULL,
    SerialNumber int NULL,
    [LeastUsedRoom#Days] bit NOT NULL DEFAULT 0
);

-- DBVersion: the version the database is installed with, the program's build (its assemblies' version 1.0.0.0, which the
-- night audit reports to the corporate service as the property's Version); the service's upgrades are those newer than it.
INSERT INTO SystemParam (SystemParamID, CurrencySymbol, ReportsCurrencySymbol, TimeFormat, DateFormat, HomeCurrencyID, LangID, PaperSizeID, AuditDate, DBVersion)
VALUES (1, '$', NULL, NULL, 'MM/DD/YY', 1, 1, 1, CONVERT(date, DATEADD(day, -1, GETDATE())), '1.0.0.0');

CREATE TABLE PropertyInfo (
    PropertyInfoID INTEGER PRIMARY KEY,
    PropertyName nvarchar(100) NOT NULL DEFAULT '',
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    Country int NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    Email nvarchar(100) NULL,
    WebAddress nvarchar(100) NULL,
    TaxID nvarchar(30) NULL,
    -- Sales & marketing, management, revenue management and point of sale screens: the property's mailing and
    -- dealer addresses, and the settings the set-up screens keep in SystemParam.
    PropertyID nvarchar(20) NULL,
    MailAddr1 nvarchar(100) NULL,
    MailAddr2 nvarchar(100) NULL,
    MailCity nvarchar(50) NULL,
    MailState nvarchar(50) NULL,
    MailZip nvarchar(20) NULL,
    MailCountry int NULL,
    CountryCode nvarchar(5) NULL,
    TelExt nvarchar(10) NULL,
    TollFree nvarchar(30) NULL,
    FaxCountryCode nvarchar(5) NULL,
    FaxAreaCode nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxExt nvarchar(10) NULL,
    DealerName nvarchar(100) NULL,
    DealerAddr1 nvarchar(100) NULL,
    DealerAddr2 nvarchar(100) NULL,
    DealerCity nvarchar(50) NULL,
    DealerState nvarchar(50) NULL,
    DealerZip nvarchar(20) NULL,
    DealerCountry int NULL,
    DealerContactName nvarchar(100) NULL,
    DealerCountryCode nvarchar(5) NULL,
    DealerAreaCode nvarchar(10) NULL,
    DealerTel nvarchar(30) NULL,
    DealerTelExt nvarchar(10) NULL,
    DealerFaxCountry nvarchar(5) NULL,
    DealerFaxAreaCode nvarchar(10) NULL,
    DealerFax nvarchar(30) NULL,
    DealerFaxExt nvarchar(10) NULL,
    DealerEmail nvarchar(100) NULL,
    DealerWeb nvarchar(100) NULL
);

-- The property's country: Country is its CountryID (an int, as the property screen stores it and the screens and
-- printed forms read it), the United States, whose currency (USD, '$') and date format (MM/DD/YY) the start's other
-- rows carry.
INSERT INTO PropertyInfo (PropertyInfoID, PropertyName, Country) VALUES (1, '', 1);

CREATE TABLE AccountingPeriod (
    AcctPeriodID INTEGER PRIMARY KEY,
    StartDate datetime NOT NULL,
    EndDate datetime NOT NULL
);

INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate)
VALUES (1, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1), EOMONTH(GETDATE()));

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
    LockedOutDate datetime NULL,
    -- The employee's department (the staff schedule, the log book, the department lists).
    DeptID int NULL,
    -- An employee's front desk ID at the TwoWay CRS; a source's rate and tax settings.
    BW_FDI nvarchar(3) NULL,
    ONCALL_GuestTexts bit NOT NULL DEFAULT 0,
    ONCALL_SpecialRequests bit NOT NULL DEFAULT 0,
    ONCALL_Management bit NOT NULL DEFAULT 0,
    ONCALL_911 bit NOT NULL DEFAULT 0,
    ONCALL_HouseKeeping bit NOT NULL DEFAULT 0,
    ONCALL_Maintenance bit NOT NULL DEFAULT 0,
    CELL_PHONE nvarchar(30) NULL,
    CELL_CARRIER_ID int NULL,
    PasswordMask nvarchar(12) NULL,
    CanExit bit NOT NULL DEFAULT 0,
    AllowRateOverRide bit NOT NULL DEFAULT 0,
    BackupFail bit NOT NULL DEFAULT 0,
    CCnotSettle bit NOT NULL DEFAULT 0,
    Password1 nvarchar(50) NULL,
    Password2 nvarchar(50) NULL,
    Password3 nvarchar(50) NULL,
    Password4 nvarchar(50) NULL,
    PasswordDate datetime NULL,
    SMS_TurnOn bit NOT NULL DEFAULT 0,
    SMS_HSKP bit NOT NULL DEFAULT 0,
    SMS_MAINT bit NOT NULL DEFAULT 0,
    SMS_MGMT bit NOT NULL DEFAULT 0
);

CREATE TABLE SecurityLog (
    SecurityLogID int IDENTITY(1,1) PRIMARY KEY,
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
    CountryName nvarchar(100) NOT NULL,
    -- The codes of the countries for the Italian tax office (IRCode) and police reports, and
    -- whether a country is black-listed (Spesometro) or in the European Union.
    ISOCode nvarchar(3) NULL,
    IRCode nvarchar(10) NULL,
    ItalyPoliceCode nvarchar(20) NULL,
    IsBlackListed bit NOT NULL DEFAULT 0,
    IsEU bit NOT NULL DEFAULT 0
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
    IsEndOfMonth bit NOT NULL DEFAULT 0,
    CLAcct nvarchar(20) NULL,
    Company nvarchar(100) NULL,
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxAreaCode nvarchar(10) NULL,
    FaxExt nvarchar(10) NULL,
    Email nvarchar(100) NULL,
    ContactFName nvarchar(50) NULL,
    ContactLName nvarchar(50) NULL,
    BillAddr1 nvarchar(100) NULL,
    BillAddr2 nvarchar(100) NULL,
    BillCity nvarchar(50) NULL,
    BillState nvarchar(50) NULL,
    BillZip nvarchar(20) NULL,
    BillCountryID int NULL,
    BillAll bit NOT NULL DEFAULT 0,
    CreditLimit decimal(19,4) NOT NULL DEFAULT 0,
    EMailInvoices bit NOT NULL DEFAULT 0,
    MemberCodeID int NULL,
    StatusActive bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    TaxStatus int NOT NULL DEFAULT 0,
    TaxNumber nvarchar(30) NULL,
    VATNumber nvarchar(30) NULL,
    DocType nvarchar(1) NULL,
    CLLanguage int NULL,
    Remarks nvarchar(500) NULL,
    EndOfMonth bit NOT NULL DEFAULT 0,
    TermTypeID int NULL,
    NetDiscount decimal(19,4) NULL,
    DiscWithinDays int NULL,
    SplitPayment bit NOT NULL DEFAULT 0,
    AllowOverRide bit NOT NULL DEFAULT 0,
    OverrideRateWkday decimal(19,4) NULL,
    OverrideRateWkEnd decimal(19,4) NULL,
    AllowedtoBook1 nvarchar(30) NULL,
    AllowedtoBook2 nvarchar(30) NULL,
    AllowedtoBook3 nvarchar(30) NULL,
    PhoneTypeID1 int NULL,
    PhoneTypeID2 int NULL,
    RevTaxExemptCodeID int NULL,
    SalesTaxExemptCodeID int NULL,
    ExemptFixedFee bit NOT NULL DEFAULT 0,
    ExemptFlatTax bit NOT NULL DEFAULT 0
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


-- Texts of the screens by language (read by TranslationModel); a phrase with no row stays as written.
CREATE TABLE Translation (
    TranslationID INTEGER PRIMARY KEY,
    LanguageID int NOT NULL,
    Phrase nvarchar(500) NOT NULL,
    TranslatedText nvarchar(500) NOT NULL
);

-- The tables of the BelroVan.Data repositories and the BelroVan.Shared services.

-- Italy electronic invoice: the property's settings and each city ledger account's, as name/value rows
CREATE TABLE ItalyEI_Config (
    Name TEXT NOT NULL PRIMARY KEY,
    Value TEXT
);
CREATE TABLE ItalyEI_CLConfig (
    CLID INTEGER NOT NULL,
    Name TEXT NOT NULL,
    Value TEXT,
    PRIMARY KEY (CLID, Name)
);
-- The invoice elements values can be configured for (Section: 1 Invoice, 2 DownloadInvoice, 3 Reservation)
CREATE TABLE ItalyEI_Element (
    ElementID INTEGER PRIMARY KEY,
    Code TEXT NOT NULL,
    Name TEXT NOT NULL,
    Section INTEGER NOT NULL,
    MaximumLength INTEGER NOT NULL DEFAULT 0,
    IsNumeric INTEGER NOT NULL DEFAULT 0
);
CREATE TABLE ItalyEI_AcctCodeElement (
    AcctCodeID INTEGER NOT NULL,
    ElementID INTEGER NOT NULL,
    ElementValue TEXT,
    ElementSequence INTEGER NOT NULL
);
CREATE TABLE ItalyEI_CustomElement (
    OwnerID INTEGER NOT NULL,
    Section INTEGER NOT NULL,
    ElementID INTEGER NOT NULL,
    ElementValue TEXT,
    ElementSequence INTEGER NOT NULL
);

-- Mexican tax (CFDI): the settings, the guests' tax data per sub-folio (FolioType 1 reservation,
-- 2 group, 3 house account), the stamped receipts and the INE complement
CREATE TABLE MexTaxConfig (
    MexTaxConfigID INTEGER PRIMARY KEY,
    ProviderID int NOT NULL DEFAULT 0,
    WebserviceUsername nvarchar(100) NULL,
    WebservicePassword nvarchar(100) NULL,
    CertificatePassword nvarchar(100) NULL,
    CertificateNumber nvarchar(30) NULL,
    RegimenFiscal nvarchar(10) NULL,
    GeneralRfc nvarchar(20) NULL,
    LogDebugFiles bit NOT NULL DEFAULT 0
);
CREATE TABLE MexTaxFolio (
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    Rfc nvarchar(20) NULL,
    SerialNumber nvarchar(30) NULL,
    Localizador nvarchar(30) NULL,
    Addr1 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    PRIMARY KEY (SubFolioID, FolioType)
);
CREATE TABLE MexTaxCfdi (
    MexTaxCfdiID INTEGER PRIMARY KEY,
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    Uuid nvarchar(40) NOT NULL,
    Created datetime NOT NULL,
    Sent datetime NULL,
    CertificateNumber nvarchar(30) NULL,
    CfdiSeal ntext NULL,
    SatSeal ntext NULL,
    CfdiUse nvarchar(5) NULL,
    CfdiXml ntext NULL
);
CREATE TABLE MexTaxGenInfo (
    AuditDate datetime NOT NULL PRIMARY KEY,
    Uuid nvarchar(40) NOT NULL,
    Created datetime NOT NULL,
    CfdiXml ntext NULL
);
CREATE TABLE MexIne (
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    TipoProceso nvarchar(20) NULL,
    TipoComite nvarchar(30) NULL,
    IdContabilidad int NULL,
    PRIMARY KEY (SubFolioID, FolioType)
);
CREATE TABLE MexIneEntidad (
    MexIneEntidadID INTEGER PRIMARY KEY,
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    ClaveEntidad nvarchar(5) NULL,
    Ambito nvarchar(10) NULL,
    IdContabilidad int NULL
);

-- Room members: the guests staying in a reservation's room, and who issued their documents
CREATE TABLE Issuer (
    IssuerID INTEGER PRIMARY KEY,
    Description nvarchar(100) NOT NULL
);
CREATE TABLE RoomMember (
    RoomMemberID INTEGER PRIMARY KEY,
    GuestHistoryID int NULL,
    FirstName nvarchar(50) NULL,
    LastName nvarchar(50) NULL,
    Address1 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    ZipCode nvarchar(20) NULL,
    Country int NULL,
    DateOfBirth datetime NULL,
    Gender nvarchar(1) NULL,
    GuestTypeID int NULL,
    IssuerID int NULL
);
CREATE TABLE ResRoomMember (
    ResRoomMemberID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    RoomMemberID int NOT NULL
);

-- Italy: the running numbers of invoices, receipts and electronic invoices; the invoices issued
-- (FolioType 1 reservation, 2 group) and the earlier invoice a credit refers to
CREATE TABLE ItalyDocumentNumber (
    DocumentType nvarchar(20) NOT NULL PRIMARY KEY,
    CurrentNumber int NOT NULL DEFAULT 0
);
CREATE TABLE ItalyInvoice (
    ItalyInvoiceID INTEGER PRIMARY KEY,
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    InvoiceNumber int NOT NULL,
    InvoiceDate datetime NOT NULL,
    GuestHistoryID int NULL,
    InvoiceCharges decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE ItalyInvoiceReference (
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    RefSubFolioID int NOT NULL,
    PRIMARY KEY (SubFolioID, FolioType)
);
-- Spesometro (Italian VAT communication) settings, one row
CREATE TABLE Spesometro (
    SpesometroID INTEGER PRIMARY KEY,
    InvoiceMax decimal(19,4) NULL,
    InvoiceNet bit NOT NULL DEFAULT 0,
    ReceiptMax decimal(19,4) NULL,
    ReceiptNet bit NOT NULL DEFAULT 0,
    ReceiptExcludeCC bit NOT NULL DEFAULT 0,
    CashMax decimal(19,4) NULL,
    CashNotEU bit NOT NULL DEFAULT 0,
    BlackListMax decimal(19,4) NULL,
    BlackListNet bit NOT NULL DEFAULT 0,
    InvComMax decimal(19,4) NULL,
    InvComNet bit NOT NULL DEFAULT 0,
    SP_AcctCodeID int NULL,
    SP_CreditAcctCodeID int NULL
);
-- Tourist tax settings (one row)
CREATE TABLE TouristTaxGeneralInfo (
    TouristTaxGeneralInfoID INTEGER PRIMARY KEY,
    Active bit NOT NULL DEFAULT 0,
    DefaultTax decimal(19,4) NOT NULL DEFAULT 0,
    AcctCodeID int NULL,
    RateActive bit NOT NULL DEFAULT 0,
    NetRate bit NOT NULL DEFAULT 0,
    RateOrder int NOT NULL DEFAULT 1,
    SeasonActive bit NOT NULL DEFAULT 0,
    SeasonOrder int NOT NULL DEFAULT 2,
    AgeActive bit NOT NULL DEFAULT 0,
    AgeOrder int NOT NULL DEFAULT 3,
    LOSActive bit NOT NULL DEFAULT 0,
    LOSOrder int NOT NULL DEFAULT 4
);

-- Point of sale: settings, revenue centers, their locations, items and pay codes, tickets, and
-- the POS data of a ticket's postings (MonitorStatus 0 entered, 1 pending, 2 complete)
CREATE TABLE POS_Config (
    AllowCash bit NOT NULL DEFAULT 0,
    NumColumns int NOT NULL DEFAULT 4,
    Refresh int NOT NULL DEFAULT 30,
    WarnAfterMins int NOT NULL DEFAULT 15
);
CREATE TABLE POS_RevenueCenter (
    RevenueCenterID INTEGER PRIMARY KEY,
    RevenueCenterDescription nvarchar(50) NOT NULL DEFAULT '',
    HouseAcctID int NULL,
    TipAcctCodeID int NULL,
    TipPercent decimal(9,4) NULL,
    LocationRequired bit NOT NULL DEFAULT 0,
    AllowMultipleTickets bit NOT NULL DEFAULT 0,
    ReceiptFooter nvarchar(255) NULL,
    Active bit NOT NULL DEFAULT 1
);
CREATE TABLE POS_Location (
    LocationID INTEGER PRIMARY KEY,
    RevenueCenterID int NOT NULL,
    LocationDescription nvarchar(50) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    -- Whether a point of sale location may have more than one open ticket (the set-up's locations grid).
    AllowMultipleTickets bit NOT NULL DEFAULT 0
);
CREATE TABLE POS_AcctCode (
    POS_AcctCodeID INTEGER PRIMARY KEY,
    RevenueCenterID int NOT NULL,
    POS_AcctCode nvarchar(20) NOT NULL DEFAULT '',
    POS_AcctCodeDescription nvarchar(50) NULL,
    AcctCodeID int NULL,
    BarCode nvarchar(50) NULL,
    Price decimal(19,4) NULL,
    MonitorStatus bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1
);
CREATE TABLE POS_PayCode (
    POS_PayCodeID INTEGER PRIMARY KEY,
    RevenueCenterID int NOT NULL,
    AcctCodeID int NULL
);
CREATE TABLE POS_Ticket (
    TicketID INTEGER PRIMARY KEY,
    RevenueCenterID int NOT NULL,
    LocationID int NULL,
    TicketBy int NOT NULL DEFAULT 0,
    TicketOpened datetime NOT NULL,
    TicketStatus int NOT NULL DEFAULT 0
);
CREATE TABLE POS_Item (
    CashTransLogID int NOT NULL PRIMARY KEY,
    TicketID int NULL,
    POS_AcctCodeID int NULL,
    Instructions nvarchar(255) NULL,
    MonitorStatus int NULL,
    ItemSent datetime NULL,
    ItemComplete datetime NULL
);

-- Front office: reservations (ResStatusID 1 checked in, 2 checked out, 3 guaranteed, 4 hold,
-- 5 canceled), their guests and the rooms. The columns are those the reservation screens read and
-- write (a stay's guests are Adults and Kids; NumAdults and NumKids, which the screens never write, some reports
-- read); Address1, BirthDate and Country are the ones the room-member repository reads.
CREATE TABLE Reservation (
    ResID INTEGER PRIMARY KEY,
    GuestHistoryID int NULL,
    ArrivalDate datetime NOT NULL,
    DepartureDate datetime NOT NULL,
    Adults int NOT NULL DEFAULT 1,
    Kids int NOT NULL DEFAULT 0,
    NumAdults int NULL,
    NumKids int NULL,
    RoomTypeID int NULL,
    RoomID int NULL,
    RateTypeID int NULL,
    ResStatusID int NOT NULL DEFAULT 4,
    NoRoomResvd int NOT NULL DEFAULT 1,
    NumberRooms int NULL,
    MultiRoomResID int NULL,
    MultiRoomRes bit NOT NULL DEFAULT 0,
    GroupID int NULL,
    AllocationDropDate datetime NULL,
    GuaranteeType int NULL,
    OverrideWkdayRate decimal(19,4) NULL,
    OverrideWkendRate decimal(19,4) NULL,
    RatePrivate bit NULL,
    DiscountCodeDayID int NULL,
    DiscountCodeWkndID int NULL,
    MinNightStay int NULL,
    ConPrefID int NULL,
    Confletter int NULL,
    ResLanguage int NULL,
    ReasonForStayID int NULL,
    ReferralMethodID int NULL,
    SourceCodeID int NULL,
    MarketSegmentID int NULL,
    TravelAgentID int NULL,
    TACommission decimal(19,4) NULL,
    ExtraOneID int NULL,
    ExtraTwoID int NULL,
    TaxStatus int NULL,
    ExemptTaxReason nvarchar(100) NULL,
    ExemptFixedFee int NULL,
    ExemptFlatTax int NULL,
    CurrencyFactor decimal(19,4) NULL,
    Comments nvarchar(120) NULL,
    InternalComment nvarchar(120) NULL,
    HSKPInstructions nvarchar(255) NULL,
    CarMake nvarchar(30) NULL,
    CarYear nvarchar(10) NULL,
    CarLicense nvarchar(20) NULL,
    CarState nvarchar(10) NULL,
    DateMade datetime NULL,
    MadeByID int NULL,
    Clerk nvarchar(50) NULL,
    MadeByName nvarchar(50) NULL,
    MadeByCountryCode nvarchar(5) NULL,
    MadeByAreaCode nvarchar(10) NULL,
    MadeByTelephone nvarchar(30) NULL,
    CentralConfNumber nvarchar(50) NULL,
    AltConfNumber nvarchar(50) NULL,
    CentralResTypeID int NULL,
    CRS_PREPAID bit NULL,
    TWGuaranteeType nvarchar(50) NULL,
    BW_ConfirmCodeID int NULL,
    BW_CXLCodeID int NULL,
    BW_SOBChannel nvarchar(20) NULL,
    BW_SOBPrimary nvarchar(20) NULL,
    BW_SOBSecondary nvarchar(20) NULL,
    LORDATIXEliteRecognition nvarchar(50) NULL,
    NoShow bit NOT NULL DEFAULT 0,
    PreRegistered bit NOT NULL DEFAULT 0,
    DoNotMove bit NOT NULL DEFAULT 0,
    DoNotDisturb bit NOT NULL DEFAULT 0,
    ExpressCO bit NOT NULL DEFAULT 0,
    Reactivated bit NOT NULL DEFAULT 0,
    PackageID int NULL,
    EarlyCheckOut bit NOT NULL DEFAULT 0,
    EarlyCheckOutDate datetime NULL,
    FolioUUID nvarchar(50) NULL,
    LocalConfNumber nvarchar(50) NULL,
    CRS_CANCEL_REFUND bit NOT NULL DEFAULT 0
);
CREATE TABLE GuestHistory (
    GuestHistoryID INTEGER PRIMARY KEY,
    LastName nvarchar(50) NULL,
    FirstName nvarchar(50) NULL,
    Company nvarchar(100) NULL,
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    Address1 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    Country nvarchar(50) NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    PhoneTypeID1 int NULL,
    PhoneTypeID2 int NULL,
    FaxAreaCode nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    Email nvarchar(100) NULL,
    EMailOptIn bit NULL,
    AllowNotification bit NOT NULL DEFAULT 0,
    BWOptIn bit NULL,
    PartnerOptIn bit NULL,
    BirthDay datetime NULL,
    BirthDate datetime NULL,
    DriverLicense nvarchar(30) NULL,
    DriverLicenseState nvarchar(10) NULL,
    TaxNumber nvarchar(30) NULL,
    GuestTypeID int NULL,
    GuestIncentiveCode nvarchar(30) NULL,
    GuestIncentiveEffDate datetime NULL,
    FranchiseMemberCode nvarchar(30) NULL,
    GCCITier nvarchar(20) NULL,
    LORDATIX_PromotionID int NOT NULL DEFAULT 0,
    PaymentMethodID int NULL,
    AccountNumber nvarchar(255) NULL,
    ExpirationDate nvarchar(10) NULL,
    CLID int NULL,
    CLAcct nvarchar(20) NULL,
    ConPrefID int NULL,
    MarketSegmentID int NULL,
    ReasonForStayID int NULL,
    ReferralMethodID int NULL,
    SourceCodeID int NULL,
    TravelAgentID int NULL,
    GroupHistory bit NULL,
    Comments nvarchar(255) NULL,
    FirstDate datetime NULL,
    LastDate datetime NULL,
    NumberOfNights int NOT NULL DEFAULT 0,
    TotalRoomRevenue decimal(19,4) NOT NULL DEFAULT 0,
    -- The guest's loyalty (frequent member) number.
    FMNum nvarchar(30) NULL,
    -- The views the program's screens read (vw_...), written as SQL Server reads them (the stand-in translates them when it makes
    -- the database), with the tables and columns they need that the schema above lacks.
    MailingListID1 int NULL,
    MailingListID2 int NULL,
    MailingListID3 int NULL,
    MailingListID4 int NULL,
    TelExt nvarchar(10) NULL,
    FaxExt nvarchar(10) NULL,
    TaxStatus int NULL DEFAULT 0,
    DoNotMail bit NOT NULL DEFAULT 0,
    -- A group's guest history row (GroupHistory 1) keeps the group's name (the advance deposit screen lists the groups by it)
    -- and its tax status.
    GroupName nvarchar(50) NULL
);
-- HskpStatus: HSKP.eCleanStatus (1 clean, 2 dirty, 3 clean and inspected, 4 out of order);
-- OutOfService rooms are not sold.
CREATE TABLE Room (
    RoomID INTEGER PRIMARY KEY,
    RoomNumber nvarchar(10) NOT NULL,
    RoomTypeID int NULL,
    Description nvarchar(50) NULL,
    HskpStatus int NOT NULL DEFAULT 1,
    OutOfService bit NOT NULL DEFAULT 0,
    SectionID int NULL,
    SortOrder int NULL,
    OwnerID int NULL
);

-- House accounts, in the columns' order of the house account set-up grids: the code, the description,
-- whether the account is on the guest ledger (else the city ledger) and whether it is in use.
CREATE TABLE HouseAccount (
    HouseAcctID INTEGER PRIMARY KEY,
    HouseAcctCode nvarchar(10) NULL,
    Description nvarchar(50) NOT NULL DEFAULT '',
    GuestLedger bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1
);

-- Tables of the program's core that the services above read and write, with the columns they
-- use (made only when the core schema above has not made them: a fuller definition of one of
-- them belongs above this block, not after it). Accounting codes: AcctTypeID 1
-- revenue, 2 payment; AcctRevTypeID 1 tax. Reservations: ResStatusID 1 checked in.
CREATE TABLE AccountingCode (
    AcctCodeID INTEGER PRIMARY KEY,
    AcctCode nvarchar(20) NOT NULL DEFAULT '',
    Description nvarchar(50) NULL,
    Description2 nvarchar(50) NULL,
    Description3 nvarchar(50) NULL,
    AcctTypeID int NOT NULL DEFAULT 1,
    AcctRevTypeID int NULL,
    AcctPostingTypeID int NULL,
    IsDebit bit NOT NULL DEFAULT 1,
    GuestLedger bit NOT NULL DEFAULT 1,
    AllowVoid bit NOT NULL DEFAULT 1,
    AllowVoidSup bit NOT NULL DEFAULT 0,
    CreditCardTypeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    DetailDailyCategory int NULL,
    PaymentMethodID int NULL,
    ExtraQty int NULL,
    -- A posting type's category (AcctType: 1 revenue, 2 payment), and the settings of an accounting code that its set-up lists.
    AllowDesc bit NOT NULL DEFAULT 0,
    ChargeAmount decimal(19,4) NULL,
    TaxableTypeID int NULL,
    SalesTaxID int NULL,
    BudgetPercentage decimal(19,4) NULL,
    TaxExemptCodeID int NULL,
    GL1 int NULL,
    GL2 int NULL,
    OperatorRepCategory int NULL,
    PerAdult bit NOT NULL DEFAULT 0,
    PostSeparately bit NOT NULL DEFAULT 0,
    IsSystemCode bit NOT NULL DEFAULT 0,
    PlaceinHelp int NOT NULL DEFAULT 0,
    Quantity int NOT NULL DEFAULT 0,
    TaxPercent decimal(9,4) NULL,
    DeductionCodeID int NULL
);
CREATE TABLE CashieringTransLog (
    CashTransLogID INTEGER PRIMARY KEY,
    AcctCodeID int NULL,
    Description nvarchar(100) NULL,
    Reference nvarchar(50) NULL,
    PostingAmount decimal(19,4) NULL,
    PostedDate datetime NULL,
    PostedByID int NULL,
    ParentTransLogID int NULL,
    OriginalTransLogID int NULL,
    BillFromTransLogID int NULL,
    ResSubFolioID int NULL,
    GroupSubFolioID int NULL,
    HouseAcctID int NULL,
    CityLedgerID int NULL,
    TransferSubFolioID int NULL,
    OverrideAmt decimal(19,4) NULL,
    OverrideBy int NULL,
    OverrideDate datetime NULL,
    Void bit NOT NULL DEFAULT 0,
    VoidDate datetime NULL,
    VoidByID int NULL,
    VoidReason nvarchar(100) NULL,
    CLID int NULL,
    CheckNumber nvarchar(20) NULL,
    CLInvoiceID int NULL,
    AutoPostType int NOT NULL DEFAULT 0
);
CREATE TABLE CCAuth (
    CCAuthID INTEGER PRIMARY KEY,
    CashTransLogID int NULL,
    CCAuthStatus int NULL,
    AccountNumber nvarchar(255) NULL,
    AuthCode nvarchar(20) NULL,
    CreditCardTypeID int NULL,
    CardHolderName nvarchar(100) NULL,
    SpecialProgCode nvarchar(10) NULL,
    DatePosted datetime NULL,
    CCNum nvarchar(255) NULL,
    ExpDate nvarchar(10) NULL,
    TrackOne nvarchar(255) NULL,
    AuxData nvarchar(255) NULL,
    CCAuthStatusID int NOT NULL DEFAULT 1,
    ResSubFolioID int NULL,
    GroupSubFolioID int NULL,
    HouseAcctID int NULL,
    TicketID int NULL,
    NameOnCard nvarchar(100) NULL,
    IsOverride bit NOT NULL DEFAULT 0,
    DriverLicense nvarchar(50) NULL,
    POSDataCode nvarchar(50) NULL,
    EmployeeID int NULL,
    ParentID int NULL,
    Token nvarchar(100) NULL,
    Elavon_COF nvarchar(10) NULL,
    CCSigCaptureID int NULL,
    TransDate nvarchar(20) NULL,
    TransTime nvarchar(20) NULL,
    TransID nvarchar(50) NULL,
    RetrievalRefNum nvarchar(50) NULL,
    ACI nvarchar(10) NULL,
    MLTranID nvarchar(50) NULL,
    TxnNumber nvarchar(50) NULL,
    Compliance nvarchar(50) NULL
);
CREATE TABLE GroupSubFolio (
    GroupSubFolioID INTEGER PRIMARY KEY,
    GroupID int NOT NULL,
    Description nvarchar(50) NULL,
    FolioNumber nvarchar(2) NULL,
    ResStatusID int NULL,
    CurrentCCAuthID int NULL,
    PaymentMethodID int NULL,
    GuestHistoryID int NULL,
    CLID int NULL,
    FolioAddID int NULL
);
CREATE TABLE CLInvoice (
    CLInvoiceID INTEGER PRIMARY KEY,
    CLID int NOT NULL,
    InvoiceNumber nvarchar(20) NULL,
    InvoiceDate datetime NULL,
    PostingDate datetime NULL
);
-- Italy: the property's police report registration
CREATE TABLE ItalyPoliceReportConfig (
    RegistrationID int NOT NULL DEFAULT 0
);

-- Central reservation / channel interfaces: one row of settings for each interface type
-- (CR2 Best Western TwoWay, CRE Expedia, CRY SynXis, CRT Travel Click, CRG GenaRes, CRI InnLink,
-- CRS SiteMinder, CRZ EZ Yield, CRP Pegasus, CRM MakeRes, CRN ReservIT, CRV RateTiger, CRF
-- WindSurfer). The interfaces stay off unless the licence grants them.
CREATE TABLE DeviceInterface_CR (
    DEVID INTEGER PRIMARY KEY,
    [TYPE] nvarchar(5) NOT NULL,
    hotel_id nvarchar(50) NOT NULL DEFAULT '',
    ip_address nvarchar(100) NOT NULL DEFAULT '',
    ip_port nvarchar(10) NOT NULL DEFAULT '',
    hold_policy int NOT NULL DEFAULT 0,
    RouterIP nvarchar(50) NULL,
    RouterMAC nvarchar(50) NULL,
    Username nvarchar(100) NULL DEFAULT '',
    Password nvarchar(100) NULL DEFAULT '',
    URL_Request nvarchar(255) NULL DEFAULT '',
    URL_Update nvarchar(255) NULL DEFAULT '',
    URL_Confirm nvarchar(255) NULL DEFAULT '',
    MinsToBR int NOT NULL DEFAULT 0,
    MinsToUpdate int NOT NULL DEFAULT 0,
    MaxGDSDays int NOT NULL DEFAULT 0,
    MaxRateDays int NOT NULL DEFAULT 365,
    MaxStayDays int NOT NULL DEFAULT 0,
    XMLVersion int NOT NULL DEFAULT 0,
    Sync_Rates_Nightly bit NOT NULL DEFAULT 0,
    SendResToCRS bit NOT NULL DEFAULT 0,
    SendInventory bit NOT NULL DEFAULT 0,
    MinDiscount decimal(19,4) NOT NULL DEFAULT 0,
    MarginAmt decimal(19,4) NOT NULL DEFAULT 0,
    EMailLogs bit NOT NULL DEFAULT 0,
    EmailErrorsTo nvarchar(255) NULL,
    GroupSyncAfterAudit bit NOT NULL DEFAULT 0,
    GroupOverlay bit NOT NULL DEFAULT 0,
    SSL bit NOT NULL DEFAULT 0,
    WS_PORT nvarchar(10) NOT NULL DEFAULT '',
    WS_URL nvarchar(255) NOT NULL DEFAULT '',
    WS_ClientID nvarchar(50) NOT NULL DEFAULT '',
    OB_Enabled bit NOT NULL DEFAULT 0,
    OB_MaxRooms int NOT NULL DEFAULT 0,
    EnrollPopUp_Enabled bit NOT NULL DEFAULT 0,
    EnableOnReservation bit NOT NULL DEFAULT 0,
    EnforceLocalRateLevel bit NOT NULL DEFAULT 0,
    EnablePlanPkgMap bit NOT NULL DEFAULT 0,
    LORDATIXUpdateArrivals bit NOT NULL DEFAULT 0,
    LORDATIXUpdateInHouse bit NOT NULL DEFAULT 0,
    EmailReq4LORDATIXCheckIn bit NOT NULL DEFAULT 0,
    EmailReq4LORDATIXEnroll bit NOT NULL DEFAULT 0,
    IsSureStay bit NOT NULL DEFAULT 0,
    JS_URL nvarchar(255) NOT NULL DEFAULT '',
    JS_Enabled bit NOT NULL DEFAULT 0,
    MCI_Interval int NOT NULL DEFAULT 0
);

INSERT INTO DeviceInterface_CR (DEVID, [TYPE]) VALUES
    (14, 'CR2'), (15, 'CRE'), (16, 'CRY'), (18, 'CRT'), (20, 'CRG'), (21, 'CRI'), (22, 'CRS'),
    (23, 'CRZ'), (24, 'CRP'), (25, 'CRM'), (26, 'CRN'), (27, 'CRV'), (28, 'CRF');

-- The currencies; SystemParam.HomeCurrencyID names the hotel's own (its CountryCode is the
-- code the interfaces send, e.g. USD).
CREATE TABLE Currency (
    CurrencyID INTEGER PRIMARY KEY,
    CountryCode nvarchar(5) NOT NULL DEFAULT '',
    CountryName nvarchar(50) NULL,
    ConversionRateFrom decimal(19,6) NULL,
    ConversionRateTo decimal(19,6) NULL,
    Symbol nvarchar(5) NULL,
    CurrencyName nvarchar(50) NULL,
    CurrencyChar nvarchar(5) NULL
);

INSERT INTO Currency (CurrencyID, CountryCode, CountryName, ConversionRateFrom, ConversionRateTo, Symbol, CurrencyName)
VALUES (1, 'USD', 'United States', 1, 1, '$', 'US Dollar');


-- The plan (rate) codes of each central reservation channel, mapped to the hotel's discount codes;
-- UpdateCRSStatus / UpdateCRSRates / UpdateCRSGuarantee say what is sent to the channel for the plan.
CREATE TABLE TW_PlanCode (
    TW_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE SY_PlanCode (
    SY_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE TC_PlanCode (
    TC_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE GR_PlanCode (
    GR_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE IL_PlanCode (
    IL_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE WI_PlanCode (
    WI_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE SM_PlanCode (
    SM_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE EY_PlanCode (
    EY_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE PG_PlanCode (
    PG_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE MR_PlanCode (
    MR_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE IP_PlanCode (
    IP_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_PlanCode (
    VM_RT_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);
CREATE TABLE EX_PlanCode (
    EX_PlanCodeID INTEGER PRIMARY KEY,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    PlanCodeDesc nvarchar(100) NULL,
    DiscountCodeID int NULL,
    Active bit NOT NULL DEFAULT 1,
    RatePrivate bit NOT NULL DEFAULT 0,
    ParticipationReq bit NOT NULL DEFAULT 0,
    LastRoomInvReq bit NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    ReferralMethodID int NULL,
    ReasonCodeID int NULL,
    UpdateCRSStatus bit NOT NULL DEFAULT 0,
    UpdateCRSRates bit NOT NULL DEFAULT 0,
    UpdateCRSGuarantee bit NOT NULL DEFAULT 0,
    PackageCode nvarchar(20) NULL,
    TaxInclusive bit NOT NULL DEFAULT 0,
    PostDaily bit NOT NULL DEFAULT 0
);

-- Front office: a reservation's folios (A the reservation's own, B… shares and extras; X is a
-- new reservation's A), its change log and lock, the statuses, room types, groups, the nights
-- of its rate, discount (plan) codes, the wait list, the guests' telephone messages and wake-up calls.
CREATE TABLE ReservationSubFolio (
    ResSubFolioID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    FolioNumber nvarchar(2) NOT NULL DEFAULT 'A',
    FolioName nvarchar(50) NULL,
    GuestHistoryID int NULL,
    RoomID int NULL,
    ResStatusID int NULL,
    SubFolioTypeID int NOT NULL DEFAULT 1,
    SubFolioOptionID int NULL,
    PaymentMethodID int NULL,
    CLID int NULL,
    CurrentCCAuthID int NULL,
    FolioAddID int NULL,
    DocType nvarchar(1) NULL
);
CREATE TABLE ResModLog (
    ResModLogID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    ModDate datetime NOT NULL,
    FieldName nvarchar(40) NULL,
    OldValue nvarchar(40) NULL,
    NewValue nvarchar(40) NULL,
    ModByID int NULL
);
CREATE TABLE ResLock (
    ResID INTEGER PRIMARY KEY,
    FolioNumber nvarchar(2) NULL,
    EmpLogIn nvarchar(50) NOT NULL,
    Workstation nvarchar(100) NOT NULL,
    LockDate datetime NOT NULL,
    CentralResTypeID int NULL
);
CREATE TABLE ResStatus (
    ResStatusID INTEGER PRIMARY KEY,
    ResStatus nvarchar(5) NOT NULL,
    Description nvarchar(30) NULL
);
INSERT INTO ResStatus (ResStatusID, ResStatus, Description) VALUES (1, 'IN', 'Checked In'), (2, 'OUT', 'Checked Out'),
    (3, 'GTD', 'Guaranteed'), (4, 'HLD', 'Hold'), (5, 'CXL', 'Canceled');
-- OverbookCount: rooms of the type that may be sold beyond its rooms with the override password.
CREATE TABLE RoomTypeConfig (
    RoomTypeID INTEGER PRIMARY KEY,
    RoomType nvarchar(10) NOT NULL,
    Description nvarchar(50) NULL,
    IncludeInOcc bit NOT NULL DEFAULT 1,
    MaxOccupancy int NULL,
    OverbookCount int NOT NULL DEFAULT 0,
    SortOrder int NULL,
    -- Whether a room type is still sold, and whether the front desk may pick up a group's rooms.
    Active bit NOT NULL DEFAULT 1,
    AcctCodeID int NULL,
    SofaBeds int NOT NULL DEFAULT 0,
    SingleBeds int NOT NULL DEFAULT 0,
    DoubleBeds int NOT NULL DEFAULT 0,
    QueenBeds int NOT NULL DEFAULT 0,
    KingBeds int NOT NULL DEFAULT 0,
    DefaultGuests int NULL
);
CREATE TABLE GroupAllocation (
    GroupAllocationID INTEGER PRIMARY KEY,
    GroupName nvarchar(50) NOT NULL,
    GuestHistoryID int NULL,
    ArrivalDate datetime NULL,
    DepartureDate datetime NULL,
    AllocationDropDate datetime NULL,
    ResStatusID int NULL,
    GuaranteeType int NULL,
    InternalComment nvarchar(255) NULL,
    HSP_GroupID int NULL,
    EventName nvarchar(100) NULL,
    AllowFDPickUp bit NOT NULL DEFAULT 1,
    -- The group screen's group (frmFroGro: contact, codes, tax exemption, deposit, drop rule) and its folio's guest, city ledger account and folio address.
    AllocDropCode int NULL,
    AllocDropDays int NULL,
    TaxStatus int NULL,
    ExemptFixedFee int NULL,
    ExemptFlatTax int NULL,
    ExemptTaxReason nvarchar(100) NULL,
    SourceCodeID int NULL,
    TravelAgentID int NULL,
    ConPrefID int NULL,
    ContactFName nvarchar(50) NULL,
    ContactLName nvarchar(50) NULL,
    ReasonForStayID int NULL,
    ReferralCodeID int NULL,
    MarketSegmentID int NULL,
    DiscountCodeID int NULL,
    LanguageID int NULL,
    DateMade datetime NULL,
    MadeByID int NULL,
    Comments nvarchar(255) NULL,
    DepositRequired decimal(19,4) NULL,
    DepositDueDate datetime NULL,
    -- The group's custom confirmation letter and deposit paid, and its TwoWay rate plan code and online booking address.
    ConfLetter int NULL,
    DepositPaid decimal(19,4) NULL
);
-- The nights of a reservation's rate: the rack rate of its tier, an override and the discount.
CREATE TABLE ResRateTier (
    ResRateTierID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    TierDate datetime NOT NULL,
    TierLevel int NULL,
    RoomRateID int NULL,
    RoomRate decimal(19,4) NULL,
    OverrideRate decimal(19,4) NULL,
    DiscountCodeID int NULL,
    DiscountPercentage decimal(19,4) NULL,
    DiscountAmount decimal(19,4) NULL
);
-- The rack rate of a room type by night and tier (Closed: not sold that night).
CREATE TABLE RoomRate (
    RoomRateID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    RateDate datetime NOT NULL,
    TierLevel int NOT NULL DEFAULT 1,
    Rate decimal(19,4) NOT NULL DEFAULT 0,
    ExtraPerson decimal(19,4) NULL,
    Closed bit NOT NULL DEFAULT 0
);
-- DiscountType: 1 percentage, 2 flat amount, 0 exception/fixed (override) rates (Reservation.enDiscountType).
CREATE TABLE DiscountCode (
    DiscountCodeID INTEGER PRIMARY KEY,
    DiscountCode nvarchar(10) NOT NULL,
    Description nvarchar(50) NULL,
    DiscountType int NOT NULL DEFAULT 1,
    DiscountPercentage decimal(19,4) NULL,
    DiscountAmount decimal(19,4) NULL,
    Private bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    RateLevelID int NULL,
    RatePrivate bit NOT NULL DEFAULT 0,
    -- A discount code as its set-up screen keeps it (Management.DiscountCodeSetup gives the grid's order).
    AllowWeekDay bit NOT NULL DEFAULT 1,
    AllowWeekEnd bit NOT NULL DEFAULT 1,
    RateTierID int NOT NULL DEFAULT 0,
    AcctCodeID int NULL,
    PostSeparately bit NOT NULL DEFAULT 0,
    ShowAvail bit NOT NULL DEFAULT 0,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Priority int NULL,
    BW bit NOT NULL DEFAULT 0
);
-- Stay rules of a night by room type (and plan code): RestrictionType 1 stay through, 4 minimum
-- stay from that arrival, 5 closed to arrival; StatusID is the rule's state with the central
-- reservation system (TwoWay.eTW_STATUS).
CREATE TABLE MinNightStay (
    MinNightStayID INTEGER PRIMARY KEY,
    MinNightStayDate datetime NOT NULL,
    RoomTypeID int NULL,
    DiscountCodeID int NULL,
    RateLevel int NULL,
    MinNumberNights int NULL,
    RestrictionType int NOT NULL DEFAULT 4,
    StatusID int NOT NULL DEFAULT 0,
    -- A minimum-stay rule's description and the policy codes the CRS gets with it.
    MinNightStayDesc nvarchar(100) NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL
);
CREATE TABLE ResWaitListStatus (
    ResWaitStatusID INTEGER PRIMARY KEY,
    WaitStatus nvarchar(20) NOT NULL
);
INSERT INTO ResWaitListStatus (ResWaitStatusID, WaitStatus) VALUES (1, 'Waiting'), (2, 'Filled'), (3, 'Canceled');
CREATE TABLE ResWaitList (
    ResWaitListID INTEGER PRIMARY KEY,
    RequestDate datetime NOT NULL,
    ArrivalDate datetime NOT NULL,
    DepartureDate datetime NOT NULL,
    ResWaitStatusID int NOT NULL DEFAULT 1,
    GuestLName nvarchar(50) NULL,
    GuestFName nvarchar(50) NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    Email nvarchar(100) NULL,
    NumberAdults int NULL,
    NumberKids int NULL,
    NumberRooms int NULL,
    RoomTypeID int NULL,
    Comment nvarchar(255) NULL,
    FilledDate datetime NULL,
    FilledByID int NULL,
    -- The wait list's columns the reservation screen reads and writes when it makes a reservation of a wait-list request (its fax; the status it marks filled).
    Fax nvarchar(30) NULL,
    StatusID int NULL,
    StatusFilled bit NULL
);
CREATE TABLE ResMessages (
    ResMsgID INTEGER PRIMARY KEY,
    ResFolioID int NULL,
    ResID int NULL,
    MsgDate datetime NOT NULL,
    EnteredByID int NULL,
    Message nvarchar(500) NULL,
    ReadDate datetime NULL,
    ReadByID int NULL
);
CREATE TABLE PBXWakeupCalls (
    WakeUpCallID INTEGER PRIMARY KEY,
    RoomID int NULL,
    ResID int NULL,
    WakeUpDate datetime NULL,
    EnteredBy int NULL,
    EnteredDate datetime NULL
);


-- The sale status each central reservation channel ([TYPE] as in DeviceInterface_CR) holds for a
-- day, room type (-1 all) and discount code (-1 the rack rate): 0 open, 1 soft close, 2 close,
-- 3 hard close, 4 minimum length of stay, 5 closed to arrival; no row is open.
CREATE TABLE CRS_AvailStatus (
    CRSAvailStatusID INTEGER PRIMARY KEY,
    [TYPE] nvarchar(5) NOT NULL,
    AvailDate datetime NOT NULL,
    RoomTypeID int NOT NULL DEFAULT -1,
    DiscountCodeID int NOT NULL DEFAULT -1,
    StatusID int NOT NULL DEFAULT 0,
    MinNights int NOT NULL DEFAULT 0
);

-- The rights that the security screen (frmAdmSec) grants: an area (1 front office, 2 housekeeping, 3 maintenance,
-- 4 accounting, 5 sales and marketing, 6 management, 7 concierge, 8 point of sale) and a function of that area.
CREATE TABLE SecEmployeePermission (
    SecEmployeePermissionID int IDENTITY(1,1) PRIMARY KEY,
    EmployeeID int NOT NULL,
    SystemAreaID int NOT NULL,
    FunctionID int NULL,
    OptionID int NULL
);

-- The administrator (EmployeeID 1, login ADMIN, no password until one is set in Management, Security) with every right.
INSERT INTO SecEmployee (EmployeeID, EmpLogIn, Password, FirstName, LastName, StatusActive, Supervisor, LanguagePrefID)
VALUES (1, 'ADMIN', '', 'System', 'Administrator', 1, 1, 1);
INSERT INTO SecEmployeePermission (EmployeeID, SystemAreaID, FunctionID) VALUES
    (1, 1, 1), (1, 1, 2), (1, 1, 3), (1, 1, 4), (1, 1, 5), (1, 1, 6), (1, 1, 7), (1, 1, 8),
    (1, 2, 10), (1, 2, 11), (1, 2, 12), (1, 2, 13), (1, 2, 14),
    (1, 3, 24), (1, 3, 25), (1, 3, 26), (1, 3, 27), (1, 3, 28),
    (1, 4, 32), (1, 4, 33), (1, 4, 34), (1, 4, 35),
    (1, 5, 42), (1, 5, 43), (1, 5, 44), (1, 5, 45), (1, 5, 46), (1, 5, 47), (1, 5, 48), (1, 5, 49),
    (1, 6, 64), (1, 6, 65), (1, 6, 66), (1, 8, 81);

-- The room types of each central reservation channel (code and qualifier), mapped to the hotel's room types.
CREATE TABLE TW_RoomType (
    TW_RoomTypeID INTEGER PRIMARY KEY,
    TW_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE SY_RoomType (
    SY_RoomTypeID INTEGER PRIMARY KEY,
    SY_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE TC_RoomType (
    TC_RoomTypeID INTEGER PRIMARY KEY,
    TC_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE GR_RoomType (
    GR_RoomTypeID INTEGER PRIMARY KEY,
    GR_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE IL_RoomType (
    IL_RoomTypeID INTEGER PRIMARY KEY,
    IL_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE WI_RoomType (
    WI_RoomTypeID INTEGER PRIMARY KEY,
    WI_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE SM_RoomType (
    SM_RoomTypeID INTEGER PRIMARY KEY,
    SM_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE EY_RoomType (
    EY_RoomTypeID INTEGER PRIMARY KEY,
    EY_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE PG_RoomType (
    PG_RoomTypeID INTEGER PRIMARY KEY,
    PG_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE MR_RoomType (
    MR_RoomTypeID INTEGER PRIMARY KEY,
    MR_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE IP_RoomType (
    IP_RoomTypeID INTEGER PRIMARY KEY,
    IP_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE VM_RT_RoomType (
    VM_RT_RoomTypeID INTEGER PRIMARY KEY,
    VM_RT_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
CREATE TABLE EX_RoomType (
    EX_RoomTypeID INTEGER PRIMARY KEY,
    EX_RoomType nvarchar(20) NOT NULL DEFAULT '',
    RoomQualifier nvarchar(20) NULL,
    MealCode nvarchar(10) NULL,
    MaxAdults int NOT NULL DEFAULT 2,
    VM_RoomTypeID int NULL
);
-- A reservation's or group's special requests (RequestStatus 1 open, 2 filled) and the payment
-- methods.
CREATE TABLE SpecialRequest (
    SpRequestID INTEGER PRIMARY KEY,
    ResID int NULL,
    GroupID int NULL,
    RequestStatus int NOT NULL DEFAULT 1,
    Request nvarchar(255) NULL,
    RequestDate datetime NULL,
    RequestedByDate datetime NULL,
    RequestedByID int NULL,
    FilledDate datetime NULL,
    FilledByID int NULL,
    DeptID int NULL,
    -- Special requests a guest sent (listed apart on the supervisor's request screen) and the
    -- event a group comes for.
    GuestRequest bit NOT NULL DEFAULT 0
);
CREATE TABLE PaymentMethod (
    PaymentMethodID INTEGER PRIMARY KEY,
    PaymentMethod nvarchar(30) NOT NULL
);

-- The Cendyn interface's settings (one row).
CREATE TABLE DeviceInterface_CD (
    DeviceInterface_CDID INTEGER PRIMARY KEY,
    ws_url nvarchar(255) NOT NULL DEFAULT '',
    subscription_id nvarchar(100) NOT NULL DEFAULT '',
    property_id nvarchar(50) NOT NULL DEFAULT '',
    sso_url nvarchar(255) NOT NULL DEFAULT '',
    application_id nvarchar(100) NOT NULL DEFAULT '',
    application_key nvarchar(4000) NULL,
    loyalty_signup bit NOT NULL DEFAULT 0
);

INSERT INTO DeviceInterface_CD (DeviceInterface_CDID) VALUES (1);
-- Housekeeping: each change of a room's status, the maids' rooms by day and the alerts about
-- reservations' rooms (a move, an early departure).
CREATE TABLE RoomStatusHistory (
    RoomStatusHistoryID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    HskpStatus int NOT NULL,
    ChangedDate datetime NOT NULL,
    ChangedByID int NULL
);
CREATE TABLE HSKPMaidAssignment (
    MaidAssignmentID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    MaidID int NOT NULL,
    AssignDate datetime NOT NULL,
    SpecialInst nvarchar(255) NULL,
    ServiceTypeID int NULL,
    AssignedByID int NULL,
    ResID int NULL,
    MaidTimeIn datetime NULL,
    MaidTimeOut datetime NULL
);
CREATE TABLE HSKPAlert (
    HSKPAlertID INTEGER PRIMARY KEY,
    ResID int NULL,
    AlertDate datetime NOT NULL,
    AlertType nvarchar(50) NULL,
    RoomFrom nvarchar(10) NULL,
    RoomTo nvarchar(10) NULL,
    EnteredByID int NULL
);

-- BelroVan.Controls: the guest types the room member panel offers and the photo files of the
-- rooms (PhotoFile: a file in the share's Photos folder). Made only when the schema above has
-- not made them; a fuller definition belongs above this block.
CREATE TABLE GuestType (
    GuestTypeID INTEGER PRIMARY KEY,
    GuestType nvarchar(50) NOT NULL
);

CREATE TABLE RoomPhoto (
    RoomPhotoID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    PhotoFile nvarchar(255) NOT NULL
);
-- The activities booked for a reservation or a group (ResID 0), in the columns of the
-- reservation's activity grid.
CREATE TABLE ResActivityDetail (
    ResActivityDetailID INTEGER PRIMARY KEY,
    ResID int NOT NULL DEFAULT 0,
    ActivityID int NOT NULL,
    AcctCodeID int NULL,
    StartDate datetime NULL,
    EndDate datetime NULL,
    StartTime nvarchar(10) NULL,
    EndTime nvarchar(10) NULL,
    Items int NULL,
    Adults int NULL,
    Children int NULL,
    ChargeItem decimal(19,4) NULL,
    ChargeAdult decimal(19,4) NULL,
    ChargeChild decimal(19,4) NULL,
    SubTotal decimal(19,4) NULL,
    Tax decimal(19,4) NULL,
    TotalAmount decimal(19,4) NULL,
    Comments nvarchar(255) NULL,
    PostedDate datetime NULL,
    CashTransLogID int NULL,
    GroupID int NULL
);

CREATE TABLE SysModLog (
    SysModLogID int IDENTITY(1,1) PRIMARY KEY,
    RecordID int NOT NULL DEFAULT 0,
    TableName nvarchar(50) NOT NULL,
    FieldName nvarchar(50) NOT NULL,
    FieldOldValue nvarchar(255) NULL,
    FieldNewValue nvarchar(255) NULL,
    ModifiedDate datetime NOT NULL,
    ModifiedByID int NOT NULL,
    ModifiedBy nvarchar(50) NULL
);
CREATE TABLE AcctPostingType (
    AcctPostingTypeID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL DEFAULT '',
    AcctTypeID int NOT NULL DEFAULT 1
);
-- Whether a posting type is included in the revenue summary.
CREATE TABLE AcctPostingTypeInclude (
    AcctPostingTypeID INTEGER PRIMARY KEY,
    IncludeInRep bit NOT NULL DEFAULT 0
);
CREATE TABLE AcctRevType (
    AcctRevTypeID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT ''
);
CREATE TABLE AcctType (
    AcctTypeID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    ShowOnGuestLedger bit NOT NULL DEFAULT 1,
    ShowOnCityLedger bit NOT NULL DEFAULT 1
);
INSERT INTO AcctType (AcctTypeID, Description) VALUES (1, 'Revenue'), (2, 'Payment');
CREATE TABLE GLAccount (
    GLAccountID INTEGER PRIMARY KEY,
    GLAcctNumber nvarchar(20) NULL,
    Description nvarchar(50) NULL,
    ReportCategoryID int NULL,
    ReportSubCategoryID int NULL
);
-- The report categories (CategoryType: O operator cash-out, C city ledger and G guest ledger daily detail).
CREATE TABLE ReportCategory (
    ReportCatID INTEGER PRIMARY KEY,
    CategoryCode nvarchar(10) NULL,
    CategoryType nvarchar(1) NULL,
    CategoryHeading nvarchar(50) NULL
);
CREATE TABLE ReportSubCategory (
    ReportSubCatID INTEGER PRIMARY KEY,
    ReportCatID int NULL,
    SubCatHeading nvarchar(50) NULL
);
CREATE TABLE RevTaxReportOrder (
    RTOrderID INTEGER PRIMARY KEY,
    AcctCodeID int NULL,
    Description nvarchar(50) NULL
);
CREATE TABLE TaxExemptCode (
    TaxExemptCodeID INTEGER PRIMARY KEY,
    TaxExemptCode nvarchar(10) NOT NULL DEFAULT '',
    TaxExemptCodeDesc nvarchar(50) NULL,
    TaxExemptNature nvarchar(10) NULL
);
CREATE TABLE TaxExemptNatureCode (
    TaxExemptNatureCodeID INTEGER PRIMARY KEY,
    NatureCode nvarchar(10) NOT NULL,
    NatureCodeDesc nvarchar(100) NULL
);
-- City ledger account changes (credit limit, terms) awaiting or past approval.
CREATE TABLE CLModDetail (
    CLModDetailID INTEGER PRIMARY KEY,
    CLID int NULL,
    FieldName nvarchar(50) NULL,
    OldValue nvarchar(100) NULL,
    NewValue nvarchar(100) NULL,
    ModifiedDate datetime NULL,
    ModifiedByID int NULL
);
-- How a room type's rate is split over accounting codes (revenue distribution).
-- A room type's rate split over accounting codes, in the columns' order of its set-up grid: a fixed amount
-- or a percent, per room or per adult (children included or not), with the tax and service codes charged on it.
CREATE TABLE RateDistribution (
    RateDistID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    AcctCodeID int NULL,
    FixedAmount decimal(19,4) NULL,
    [Percent] decimal(9,4) NULL,
    ChargePerRoom bit NOT NULL DEFAULT 1,
    ChargePerAdult bit NOT NULL DEFAULT 0,
    IncludeKids bit NOT NULL DEFAULT 0,
    TaxAcctCodeID int NULL,
    ServAcctCodeID int NULL
);
CREATE TABLE DeviceInterfaces (
    DevID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    Is_Used bit NOT NULL DEFAULT 0,
    [Type] nvarchar(10) NULL
);
CREATE TABLE DeviceInterfacePostingCodes (
    INTID INTEGER PRIMARY KEY,
    local int NULL, long_distance int NULL, international int NULL, toll_free int NULL, calls_900 int NULL,
    directory_assistance int NULL, credit_card int NULL, admin int NULL, admin_house int NULL,
    lost int NULL, lost_house int NULL, movie_charges int NULL,
    guest_charges int NULL,
    market_segment int NULL,
    referal_method int NULL,
    room_type int NULL,
    def_city_ledger int NULL,
    reason_code int NULL,
    pay_ta bit NOT NULL DEFAULT 0
);
CREATE TABLE DevicePortAssignment (
    DevicePortAssignmentID INTEGER PRIMARY KEY,
    DevID int NOT NULL,
    Port nvarchar(20) NULL,
    Settings nvarchar(50) NULL,
    -- A COM port's number and the interface it serves (the interfaces' set-up screens tag the port they pick with their name).
    PortNum int NULL,
    Description nvarchar(50) NULL
);
CREATE TABLE RoomTypeStatistic (
    RoomTypeStatisticID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    StatDate datetime NOT NULL,
    RoomsSold int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE RoomQualifier (
    RoomQualifierID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    QualifierTypeID int NOT NULL
);
-- The seasons, in the columns' order of the season grids: start, end, description.
CREATE TABLE Season (
    SeasonID INTEGER PRIMARY KEY,
    StartDate datetime NOT NULL,
    EndDate datetime NOT NULL,
    Description nvarchar(50) NULL,
    Season nvarchar(20) NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL
);
-- A room type's rates in a season, and its discount code rates.
CREATE TABLE SeasonRate (
    SeasonRateID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    RatePerOne decimal(19,4) NULL, RatePerTwo decimal(19,4) NULL, RatePerThree decimal(19,4) NULL,
    RatePerFour decimal(19,4) NULL, RatePerFive decimal(19,4) NULL, RatePerSix decimal(19,4) NULL,
    -- Room rates screen: one SeasonRate row per rate tier (0 the base rate, 1..9 the tiers).
    TierLevel int NOT NULL DEFAULT 0
);
CREATE TABLE SeasonDiscountRate (
    SeasonDiscountRateID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    DiscountCodeID int NOT NULL,
    RatePerOne decimal(19,4) NULL, RatePerTwo decimal(19,4) NULL, RatePerThree decimal(19,4) NULL,
    RatePerFour decimal(19,4) NULL, RatePerFive decimal(19,4) NULL, RatePerSix decimal(19,4) NULL
);
-- The Copy Season screen's room type offsets, in its grid's columns' order (it inserts without column names): the room
-- type, its code and description, and the amounts typed to offset its weekday and its weekend rates by in the new season
-- (Management.CopySeason adds them to the new season's rates).
CREATE TABLE ForCopyRmSeason (
    RoomTypeID int NOT NULL,
    RoomType nvarchar(10) NULL,
    Description nvarchar(50) NULL,
    Weekday_OFFSET decimal(19,4) NOT NULL DEFAULT 0,
    Weekend_OFFSET decimal(19,4) NOT NULL DEFAULT 0
);
-- A season's packages and their parts, in the columns' order of the package set-up grids: the package's
-- code, description, accounting code, nights and the discount code of its room revenue; a part's accounting code, its
-- amount for 1 (Amount) to 6 persons, a child's and whether it posts separately.
CREATE TABLE Package (
    PackageID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    PackageCode nvarchar(10) NOT NULL DEFAULT '',
    Description nvarchar(50) NULL,
    AcctCodeID int NULL,
    NumNights int NULL,
    RevDiscountCodeID int NULL,
    Price decimal(19,4) NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1
);
CREATE TABLE PackageDetail (
    PackageDetailID INTEGER PRIMARY KEY,
    PackageID int NOT NULL,
    AcctCodeID int NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0,
    Amount2 decimal(19,4) NULL,
    Amount3 decimal(19,4) NULL,
    Amount4 decimal(19,4) NULL,
    Amount5 decimal(19,4) NULL,
    Amount6 decimal(19,4) NULL,
    AmountChild decimal(19,4) NULL,
    PostSeperately bit NOT NULL DEFAULT 0,
    Description nvarchar(50) NULL
);
CREATE TABLE ReservationPackage (
    ReservationPackageID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    PackageID int NOT NULL
);
CREATE TABLE DiscountBlockOut (
    DiscountBlockOutID INTEGER PRIMARY KEY,
    DiscountCodeID int NOT NULL,
    BlockOutDate datetime NOT NULL
);
-- Maintenance
CREATE TABLE MaintWorkOrder (
    MaintWorkOrderID INTEGER PRIMARY KEY,
    RoomID int NULL,
    CommonAreaCodeID int NULL,
    MaintItemID int NULL,
    WorkOrderDetail nvarchar(500) NULL,
    ReportedByID int NULL,
    ReportedDate datetime NULL,
    AssignedToID int NULL,
    OutOfServiceDate datetime NULL,
    BackInServiceDate datetime NULL,
    ReferredTo nvarchar(50) NULL,
    ReferralComment nvarchar(255) NULL,
    MaterialCost decimal(19,4) NULL,
    LaborCost decimal(19,4) NULL,
    MiscCost decimal(19,4) NULL,
    CompletedDate datetime NULL,
    CompletedByID int NULL,
    OwnerID int NULL
);
CREATE TABLE MaintItem (
    MaintItemID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT ''
);
CREATE TABLE MaintCommonArea (
    CommonAreaCodeID INTEGER PRIMARY KEY,
    CommonAreaCode nvarchar(20) NOT NULL DEFAULT '',
    Description nvarchar(50) NULL
);
CREATE TABLE MaintPreventativeItem (
    PreventativeItemID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    UnitMaterialCost decimal(19,4) NOT NULL DEFAULT 0,
    UnitLaborCost decimal(19,4) NOT NULL DEFAULT 0,
    UnitMiscCost decimal(19,4) NOT NULL DEFAULT 0
);
-- A preventative item assigned to every room of a room type or to a common area, every
-- FrequencyToChange days from RefStartDate.
CREATE TABLE MaintPreventativeAssignment (
    PAssignmentID INTEGER PRIMARY KEY,
    PreventativeItemID int NOT NULL,
    RoomTypeID int NULL,
    CommonAreaCodeID int NULL,
    FrequencyToChange int NOT NULL DEFAULT 0,
    Quantity int NOT NULL DEFAULT 1,
    RefStartDate datetime NULL
);
CREATE TABLE MaintPreventativeWorkOrder (
    PWorkOrderID INTEGER PRIMARY KEY,
    PAssignmentID int NOT NULL,
    RoomID int NULL,
    CommonAreaCodeID int NULL,
    DateAssigned datetime NULL,
    AssignedToID int NULL,
    MaterialCost decimal(19,4) NULL,
    LaborCost decimal(19,4) NULL,
    MiscCost decimal(19,4) NULL,
    CompletedDate datetime NULL,
    CompletedByID int NULL,
    OwnerID int NULL
);
CREATE TABLE MaintWarrantyItem (
    WarrantyItemID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    CompanyName nvarchar(50) NULL,
    Contact nvarchar(50) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    CountryCode nvarchar(5) NULL,
    CustomerNumber nvarchar(30) NULL,
    InvoiceNumber nvarchar(30) NULL,
    PurchaseDate datetime NULL,
    WarrantyExpires datetime NULL
);
CREATE TABLE MaintWarrantyList (
    MaintWarrantyListID INTEGER PRIMARY KEY,
    WarrantyItemID int NOT NULL,
    RoomID int NULL,
    CommonAreaCodeID int NULL,
    SerialNumber nvarchar(50) NOT NULL DEFAULT ''
);
-- The nights a room is out of service for a work order, and the room type availability changes.
CREATE TABLE MaintRoomBlock (
    MaintRoomBlockID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    BlockDate datetime NOT NULL
);
CREATE TABLE RoomTypeAvailUsage (
    RoomTypeAvailUsageID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    AvailDate datetime NOT NULL,
    AvailAdjust int NOT NULL DEFAULT 0
);
CREATE TABLE Owner (
    OwnerID INTEGER PRIMARY KEY,
    RoomID int NULL,
    FirstName nvarchar(50) NULL,
    LastName nvarchar(50) NULL,
    OwnerFName nvarchar(50) NULL,
    OwnerLName nvarchar(50) NULL,
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxExt nvarchar(10) NULL,
    Email nvarchar(100) NULL,
    FedID nvarchar(30) NULL,
    Form1099 bit NOT NULL DEFAULT 0,
    OwnerCatCodeID int NULL,
    PhoneTypeID1 int NULL,
    PhoneTypeID2 int NULL
);
CREATE TABLE OwnerHistoryDetail (
    OwnerHistoryDetailID INTEGER PRIMARY KEY,
    OwnerID int NOT NULL,
    RoomNumber nvarchar(10) NULL,
    DetailDate datetime NOT NULL,
    Description nvarchar(100) NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0,
    MaintWorkOrderID int NOT NULL DEFAULT 0,
    PWorkOrderID int NOT NULL DEFAULT 0,
    CashTransLogID int NULL,
    OverrideAmt decimal(19,4) NULL,
    OverrideReason int NULL,
    CheckNumber nvarchar(20) NULL,
    CheckDate datetime NULL,
    ConfNumber nvarchar(20) NULL,
    ArrivalDate datetime NULL,
    DepartureDate datetime NULL,
    GuestName nvarchar(100) NULL,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0,
    FeeAmount decimal(19,4) NOT NULL DEFAULT 0,
    Nights int NOT NULL DEFAULT 0,
    PostedByID int NULL,
    AcctPeriodID int NULL,
    DetailCatID int NULL
);
-- Sales and marketing
CREATE TABLE SAMReportForecast (
    SAMReportForecastID INTEGER PRIMARY KEY,
    grid int NOT NULL,
    Description nvarchar(50) NULL,
    Value decimal(19,4) NULL
);
CREATE TABLE SalesSourceCode (
    SourceCodeID INTEGER PRIMARY KEY,
    SourceCode nvarchar(20) NOT NULL DEFAULT '',
    Description nvarchar(100) NULL,
    CategoryCodeID int NULL,
    TaxStatus int NULL,
    ContactFName nvarchar(50) NULL,
    ContactLName nvarchar(50) NULL,
    CompanyName nvarchar(100) NULL,
    SourceActive bit NOT NULL DEFAULT 1,
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxAreaCode nvarchar(10) NULL,
    FaxExt nvarchar(10) NULL,
    Email nvarchar(100) NULL,
    MarketSegmentID int NULL,
    ReferralCodeID int NULL,
    DiscountCodeWkDayID int NULL,
    DiscountCodeWkEndID int NULL,
    RateOverride bit NOT NULL DEFAULT 0,
    OverrideRateWkDay decimal(19,4) NULL,
    OverrideRateWkEnd decimal(19,4) NULL,
    Remarks nvarchar(255) NULL,
    RatePrivate bit NOT NULL DEFAULT 0,
    ExemptFixedFee int NULL,
    ExemptFlatTax int NULL,
    PhoneTypeID1 int NULL,
    PhoneTypeID2 int NULL,
    TaxNumber nvarchar(30) NULL,
    VATNumber nvarchar(30) NULL,
    DocType nvarchar(1) NULL,
    RevTaxExemptCodeID int NULL,
    SalesTaxExemptCodeID int NULL,
    TW_UpdateCRS bit NOT NULL DEFAULT 0
);
CREATE TABLE SalesSourceTotal (
    SourceTotalID INTEGER PRIMARY KEY,
    SourceCodeID int NOT NULL,
    AcctPeriodID int NOT NULL,
    CurrentYearNights int NOT NULL DEFAULT 0,
    CurrentYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    CurrentYearRackRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearNights int NOT NULL DEFAULT 0,
    LastYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearRackRev decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE SalesMarketSegmentStats (
    SalesMarketSegmentStatsID INTEGER PRIMARY KEY,
    MarketSegmentID int NOT NULL,
    AcctPeriodID int NOT NULL,
    RoomNights int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE SalesReasonForStayStats (
    SalesReasonForStayStatsID INTEGER PRIMARY KEY,
    ReasonForStayID int NOT NULL,
    AcctPeriodID int NOT NULL,
    RoomNights int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE SalesReferralCodeStats (
    SalesReferralCodeStatsID INTEGER PRIMARY KEY,
    ReferralCodeID int NOT NULL,
    AcctPeriodID int NOT NULL,
    RoomNights int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0
);
-- Revenue management
CREATE TABLE tblRevMgmtSetupGeneralSettings (
    GeneralSettingID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL,
    ParamValue nvarchar(100) NULL
);
-- The high occupancy alerts, in the columns' order of their set-up grid: the days (month and day) and the
-- occupancy percent of week days and of weekends that raise the alert.
CREATE TABLE RevMgmtHighOccAlerts (
    HighOccAlertID INTEGER PRIMARY KEY,
    Description nvarchar(50) NULL,
    RoomTypeID int NULL,
    StartDate nvarchar(10) NULL,
    EndDate nvarchar(10) NULL,
    OccPercentWeekday decimal(9,2) NULL,
    OccPercentWeekend decimal(9,2) NULL
);
CREATE TABLE RevMgmtPacingThresholdAlerts (
    PacingThresholdAlertID INTEGER PRIMARY KEY,
    Description nvarchar(50) NULL,
    DaysOut int NULL,
    Threshold decimal(9,2) NULL
);
CREATE TABLE RevMgmtHotels (
    HotelID INTEGER PRIMARY KEY,
    HotelName nvarchar(100) NOT NULL DEFAULT ''
);
-- The competitors watched, in the columns' order of their set-up grid: the hotel, whether a rate alerts,
-- the rate offsets from and to, the comparative priority and whether a missing rate alerts.
CREATE TABLE RevMgmtSetupCompetitors (
    CompetitorID INTEGER PRIMARY KEY,
    HotelID int NOT NULL,
    RateAlert bit NULL,
    RateOffsetFrom decimal(19,4) NULL,
    RateOffsetTo decimal(19,4) NULL,
    Priority int NULL,
    RateNAAlert bit NULL,
    Monitor bit NOT NULL DEFAULT 1,
    RateLevelID int NULL,
    IncludeInAvg bit NOT NULL DEFAULT 1
);
CREATE TABLE RevMgmtCompetitorRates (
    CompetitorRateID INTEGER PRIMARY KEY,
    ReportDate datetime NOT NULL,
    RateDate datetime NOT NULL,
    HotelID int NOT NULL,
    RateIndex int NOT NULL DEFAULT 0,
    Rate decimal(19,4) NULL
);
CREATE TABLE RevMgmtRateLevelTiering (
    RateLevelTieringID INTEGER PRIMARY KEY,
    Description nvarchar(50) NULL,
    OccLevel int NULL,
    Hotel1 int NULL, Hotel2 int NULL, Hotel3 int NULL, Hotel4 int NULL, Hotel5 int NULL,
    AllOrOne nvarchar(5) NULL,
    TierLevel int NULL,
    RateLevel1 int NULL, RateLevel2 int NULL, RateLevel3 int NULL, RateLevel4 int NULL, RateLevel5 int NULL,
    Restriction nvarchar(20) NULL,
    OOSFromDays int NULL,
    OOSToDays int NULL
);
-- The program's eight rate levels (the yield screen's rate level dialog holds eight), LVLA (the hotel's own, "for PMS only")
-- to LVLH; the discount set-up's Rate Level grid shows them by position (CODE VM, CODE, DESCRIPTION, ACTIVE) and edits all
-- but the program's code.
CREATE TABLE RateLevel (
    RateLevelID INTEGER PRIMARY KEY,
    -- The TwoWay set-up comparison with the CRS (TwoWay.GetTWRateHeaderData): a rate level's code in the program (LVL and
    -- the level) and the rate level of a discount code.
    CodeVM nvarchar(10) NULL,
    -- The rate levels' code at the two-way channel and whether a level is in use (the rate level allocation screens read both).
    CodeTW nvarchar(10) NULL,
    Description nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    RateLevel nvarchar(10) NOT NULL DEFAULT ''
);
INSERT INTO RateLevel (RateLevelID, CodeVM, CodeTW, Description, Active, RateLevel) VALUES (1, 'LVLA', 'LVLA', 'Level A', 1, 'A'),
    (2, 'LVLB', 'LVLB', 'Level B', 1, 'B'), (3, 'LVLC', 'LVLC', 'Level C', 1, 'C'), (4, 'LVLD', 'LVLD', 'Level D', 1, 'D'),
    (5, 'LVLE', 'LVLE', 'Level E', 1, 'E'), (6, 'LVLF', 'LVLF', 'Level F', 1, 'F'), (7, 'LVLG', 'LVLG', 'Level G', 1, 'G'),
    (8, 'LVLH', 'LVLH', 'Level H', 1, 'H');
CREATE TABLE RevMgmtHighOcc (
    HighOccID INTEGER PRIMARY KEY,
    HighOccDate datetime NOT NULL,
    Reason nvarchar(100) NULL,
    OneTime bit NOT NULL DEFAULT 0
);
-- The budget targets of each day (RevMgmtBudget) or month (RevMgmtBudgetMonthly): occupancy
-- percent and ADR for week days and weekends.
CREATE TABLE RevMgmtBudget (
    BudgetID INTEGER PRIMARY KEY,
    BudgetDate datetime NOT NULL,
    DOW nvarchar(3) NULL,
    WeekdayOcc decimal(9,2) NOT NULL DEFAULT 0,
    WeekendOcc decimal(9,2) NOT NULL DEFAULT 0,
    WeekdayADR decimal(19,4) NOT NULL DEFAULT 0,
    WeekendADR decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE RevMgmtBudgetMonthly (
    BudgetMonthlyID INTEGER PRIMARY KEY,
    BudgetMonth datetime NOT NULL,
    DOW nvarchar(3) NULL,
    WeekdayOcc decimal(9,2) NOT NULL DEFAULT 0,
    WeekendOcc decimal(9,2) NOT NULL DEFAULT 0,
    WeekdayADR decimal(19,4) NOT NULL DEFAULT 0,
    WeekendADR decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE RevMgmtCTAConfig (
    YieldCTAConfigID INTEGER PRIMARY KEY,
    CTAOccPer decimal(9,2) NOT NULL DEFAULT 0,
    CTANumDaysAdv int NOT NULL DEFAULT 0,
    CTADowSun bit NOT NULL DEFAULT 0, CTADowMon bit NOT NULL DEFAULT 0, CTADowTue bit NOT NULL DEFAULT 0,
    CTADowWed bit NOT NULL DEFAULT 0, CTADowThu bit NOT NULL DEFAULT 0, CTADowFri bit NOT NULL DEFAULT 0,
    CTADowSat bit NOT NULL DEFAULT 0
);
CREATE TABLE YieldRateLevelOpenClose (
    YieldRateLevelOpenCloseID INTEGER PRIMARY KEY,
    YieldAvdDaysID int NOT NULL,
    ColumnIndex int NOT NULL,
    RateLevelID int NOT NULL,
    IsOpen bit NOT NULL DEFAULT 0,
    IsClose bit NOT NULL DEFAULT 0
);
-- The revenue data of each projected day as computed on each report date.
-- The revenue data of a projected day as the revenue management service reports it on a report date (in the
-- columns' order the revenue details screen reads after its twelve own columns, ProjectedDate first and the alert
-- messages from the 42nd column): occupancy projected, set by hand and on the books with its rooms, pick-up, revenue,
-- ADR and RevPAR, last year's and the budget's figures, the competitors' rates, the recommended tier and its rate, how
-- it was applied, closed to arrival and minimum stay, the rate levels to close and who applied it.
CREATE TABLE RevMng_Data (
    ProjectedDate datetime NOT NULL,
    ReportDate datetime NOT NULL,
    RevMngDataID INTEGER PRIMARY KEY,
    ProjectedOcc decimal(9,2) NULL,
    ManualProjectedOcc decimal(9,2) NULL,
    OnTheBooksOcc decimal(9,2) NULL,
    RoomsOnTheBooks int NULL,
    RoomsAvailable int NULL,
    RoomsOutOfOrder int NULL,
    GroupRooms int NULL,
    TransientRooms int NULL,
    Arrivals int NULL,
    Departures int NULL,
    PickUp1Day int NULL,
    PickUp7Days int NULL,
    PickUp30Days int NULL,
    RoomRevenue decimal(19,4) NULL,
    ADR decimal(19,4) NULL,
    RevPAR decimal(19,4) NULL,
    RackRate decimal(19,4) NULL,
    LastYearOcc decimal(9,2) NULL,
    LastYearADR decimal(19,4) NULL,
    LastYearRevenue decimal(19,4) NULL,
    BudgetOcc decimal(9,2) NULL,
    BudgetADR decimal(19,4) NULL,
    CompetitorRateAvg decimal(19,4) NULL,
    CompetitorRateMin decimal(19,4) NULL,
    CompetitorRateMax decimal(19,4) NULL,
    TierLevelRecommendation int NULL,
    NewTier int NULL,
    NewTierRate decimal(19,4) NULL,
    AppliedType nvarchar(1) NULL DEFAULT 'R',
    AppliedStatus int NULL,
    CTA bit NOT NULL DEFAULT 0,
    MinLOS int NULL,
    RateLevelsIDClosed1 int NULL, RateLevelsIDClosed2 int NULL, RateLevelsIDClosed3 int NULL,
    RateLevelsIDClosed4 int NULL, RateLevelsIDClosed5 int NULL,
    EmployeeID int NULL,
    AlertMessage1 nvarchar(100) NULL, AlertMessage2 nvarchar(100) NULL, AlertMessage3 nvarchar(100) NULL,
    AlertMessage4 nvarchar(100) NULL, AlertMessage5 nvarchar(100) NULL
);
CREATE TABLE RevMgmtRateTierHistory (
    RateTieringHistoryID INTEGER PRIMARY KEY,
    RateTieringHistoryDateTime datetime NULL,
    ProjectedDate datetime NULL,
    TierLevelRecommendation int NULL,
    NewTier int NULL,
    NewTierRate decimal(19,4) NULL,
    AppliedType nvarchar(1) NULL,
    AppliedStatus int NULL,
    RateLevelsIDClosed1 int NULL, RateLevelsIDClosed2 int NULL, RateLevelsIDClosed3 int NULL,
    RateLevelsIDClosed4 int NULL, RateLevelsIDClosed5 int NULL,
    AlertMessage1 nvarchar(100) NULL, AlertMessage2 nvarchar(100) NULL, AlertMessage3 nvarchar(100) NULL,
    AlertMessage4 nvarchar(100) NULL, AlertMessage5 nvarchar(100) NULL,
    EmployeeID int NULL,
    RackRate decimal(19,4) NULL,
    ManualProjectedOcc decimal(9,2) NULL
);
CREATE TABLE RateTierByDate (
    RateTierByDateID INTEGER PRIMARY KEY,
    TierDate datetime NOT NULL,
    RoomTypeID int NOT NULL DEFAULT 0,
    TierLevel int NOT NULL
);
CREATE TABLE RateLevelStatus (
    RateLevelStatusID INTEGER PRIMARY KEY,
    StatusDate datetime NOT NULL,
    RoomTypeID int NOT NULL,
    RateLevelID int NOT NULL,
    IsClosed bit NOT NULL DEFAULT 0
);
-- ActionType: 1 auto tier, 2 rate level close, 3 rate level open, 4 set CTA.
CREATE TABLE RevMgmtActionLog (
    ActionLogID int IDENTITY(1,1) PRIMARY KEY,
    LogDate datetime NOT NULL,
    StayDate datetime NULL,
    ActionType int NOT NULL,
    RoomTypeID int NULL,
    RateLevelID int NULL,
    TierLevel int NULL,
    Description nvarchar(100) NULL,
    EmployeeID int NULL
);
CREATE TABLE RevMgmtProjOccOverride (
    RevMgmtProjOccOverrideID INTEGER PRIMARY KEY,
    OverrideDate datetime NOT NULL,
    OCCLevels int NULL
);
-- Device interface settings read by the interface list (one row for each configured interface).
CREATE TABLE DeviceInterface_CA (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_ICA (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_ICA_WU (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_CC (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0,
    authtype int NOT NULL DEFAULT 0,
    fa_days int NOT NULL DEFAULT 0,
    per_day decimal(19,4) NOT NULL DEFAULT 0,
    maxdaystoauth int NOT NULL DEFAULT 0,
    one_time bit NOT NULL DEFAULT 0,
    PartialAuths bit NOT NULL DEFAULT 0,
    IsHybrid bit NOT NULL DEFAULT 0,
    TokenFlag bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_PBX (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_VM (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_IRM (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_IRM_LN (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_IC (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0,
    -- Internet charges providers' settings and the code internet charges post to.
    ip_address nvarchar(50) NULL,
    ip_port nvarchar(10) NULL,
    allowcash bit NOT NULL DEFAULT 0,
    username nvarchar(50) NULL,
    password nvarchar(50) NULL
);
CREATE TABLE DeviceInterface_R (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_MB (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_MB_LN (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_DA (
    INTID INTEGER PRIMARY KEY,
    DEVID int NULL,
    acnt_type nvarchar(20) NULL,
    Is_Used bit NOT NULL DEFAULT 0
);

-- Reports: the texts of the printed forms and letters by language (Form: GTD, NONGTD, CXL, ADVDEP,
-- NOSHOW, PROMO, CUSTOM, REGCARDFOOTER, FOLIOFOOTER, OTHERFOOTER, CLInvoice, CLStatement, CLTAStatement, ...;
-- 'Registration Card' and 'Cashiering Folio' hold their copies), the header formats of the forms
-- (ReportFormatID: 1 pre-printed paper, 2 user selected logo, 3 print the hotel's address), the
-- letterhead logos, the reports' header texts by language, the guests' signatures and the
-- commission check numbers given (PayeeType TA or OWNER).
CREATE TABLE FormText (
    FormTextID INTEGER PRIMARY KEY,
    Form nvarchar(30) NOT NULL,
    Description nvarchar(100) NULL,
    LanguageID int NOT NULL DEFAULT 1,
    Text nvarchar(4000) NULL,
    HTMLFileName nvarchar(255) NULL,
    ReportFormatID int NULL,
    DefNumCopies int NULL,
    IncludeDriverLic int NOT NULL DEFAULT 0,
    IncludeSummary int NOT NULL DEFAULT 0,
    IncludeDetails int NOT NULL DEFAULT 0
);

CREATE TABLE FormTextFormat (
    FormatID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL
);

INSERT INTO FormTextFormat (FormatID, Description) VALUES (1, 'Pre-printed paper'), (2, 'User selected logo'), (3, 'Print hotel address');

CREATE TABLE PropertyLogo (
    LogoID INTEGER PRIMARY KEY,
    Logo nvarchar(20) NOT NULL,
    AlignID int NULL,
    FormatID int NULL,
    LogoFileName nvarchar(255) NULL,
    LogoImage image NULL,
    LogoHeight int NULL,
    LogoWidth int NULL,
    DisplayLogo int NULL,
    DisplayAddress bit NULL,
    DisplayPhone bit NULL,
    PrintGuestCountry bit NOT NULL DEFAULT 0,
    PrintPropertyCountry bit NOT NULL DEFAULT 0,
    SuppressPrintingComanyName bit NOT NULL DEFAULT 0,
    AutoSendConfLetter bit NOT NULL DEFAULT 0,
    AutoSendThankYouLetter bit NOT NULL DEFAULT 0
);

CREATE TABLE ReportHeaderText (
    ReportHeaderTextID INTEGER PRIMARY KEY,
    ReportName nvarchar(50) NOT NULL,
    LanguageID int NOT NULL,
    ParamName nvarchar(50) NOT NULL,
    HeaderText nvarchar(200) NOT NULL DEFAULT ''
);

CREATE TABLE FolioSignature (
    FolioSignatureID INTEGER PRIMARY KEY,
    ResSubFolioID int NOT NULL,
    Signature image NULL,
    SignedDate datetime NULL
);

CREATE TABLE CheckLog (
    CheckLogID int IDENTITY(1,1) PRIMARY KEY,
    PayeeType nvarchar(10) NOT NULL,
    DetailID int NOT NULL,
    CheckNumber int NOT NULL,
    ClerkID int NULL,
    UpdateTime datetime NULL
);

-- Night audit: its progress by business day (Status: NightAudit.AuditStatus, 99 finished), the
-- accounting code totals of each audited day, the operators' cash-out figures, the audit reports
-- with each employee's copies, e-mail and format (0 PDF, 1 Word, 2 Excel), and the settings it
-- keeps in SystemParam.
CREATE TABLE NightAuditStatus (
    NightAuditStatusID INTEGER PRIMARY KEY,
    AuditDate datetime NOT NULL UNIQUE,
    Status int NOT NULL DEFAULT 0,
    StatusDate datetime NULL,
    CompletedDate datetime NULL
);

CREATE TABLE NightAuditAcctTotal (
    NightAuditAcctTotalID INTEGER PRIMARY KEY,
    AcctCodeID int NOT NULL,
    AuditDate datetime NOT NULL,
    AmtToday decimal(19,4) NOT NULL DEFAULT 0,
    AmtMTD decimal(19,4) NOT NULL DEFAULT 0,
    AmtYTD decimal(19,4) NOT NULL DEFAULT 0
);

CREATE TABLE OperatorCashOut (
    OperatorCashOutID INTEGER PRIMARY KEY,
    AuditDate datetime NOT NULL,
    EmployeeID int NOT NULL,
    RepCash decimal(19,4) NOT NULL DEFAULT 0,
    RepChecks decimal(19,4) NOT NULL DEFAULT 0,
    RepCards decimal(19,4) NOT NULL DEFAULT 0,
    SysCash decimal(19,4) NOT NULL DEFAULT 0,
    SysChecks decimal(19,4) NOT NULL DEFAULT 0,
    SysCards decimal(19,4) NOT NULL DEFAULT 0
);

CREATE TABLE AuditReport (
    ReportID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL
);

INSERT INTO AuditReport (ReportID, Description) VALUES (1, 'Operator Transactions'), (2, 'Tender Ledger'), (3, 'Room and Tax'),
    (4, 'Credit Card / Check Batch'), (5, 'Daily Report'), (6, 'General Ledger Journal'), (7, 'Market Segment'),
    (8, 'Reason for Stay'), (9, 'Referrals');

CREATE TABLE AuditReportFormat (
    FormatID INTEGER PRIMARY KEY,
    Description nvarchar(20) NOT NULL
);

INSERT INTO AuditReportFormat (FormatID, Description) VALUES (0, 'PDF'), (1, 'MS Word'), (2, 'MS Excel');

CREATE TABLE SecEmpAuditRepPref (
    SecEmpAuditRepPrefID INTEGER PRIMARY KEY,
    EmployeeID int NOT NULL,
    ReportID int NOT NULL,
    Copies int NOT NULL DEFAULT 1,
    Email bit NOT NULL DEFAULT 0,
    FormatID int NOT NULL DEFAULT 1
);


-- Italy: the electronic invoices and receipts issued for folios (FolioType 1 reservation, 2 group)
-- and the fiscal invoices of city ledger invoices (FolioType 4); DocumentType EI, ER, CL.
CREATE TABLE ItalyFiscalDocument (
    ItalyFiscalDocumentID INTEGER PRIMARY KEY,
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    DocumentType nvarchar(2) NOT NULL,
    DocumentNumber int NOT NULL,
    DocumentDate datetime NOT NULL,
    Amount decimal(19,4) NULL,
    IssuedByID int NULL,
    UNIQUE (SubFolioID, FolioType)
);

-- The hotel's seasons (Season.SeasonID) as each central reservation channel has them: tier, the
-- confirmation and cancellation codes for weekdays (WD) and weekends (WE), and whether to reopen.
CREATE TABLE TW_Season (
    TW_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE SY_Season (
    SY_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    SyCommandSeq nvarchar(50) NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE TC_Season (
    TC_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE GR_Season (
    GR_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE IL_Season (
    IL_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE WI_Season (
    WI_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE SM_Season (
    SM_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE EY_Season (
    EY_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE PG_Season (
    PG_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE MR_Season (
    MR_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE IP_Season (
    IP_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_Season (
    VM_RT_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
CREATE TABLE EX_Season (
    EX_SeasonID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    TierLevelID int NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Reopen bit NOT NULL DEFAULT 0
);
-- Special rates of an account by room type (none: all types) and period: OverRideTypeID 1 a city
-- ledger account (AccountID its CLID), 2 a company's sales source code.
CREATE TABLE RateOverRide (
    RateOverRideID INTEGER PRIMARY KEY,
    OverRideTypeID int NOT NULL,
    AccountID int NOT NULL,
    RoomTypeID int NULL,
    BeginDate datetime NOT NULL,
    EndDate datetime NOT NULL,
    OverRideRate decimal(19,4) NOT NULL
);

-- The discount codes a season and room type offer to the central reservation channels, with their
-- own discount or rates (weekday WD, weekend WE, by number of guests) and minimum stay.
CREATE TABLE VM_YieldSeasonDisc (
    VM_YieldSeasonDiscID INTEGER PRIMARY KEY,
    SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    DiscountCodeID int NOT NULL,
    DiscountPercentage decimal(19,4) NULL,
    DiscountAmount decimal(19,4) NULL,
    RatePerOne_WD decimal(19,4) NULL,
    RatePerTwo_WD decimal(19,4) NULL,
    RatePerThree_WD decimal(19,4) NULL,
    RatePerFour_WD decimal(19,4) NULL,
    RatePerFive_WD decimal(19,4) NULL,
    RatePerSix_WD decimal(19,4) NULL,
    RatePerOne_WE decimal(19,4) NULL,
    RatePerTwo_WE decimal(19,4) NULL,
    RatePerThree_WE decimal(19,4) NULL,
    RatePerFour_WE decimal(19,4) NULL,
    RatePerFive_WE decimal(19,4) NULL,
    RatePerSix_WE decimal(19,4) NULL,
    MinNightStay int NULL
);

-- The rate changes of single days (peak dates) by room type and discount code, as the rate
-- override screens keep them (rates per 1 to 6 persons; _WD week days, _WE weekends).
CREATE TABLE TWRateChange (
    TW_RateChangeID INTEGER PRIMARY KEY,
    AvailDate datetime NOT NULL,
    RoomTypeID int NOT NULL,
    DiscountCodeID int NULL,
    DiscountTypeID int NULL,
    Description nvarchar(50) NULL,
    DiscountAmount decimal(19,4) NULL,
    DiscountPercentage decimal(19,4) NULL,
    TierLevelID int NULL,
    RatePerOne decimal(19,4) NULL, RatePerTwo decimal(19,4) NULL, RatePerThree decimal(19,4) NULL,
    RatePerFour decimal(19,4) NULL, RatePerFive decimal(19,4) NULL, RatePerSix decimal(19,4) NULL,
    RatePerOne_WD decimal(19,4) NULL, RatePerTwo_WD decimal(19,4) NULL, RatePerThree_WD decimal(19,4) NULL,
    RatePerFour_WD decimal(19,4) NULL, RatePerFive_WD decimal(19,4) NULL, RatePerSix_WD decimal(19,4) NULL,
    RatePerOne_WE decimal(19,4) NULL, RatePerTwo_WE decimal(19,4) NULL, RatePerThree_WE decimal(19,4) NULL,
    RatePerFour_WE decimal(19,4) NULL, RatePerFive_WE decimal(19,4) NULL, RatePerSix_WE decimal(19,4) NULL,
    UserOverride bit NOT NULL DEFAULT 0,
    Status int NULL,
    Modified bit NOT NULL DEFAULT 0
);

-- The confirmation and cancellation policy codes each central reservation channel knows.
CREATE TABLE TW_ConfirmationCode (
    TW_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE TW_CXLCode (
    TW_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE SY_ConfirmationCode (
    SY_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE SY_CXLCode (
    SY_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE TC_ConfirmationCode (
    TC_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE TC_CXLCode (
    TC_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE GR_ConfirmationCode (
    GR_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE GR_CXLCode (
    GR_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE IL_ConfirmationCode (
    IL_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE IL_CXLCode (
    IL_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE WI_ConfirmationCode (
    WI_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE WI_CXLCode (
    WI_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE SM_ConfirmationCode (
    SM_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE SM_CXLCode (
    SM_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE EY_ConfirmationCode (
    EY_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE EY_CXLCode (
    EY_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE PG_ConfirmationCode (
    PG_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE PG_CXLCode (
    PG_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE MR_ConfirmationCode (
    MR_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE MR_CXLCode (
    MR_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE IP_ConfirmationCode (
    IP_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE IP_CXLCode (
    IP_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_ConfirmationCode (
    VM_RT_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE VM_RT_CXLCode (
    VM_RT_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);
CREATE TABLE EX_ConfirmationCode (
    EX_ConfirmationCodeID INTEGER PRIMARY KEY,
    ConfCode nvarchar(10) NOT NULL DEFAULT '',
    ConfCodeDesc nvarchar(100) NULL
);
CREATE TABLE EX_CXLCode (
    EX_CXLCodeID INTEGER PRIMARY KEY,
    CodeDesc nvarchar(100) NOT NULL DEFAULT '',
    ListOrderID int NOT NULL DEFAULT 0
);

-- The cutoff (days before arrival) and threshold each channel season keeps for a room type.
CREATE TABLE TW_Cutoff (
    TW_CutoffID INTEGER PRIMARY KEY,
    TW_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE SY_Cutoff (
    SY_CutoffID INTEGER PRIMARY KEY,
    SY_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE TC_Cutoff (
    TC_CutoffID INTEGER PRIMARY KEY,
    TC_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE GR_Cutoff (
    GR_CutoffID INTEGER PRIMARY KEY,
    GR_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE IL_Cutoff (
    IL_CutoffID INTEGER PRIMARY KEY,
    IL_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE WI_Cutoff (
    WI_CutoffID INTEGER PRIMARY KEY,
    WI_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE SM_Cutoff (
    SM_CutoffID INTEGER PRIMARY KEY,
    SM_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE EY_Cutoff (
    EY_CutoffID INTEGER PRIMARY KEY,
    EY_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE PG_Cutoff (
    PG_CutoffID INTEGER PRIMARY KEY,
    PG_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE MR_Cutoff (
    MR_CutoffID INTEGER PRIMARY KEY,
    MR_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE IP_Cutoff (
    IP_CutoffID INTEGER PRIMARY KEY,
    IP_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_Cutoff (
    VM_RT_CutoffID INTEGER PRIMARY KEY,
    VM_RT_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
CREATE TABLE EX_Cutoff (
    EX_CutoffID INTEGER PRIMARY KEY,
    EX_SeasonID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    RTCutoff int NOT NULL DEFAULT 0,
    Threshold int NOT NULL DEFAULT 0
);
-- The banquet and catering (HSP) and revenue-management interfaces' accounts.
CREATE TABLE DeviceInterface_BC (
    INTID INTEGER PRIMARY KEY,
    acnt_type nvarchar(50) NULL,
    Keycode nvarchar(100) NULL,
    PC nvarchar(100) NULL,
    Opt nvarchar(100) NULL,
    url nvarchar(255) NULL,
    is_used bit NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_RM (
    INTID INTEGER PRIMARY KEY,
    acnt_type nvarchar(50) NULL,
    url nvarchar(255) NULL,
    UserID nvarchar(100) NULL,
    Password nvarchar(100) NULL,
    PollingInterval int NOT NULL DEFAULT 10,
    is_used bit NOT NULL DEFAULT 0
);


-- The plan codes each channel season offers for a room type (RoomTypeID of the hotel), with the
-- rooms allocated to them and their confirmation and cancellation codes.
CREATE TABLE TW_Discount (
    TW_DiscountID INTEGER PRIMARY KEY,
    TW_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE SY_Discount (
    SY_DiscountID INTEGER PRIMARY KEY,
    SY_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE TC_Discount (
    TC_DiscountID INTEGER PRIMARY KEY,
    TC_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE GR_Discount (
    GR_DiscountID INTEGER PRIMARY KEY,
    GR_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE IL_Discount (
    IL_DiscountID INTEGER PRIMARY KEY,
    IL_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE WI_Discount (
    WI_DiscountID INTEGER PRIMARY KEY,
    WI_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE SM_Discount (
    SM_DiscountID INTEGER PRIMARY KEY,
    SM_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE EY_Discount (
    EY_DiscountID INTEGER PRIMARY KEY,
    EY_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE PG_Discount (
    PG_DiscountID INTEGER PRIMARY KEY,
    PG_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE MR_Discount (
    MR_DiscountID INTEGER PRIMARY KEY,
    MR_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE IP_Discount (
    IP_DiscountID INTEGER PRIMARY KEY,
    IP_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_Discount (
    VM_RT_DiscountID INTEGER PRIMARY KEY,
    VM_RT_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);
CREATE TABLE EX_Discount (
    EX_DiscountID INTEGER PRIMARY KEY,
    EX_SeasonID int NOT NULL,
    RoomTypeID int NOT NULL,
    PlanCodeID int NOT NULL,
    WD_ConfirmCodeID int NULL,
    WE_ConfirmCodeID int NULL,
    WD_CXLCodeID int NULL,
    WE_CXLCodeID int NULL,
    Allocated int NOT NULL DEFAULT 0
);

-- Payments: card authorizations and their requests (CCAuthDtl), the processor settings in use
-- (DeviceInterface_CC), the pin pad lanes, settlement batches, folio postings and their taxes,
-- city ledger accounts, invoices and payments, travel agent commissions and room owners.
CREATE TABLE CCAuthDtl (
    CCAuthDtlID INTEGER PRIMARY KEY,
    CCAuthID int NOT NULL,
    CCTransReqID int NOT NULL DEFAULT 0,
    AuthAmount decimal(19,4) NOT NULL DEFAULT 0,
    ChargeAmount decimal(19,4) NOT NULL DEFAULT 0,
    ResponseCode nvarchar(10) NULL,
    ResponseText nvarchar(255) NULL,
    AuthCode nvarchar(20) NULL,
    VoiceAuth bit NOT NULL DEFAULT 0,
    MLTranID nvarchar(50) NULL,
    TxnNumber nvarchar(50) NULL,
    RetrievalRefNum nvarchar(50) NULL,
    Duration int NOT NULL DEFAULT 0,
    Offline bit NOT NULL DEFAULT 0,
    DatePosted datetime NULL,
    EmployeeID int NULL,
    TransLogID int NULL,
    CCBatchID int NULL
);
CREATE TABLE CCTransSeq (
    SeqType INTEGER PRIMARY KEY,
    SeqNum int NOT NULL DEFAULT 0
);
CREATE TABLE CCLane (
    CCLaneID INTEGER PRIMARY KEY,
    WorkStation nvarchar(100) NULL,
    TL_Lane nvarchar(50) NULL,
    ML_Lane nvarchar(50) NULL,
    ClientMAC nvarchar(50) NULL,
    IsDefault bit NOT NULL DEFAULT 0,
    PinPadID int NULL,
    SigCapture bit NOT NULL DEFAULT 0,
    -- The pin pad lanes: whether a lane is in use and the address of its TransactionLink client.
    Active bit NOT NULL DEFAULT 1,
    TL_IP_Address nvarchar(50) NULL,
    TL_IP_Port nvarchar(10) NULL
);
CREATE TABLE CCBatch (
    CCBatchID INTEGER PRIMARY KEY,
    BatchDate datetime NOT NULL,
    Settled bit NOT NULL DEFAULT 0,
    ItemCount int NOT NULL DEFAULT 0,
    TotalAmount decimal(19,4) NOT NULL DEFAULT 0,
    -- The settlement batch columns the card interface screen frmFroSysIntCC lists (batch number, audit and settled dates, sales and credits totals).
    BatchNum int NULL,
    AuditDate datetime NULL,
    DateSettled datetime NULL,
    SalesTotal decimal(19,4) NULL,
    CreditsTotal decimal(19,4) NULL
);
CREATE TABLE CCSigCapture (
    CCSigCaptureID INTEGER PRIMARY KEY,
    CCAuthID int NULL,
    SignatureImage image NULL,
    CaptureDate datetime NULL
);
CREATE TABLE CashTransLogDtl (
    CashTransLogDtlID INTEGER PRIMARY KEY,
    CashTransLogID int NOT NULL,
    AcctCodeID int NOT NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0,
    PostedDate datetime NULL
);
CREATE TABLE PostFlags (
    PostFlagsID INTEGER PRIMARY KEY,
    TaxExemptDays int NULL,
    RevTaxInclusive bit NOT NULL DEFAULT 0,
    SalesTaxInclusive bit NOT NULL DEFAULT 0,
    PointsAcctCodeID int NULL,
    IncentiveRoomAcctCodeID int NULL,
    IncentiveResAcctCodeID int NULL
);
-- The taxes of a revenue code (RevAcctCodeID) as the accounting code and tax screens set them: a code taxable as
-- REVENUE bears every revenue tax (AcctRevTypeID 1, the tax screen's revenue grid, with its TaxPercent), one taxable as
-- SALES its sales tax (SalesTaxID).
CREATE VIEW RevTax AS
SELECT C.AcctCodeID AS RevAcctCodeID, T.AcctCodeID, ISNULL(T.TaxPercent, 0) AS TaxPercent
FROM AccountingCode C JOIN AccountingCode T ON T.AcctRevTypeID = 1 AND T.Active = 1 WHERE C.TaxableTypeID = 1
UNION ALL
SELECT C.AcctCodeID, S.AcctCodeID, ISNULL(S.TaxPercent, 0) FROM AccountingCode C JOIN AccountingCode S ON S.AcctCodeID = C.SalesTaxID WHERE C.TaxableTypeID = 2;
CREATE TABLE YieldSeasonalDiscount (
    YieldSeasonalDiscountID INTEGER PRIMARY KEY,
    DiscountCodeID int NOT NULL,
    RoomTypeID int NOT NULL,
    StartDate datetime NOT NULL,
    EndDate datetime NOT NULL,
    DiscountPercentage decimal(19,4) NULL,
    DiscountAmount decimal(19,4) NULL
);
CREATE TABLE ResActivity (
    ResActivityID INTEGER PRIMARY KEY,
    ResID int NULL,
    GroupID int NULL,
    ActivityDate datetime NOT NULL,
    AcctCodeID int NOT NULL,
    Description nvarchar(100) NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0,
    Posted bit NOT NULL DEFAULT 0,
    HSPChargeID nvarchar(50) NULL
);
CREATE TABLE ECOReason (
    ECOReasonID INTEGER PRIMARY KEY,
    ResSubFolioID int NOT NULL,
    Reason nvarchar(255) NULL,
    EmployeeID int NULL,
    ReasonDate datetime NULL
);
CREATE TABLE GuestIncentive (
    GuestIncentiveID INTEGER PRIMARY KEY,
    GuestHistoryID int NOT NULL,
    CashTransLogID int NULL,
    Points decimal(19,4) NOT NULL DEFAULT 0,
    Redeemed bit NOT NULL DEFAULT 0
);
CREATE TABLE FolioSerialNumber (
    FolioSerialNumberID INTEGER PRIMARY KEY,
    SubFolioID int NOT NULL,
    FolioType int NOT NULL,
    SerialNumber nvarchar(30) NOT NULL,
    IssueDate datetime NULL
);
CREATE TABLE RevTaxValue (
    RevTaxValueID INTEGER PRIMARY KEY,
    CLID int NULL,
    ResID int NULL,
    AcctCodeID int NULL,
    RevTaxExemptValue decimal(19,4) NULL,
    Country nvarchar(50) NULL,
    TaxStatus int NULL
);
CREATE TABLE CLMemberCode (
    MemberCodeID INTEGER PRIMARY KEY,
    MemberCode nvarchar(20) NOT NULL,
    Description nvarchar(50) NULL
);
CREATE TABLE CLInvoiceDetail (
    CLInvoiceDetailID INTEGER PRIMARY KEY,
    CLID int NOT NULL,
    CLInvoiceID int NULL,
    CashTransLogID int NULL,
    HouseAcctID int NULL,
    AcctCodeID int NULL,
    PostingDate datetime NULL,
    InvoiceAmt decimal(19,4) NOT NULL DEFAULT 0,
    Description nvarchar(100) NULL,
    PostedByID int NULL
);
CREATE TABLE CLPayment (
    CLPaymentID INTEGER PRIMARY KEY,
    CLID int NOT NULL,
    CashTransLogID int NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0,
    PaymentDate datetime NULL,
    Reference nvarchar(50) NULL,
    AcctCodeID int NULL,
    Void bit NOT NULL DEFAULT 0,
    PaymentAmount decimal(19,4) NOT NULL DEFAULT 0,
    PostedByID int NULL,
    AccountInfo nvarchar(25) NULL
);
CREATE TABLE CLPayDis (
    CLPayDisID INTEGER PRIMARY KEY,
    CLPaymentID int NOT NULL,
    CLInvoiceID int NOT NULL,
    Amount decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE CLTransactionLog (
    CLTransactionLogID INTEGER PRIMARY KEY,
    PostingDate datetime NULL,
    PostedByID int NULL,
    EventTypeID int NULL,
    MemberCodeID int NULL,
    AcctCodeID int NULL,
    MemberAmount decimal(19,4) NULL,
    StartInvoiceID int NULL,
    EndInvoiceID int NULL
);
CREATE TABLE CLSettings (
    AgingBase int NOT NULL DEFAULT 0
);
CREATE TABLE CLStatistic (
    CLStatisticID INTEGER PRIMARY KEY,
    CLID int NOT NULL,
    CurrentYearNights int NOT NULL DEFAULT 0,
    LastYearNights int NOT NULL DEFAULT 0,
    AcctPeriodID int NULL,
    CurrentYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    CurrentYearRackRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearRackRev decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE TravelAgent (
    TravelAgentID INTEGER PRIMARY KEY,
    IATA nvarchar(20) NOT NULL DEFAULT '',
    AgencyName nvarchar(100) NULL,
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    ContactFName nvarchar(50) NULL,
    ContactLName nvarchar(50) NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FedID nvarchar(30) NULL,
    CommissionPercent decimal(19,4) NULL,
    TASourceID int NULL,
    -- Travel agents: the agent type and source code, e-mail and company.
    TravelAgentTypeID int NULL,
    TASourceCodeID int NULL,
    Email nvarchar(100) NULL,
    Company nvarchar(100) NULL,
    FaxAreaCode nvarchar(10) NULL,
    FaxExt nvarchar(10) NULL,
    Commission decimal(19,4) NULL,
    EnableTAIncentive bit NOT NULL DEFAULT 0,
    Form1099 bit NOT NULL DEFAULT 0,
    TaxNumber nvarchar(30) NULL,
    VATNumber nvarchar(30) NULL,
    Remarks nvarchar(255) NULL,
    LanguageID int NULL,
    PhoneTypeID1 int NULL,
    PhoneTypeID2 int NULL
);
CREATE TABLE TACurrentDetail (
    TACurrentDetailID INTEGER PRIMARY KEY,
    TravelAgentID int NOT NULL,
    ResID int NULL,
    ConfNumber nvarchar(20) NULL,
    ArrivalDate datetime NULL,
    DepartureDate datetime NULL,
    RoomNumber nvarchar(10) NULL,
    GuestName nvarchar(100) NULL,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0,
    CommPercentage decimal(19,4) NOT NULL DEFAULT 0,
    Commission decimal(19,4) NOT NULL DEFAULT 0,
    CheckNumber nvarchar(20) NULL,
    CheckDate datetime NULL,
    Reconciled bit NOT NULL DEFAULT 0,
    ModifiedByID int NULL,
    ModifiedDate datetime NULL,
    Void bit NOT NULL DEFAULT 0,
    CashTransLogID int NULL
);
CREATE TABLE TALog (
    TALogID INTEGER PRIMARY KEY,
    ActionID int NOT NULL,
    StartCheck int NULL,
    EndCheck int NULL,
    EmployeeID int NULL,
    TransDate datetime NULL
);
CREATE TABLE OwnerFeeDetail (
    OwnerFeeDetailID INTEGER PRIMARY KEY,
    OwnerHistoryDetailID int NOT NULL,
    AcctCodeID int NULL,
    FeePercent decimal(19,4) NULL,
    FlatAmount decimal(19,4) NULL,
    FeeAmount decimal(19,4) NULL
);
CREATE TABLE OwnerLog (
    OwnerLogID INTEGER PRIMARY KEY,
    ActionID int NOT NULL,
    StartCheck int NULL,
    CheckCount int NULL,
    EmployeeID int NULL,
    PostingDate datetime NULL
);

-- Settings kept as one serialized value under a key (the electronic locks configuration), and
-- the key cards made for reservations.
CREATE TABLE GeneralStorage (
    StorageKey nvarchar(100) PRIMARY KEY,
    StorageValue ntext NULL
);
CREATE TABLE ElectronicLockKey (
    ElectronicLockKeyID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    RoomNumber nvarchar(10) NULL,
    Encoder nvarchar(50) NULL,
    IsDuplicate bit NOT NULL DEFAULT 0,
    CreatedDate datetime NOT NULL,
    EmployeeID int NULL
);

-- The loyalty program's tier codes with the description shown on the reservation.
CREATE TABLE LORDATIX_Tier (
    LORDATIX_TierID INTEGER PRIMARY KEY,
    Tier nvarchar(10) NOT NULL DEFAULT '',
    Description nvarchar(255) NULL
);

-- The rate levels a TW season offers, for one room type (RoomTypeID) or all of them (NULL), with the rooms allocated.
CREATE TABLE TW_RateLevel (
    TW_RateLevelID INTEGER PRIMARY KEY,
    TW_SeasonID int NOT NULL,
    RoomTypeID int NULL,
    RateLevelID int NOT NULL,
    Allocated int NOT NULL DEFAULT 0
);

-- Activities offered with a stay (BelroVan.Business Activity, frmSetActv, the reservation's and
-- the group's activity tabs). Times are kept as the setup form's text ("09:00 AM").
CREATE TABLE ActivityFrequency (
    ActivityFrequencyID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO ActivityFrequency (ActivityFrequencyID, Description) VALUES (1, 'Daily'), (2, 'Set Times'), (3, 'Revolving'), (4, 'Open Times');
CREATE TABLE ActivityChargeType (
    ActivityChargeTypeID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO ActivityChargeType (ActivityChargeTypeID, Description) VALUES (1, 'Item'), (2, 'Person');
CREATE TABLE Activity (
    ActivityID INTEGER PRIMARY KEY,
    ActivityCode nvarchar(20) NOT NULL,
    Description nvarchar(100) NULL,
    AcctCodeID int NULL,
    ActivityFrequencyID int NULL,
    ActivityChargeTypeID int NULL,
    StartDate datetime NULL,
    EndDate datetime NULL,
    StartTime nvarchar(10) NULL,
    EndTime nvarchar(10) NULL,
    StartTime2 nvarchar(10) NULL,
    EndTime2 nvarchar(10) NULL,
    StartTime3 nvarchar(10) NULL,
    EndTime3 nvarchar(10) NULL,
    StartTime4 nvarchar(10) NULL,
    EndTime4 nvarchar(10) NULL,
    StartTime5 nvarchar(10) NULL,
    EndTime5 nvarchar(10) NULL,
    RevolvingDuration int NULL,
    TotalQty int NULL,
    PerItemCharge decimal(19,4) NULL,
    PerAdultCharge decimal(19,4) NULL,
    PerChildCharge decimal(19,4) NULL,
    MinRentalPeriodInMins int NULL,
    MinRentalCharge decimal(19,4) NULL,
    AdditionalIncrementPeriodInMins int NULL,
    AdditionalIncrementCharge decimal(19,4) NULL,
    InternalComment nvarchar(255) NULL,
    AllowCashCustomers bit NOT NULL DEFAULT 0,
    ActivityAllowedOnSunday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnMonday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnTueday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnWednesday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnThrusday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnFriday bit NOT NULL DEFAULT 1,
    ActivityAllowedOnSaturday bit NOT NULL DEFAULT 1
);

-- Packages of a group (frmFroRes.SaveButton reads them with their date) and the regrets the front office records.
CREATE TABLE GroupPackage (
    GroupPackageID int IDENTITY(1,1) PRIMARY KEY,
    GroupID int NOT NULL,
    PackageID int NOT NULL,
    PackageDate datetime NULL,
    -- The last night of a group's package.
    Duration datetime NULL
);
CREATE TABLE ResRegret (
    ResRegretID int IDENTITY(1,1) PRIMARY KEY,
    EnteredDate datetime NOT NULL,
    EnteredTime nvarchar(10) NULL,
    RegretReasonID int NOT NULL,
    EnteredByID int NOT NULL
);
CREATE TABLE RegretReason (
    RegretReasonID INTEGER PRIMARY KEY,
    RegretReason nvarchar(50) NOT NULL
);
-- Allocation overrides of the central reservation channels: rooms offered for a code, room type and night.
CREATE TABLE TW_PCOverrideAlloc (
    TW_PCOverrideAllocID INTEGER PRIMARY KEY,
    TW_PlanCodeID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    AllocDate datetime NOT NULL,
    Allocation int NOT NULL DEFAULT 0
);
CREATE TABLE TW_RLOverrideAlloc (
    TW_RLOverrideAllocID INTEGER PRIMARY KEY,
    RateLevelID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    AllocDate datetime NOT NULL,
    Allocation int NOT NULL DEFAULT 0
);
CREATE TABLE VM_RT_PCOverrideAlloc (
    VM_RT_PCOverrideAllocID INTEGER PRIMARY KEY,
    VM_RT_PlanCodeID int NOT NULL,
    VM_RoomTypeID int NOT NULL,
    AllocDate datetime NOT NULL,
    Allocation int NOT NULL DEFAULT 0
);

-- The reservation screens' company, travel agent and room qualifier lists
-- (BelroVan.Business Reservation lookups).
CREATE TABLE RoomQualifierType (
    QualifierTypeID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT ''
);
CREATE TABLE TravelAgentType (
    TravelAgentTypeID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    TATypeCode nvarchar(10) NULL
);
CREATE TABLE TravelAgentSourceCode (
    TASourceCodeID INTEGER PRIMARY KEY,
    Description nvarchar(50) NOT NULL DEFAULT '',
    -- The code of a travel agent's source, which the travel agent screens list (Description stays its text).
    SourceCode nvarchar(10) NULL
);

-- Housekeeping: the room status names (Room.HskpStatus, RoomStatusHistory.HskpStatus), the
-- occupancy and clean statuses a discrepancy compares (the names as the screens spell them), the
-- recorded discrepancies and the maid's special instructions.
CREATE TABLE RoomStatus (
    RoomStatusID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO RoomStatus (RoomStatusID, Description) VALUES (1, 'Clean'), (2, 'Dirty'), (3, 'Clean and Inspected'), (4, 'Out of Order');
CREATE TABLE HSKPRoomStatus (
    HSKPRoomStatusID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO HSKPRoomStatus (HSKPRoomStatusID, Description) VALUES (1, 'Vacant'), (2, 'Occupied');
CREATE TABLE HSKPCleanSatus (
    HSKPCleanStatusID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO HSKPCleanSatus (HSKPCleanStatusID, Description) VALUES (1, 'Clean'), (2, 'Dirty'), (3, 'Inspected');
CREATE TABLE HSKPDiscrepancy (
    HSKPDiscrepancyID INTEGER PRIMARY KEY,
    PostedDate datetime NOT NULL,
    RoomID int NOT NULL,
    FDRoomStatusID int NOT NULL DEFAULT 1,
    HSKPRoomStatusID int NOT NULL DEFAULT 1,
    FDCleanStatusID int NOT NULL DEFAULT 1,
    HSKPCleanStatusID int NOT NULL DEFAULT 1,
    Comment nvarchar(255) NULL,
    ReportedByID int NULL
);

-- The reasons for stay a reservation is given (Reservation.ReasonForStayID).
CREATE TABLE SalesReasonForStay (
    ReasonCodeID INTEGER PRIMARY KEY,
    ReasonCode nvarchar(20) NOT NULL DEFAULT '',
    Description nvarchar(100) NULL,
    ReasonActive bit NOT NULL DEFAULT 1
);

-- The information screen: departments, employees' internal mail, the vendors' rolodex and the
-- hotel log book (BelroVan.Business Supervisor).
CREATE TABLE Department (
    DeptID INTEGER PRIMARY KEY,
    DeptCode nvarchar(5) NULL,
    Description nvarchar(50) NOT NULL DEFAULT ''
);
-- The departments the program reads by code (a guest request's and the supervisor's requests: FO, RS, SP, MG, HK, EN)
-- and by id (1 a request's default, 5 the maintenance staff a work order is assigned to).
INSERT INTO Department (DeptID, DeptCode, Description) VALUES (1, 'FO', 'Front Office'), (2, 'RS', 'Reservations'), (3, 'SP', 'Spa'),
    (4, 'MG', 'Management'), (5, 'EN', 'Engineering'), (6, 'HK', 'Housekeeping');
CREATE TABLE SupervisorInternalMail (
    SupervisorInternalMailID INTEGER PRIMARY KEY,
    DateSent datetime NOT NULL,
    ToID int NOT NULL,
    FromID int NOT NULL,
    Message nvarchar(4000) NULL,
    DateRead datetime NULL,
    ToDeleted bit NOT NULL DEFAULT 0,
    FromDeleted bit NOT NULL DEFAULT 0
);
CREATE TABLE SupervisorRolodexCategory (
    CategoryID INTEGER PRIMARY KEY,
    DeptID int NOT NULL,
    Description nvarchar(50) NOT NULL DEFAULT ''
);
CREATE TABLE SupervisorRolodex (
    RolodexID INTEGER PRIMARY KEY,
    CategoryID int NOT NULL,
    DeptID int NULL,
    VendorName nvarchar(100) NOT NULL DEFAULT '',
    Addr1 nvarchar(100) NULL,
    Addr2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    State nvarchar(50) NULL,
    Zip nvarchar(20) NULL,
    CountryID int NULL,
    ContactFName nvarchar(50) NULL,
    ContactLName nvarchar(50) NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    PhoneTypeID1 int NULL,
    FaxAreaCode nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxExt nvarchar(10) NULL,
    PhoneTypeID2 int NULL,
    Email nvarchar(100) NULL,
    Comments nvarchar(1000) NULL,
    EmployeeID int NULL
);
CREATE TABLE SupervisorHotelLogBook (
    HotelLogBookID INTEGER PRIMARY KEY,
    PostedDate datetime NOT NULL,
    EnteredByID int NOT NULL,
    DeptID int NULL,
    Comments nvarchar(1000) NULL
);
-- The telephone extension of a room (room phone extensions screen).
CREATE TABLE RoomPhone (
    RoomPhoneID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    PhoneExt nvarchar(10) NOT NULL
);

-- The revenue-management service's recommendations (BelroVan.Business Concierge, EasyRMS):
-- type 1 BAR, 2 STAY; DiscountCodeID -1 the rack rate; StatusID a TW_Status.
CREATE TABLE RMSRecommendation (
    RecommendationID INTEGER PRIMARY KEY,
    RecommendationTypeID int NOT NULL DEFAULT 1,
    PostedDate datetime NOT NULL,
    EffectiveFrom datetime NOT NULL,
    EffectiveThru datetime NOT NULL,
    DiscountCodeID int NOT NULL DEFAULT -1,
    RoomTypeID int NULL,
    TierLevel int NULL,
    StatusID int NULL,
    Nights int NULL,
    Applied bit NOT NULL DEFAULT 0
);

-- Housekeeping setup: supply items and their use by room type, the minutes a room type takes
-- and its service schedule (BelroVan.Business HSKP).
CREATE TABLE HSKPItem (
    HSKPItemID INTEGER PRIMARY KEY,
    HSKPItem nvarchar(50) NOT NULL DEFAULT '',
    Description nvarchar(50) NULL,
    Cost decimal(19,4) NULL
);
CREATE TABLE HSKPSupplyUsage (
    HSKPSupplyUsageID INTEGER PRIMARY KEY,
    HSKPItemID int NOT NULL,
    RoomTypeID int NOT NULL,
    NumberForStayOver decimal(19,4) NULL,
    NumberForCO decimal(19,4) NULL
);
CREATE TABLE HSKPTimeUsage (
    HSKPTimeUsageID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    MinForStayOver int NULL,
    MinForCO int NULL
);
CREATE TABLE HSKPServiceSchedule (
    ServiceScheduleID INTEGER PRIMARY KEY,
    RoomTypeID int NOT NULL,
    DailyDaysChange int NOT NULL DEFAULT 0,
    WeekDayOneID int NULL,
    WeekDayTwoID int NULL,
    WeekDayThreeID int NULL,
    WeekDayFourID int NULL,
    WeekDayFiveID int NULL,
    WeekDaySixID int NULL,
    WeekDaySevenID int NULL
);

-- The staff schedule: each department's shifts and the shift an employee works on a day.
CREATE TABLE Shift (
    ShiftID INTEGER PRIMARY KEY,
    ShiftCode nvarchar(2) NOT NULL DEFAULT '',
    DeptID int NULL,
    StartTime1 nvarchar(10) NULL,
    EndTime1 nvarchar(10) NULL,
    StartTime2 nvarchar(10) NULL,
    EndTime2 nvarchar(10) NULL
);
CREATE TABLE StaffSchedule (
    StaffScheduleID INTEGER PRIMARY KEY,
    EmployeeID int NOT NULL,
    ShiftDate datetime NOT NULL,
    ShiftID int NOT NULL
);

-- The hotel's own web booking pages: their settings (one row), closed days, style sheet file
-- and arrival times (BelroVan.Business WebRes, WebLinkRes).
CREATE TABLE WebConfig (
    WebConfigID INTEGER PRIMARY KEY,
    AllowChange bit NOT NULL DEFAULT 0,
    AllowCancel bit NOT NULL DEFAULT 0,
    AllowCash bit NOT NULL DEFAULT 0,
    IncludeAddress bit NOT NULL DEFAULT 0,
    IncludePhones bit NOT NULL DEFAULT 0,
    ShowExtras bit NOT NULL DEFAULT 0,
    ShowHeaderFooterHTML bit NOT NULL DEFAULT 0,
    ShowFixedFeesInRateDetail bit NOT NULL DEFAULT 0,
    HdrHeight int NULL,
    HdrWidth int NULL,
    MaxRooms int NULL,
    MaxNights int NULL,
    Disclaimer nvarchar(4000) NULL,
    ChangeCancelPolicy nvarchar(4000) NULL,
    DefMarketSegmentID int NULL,
    DefReferralCodeID int NULL,
    DefReasonCodeID int NULL,
    HeaderHTML nvarchar(4000) NULL,
    FooterHTML nvarchar(4000) NULL,
    SortRatesBy nvarchar(20) NULL,
    ForeColor nvarchar(20) NULL,
    BackColor nvarchar(20) NULL,
    CCTypesAllowed nvarchar(100) NULL,
    StyleSheetID int NULL,
    SessionTimeout int NULL,
    AllowGroups nvarchar(10) NULL
);
CREATE TABLE WebCloseDay (
    CloseDate datetime PRIMARY KEY,
    Description nvarchar(100) NULL
);
CREATE TABLE WebStyleSheet (
    StyleSheetID INTEGER PRIMARY KEY,
    FileName nvarchar(255) NOT NULL
);
CREATE TABLE WebArrivalTime (
    ArrivalTimeID INTEGER PRIMARY KEY,
    Hour nvarchar(5) NOT NULL DEFAULT '',
    AMPM nvarchar(2) NOT NULL DEFAULT 'AM'
);

-- The reservations a central reservation interface ([TYPE] of DeviceInterface_CR) could not sync,
-- as its adapter logs them (the sync log screens read them).
CREATE TABLE CRS_ResSyncError (
    CRS_ResSyncErrorID INTEGER PRIMARY KEY,
    [TYPE] nvarchar(5) NOT NULL,
    ResID int NOT NULL,
    ErrorDesc nvarchar(255) NULL,
    LogTime datetime NULL
);

-- A group's change log (the group screen's GroupModLog rows).
CREATE TABLE GroupModLog (
    GroupModLogID INTEGER PRIMARY KEY,
    GroupID int NOT NULL,
    ModDate datetime NOT NULL,
    FieldName nvarchar(100) NULL,
    OldValue nvarchar(255) NULL,
    NewValue nvarchar(255) NULL,
    ModByID int NULL
);

-- Text message (SMS) settings: each provider's credentials (keyed by Format), the guest text
-- templates (one row) and the extra number the on-call texts also go to (one row).
CREATE TABLE SmsConfiguration (
    Format nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 0,
    Sid nvarchar(100) NULL,
    AuthToken nvarchar(100) NULL,
    PhoneNumber nvarchar(30) NULL
);
CREATE TABLE SmsTemplateSettings (
    SmsTemplateSettingsID INTEGER PRIMARY KEY,
    AllowGuestTextRequests bit NOT NULL DEFAULT 0,
    IsSendWelcomeTextEnabled bit NOT NULL DEFAULT 0,
    WelcomeTextTemplate nvarchar(500) NULL,
    UnSubscribeTextTemplate nvarchar(500) NULL,
    ReSubscribeTextTemplate nvarchar(500) NULL,
    GuestTextRequestTemplate nvarchar(500) NULL,
    GuestTextRequestFilledTextTemplate nvarchar(500) NULL,
    IsSendRoomReadyTextEnabled bit NOT NULL DEFAULT 0,
    RoomReadyTextTemplate nvarchar(500) NULL,
    IsSendRoomCheckOutTextEnabled bit NOT NULL DEFAULT 0,
    RoomCheckOutTextTemplate nvarchar(500) NULL,
    DefaultReplayTextTemplate nvarchar(500) NULL
);
CREATE TABLE SmsAlsoNotifyNumber (
    SmsAlsoNotifyNumberID INTEGER PRIMARY KEY,
    IsAlsoNotifyEnabled bit NOT NULL DEFAULT 0,
    AlsoNotifyNumber nvarchar(30) NULL
);

-- Tourist tax rules: ranges by rate, season ("MM/dd"), age and length of stay, and the
-- exemptions by age, person and maximum nights. DelInd = 1 marks a deleted row.
CREATE TABLE TouristTaxRateRange (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    [From] decimal(19,4) NULL,
    Thru decimal(19,4) NULL,
    [Percent] decimal(19,4) NULL,
    Amount decimal(19,4) NULL,
    PlusMinus nvarchar(1) NULL,
    TaxAmount decimal(19,4) NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxSeasonRange (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    [From] nvarchar(5) NULL,
    Thru nvarchar(5) NULL,
    [Percent] decimal(19,4) NULL,
    Amount decimal(19,4) NULL,
    PlusMinus nvarchar(1) NULL,
    TaxAmount decimal(19,4) NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxAgeRange (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    [From] int NULL,
    Thru int NULL,
    [Percent] decimal(19,4) NULL,
    Amount decimal(19,4) NULL,
    PlusMinus nvarchar(1) NULL,
    TaxAmount decimal(19,4) NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxLOSRange (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    [From] int NULL,
    Thru int NULL,
    [Percent] decimal(19,4) NULL,
    Amount decimal(19,4) NULL,
    PlusMinus nvarchar(1) NULL,
    TaxAmount decimal(19,4) NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxExemptionAge (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    Oper nvarchar(1) NULL,
    Value int NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxExemptionPersonal (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    [Desc] nvarchar(100) NULL,
    [Percent] decimal(19,4) NULL,
    DelInd bit NOT NULL DEFAULT 0
);
CREATE TABLE TouristTaxExemptionMaxNights (
    ID INTEGER PRIMARY KEY,
    Code nvarchar(20) NULL,
    Nights int NULL,
    [From] nvarchar(5) NULL,
    Thru nvarchar(5) NULL,
    DelInd bit NOT NULL DEFAULT 0
);

-- A group's rooms by night and room type (the group screen's allocation grid) and the rooms its
-- reservations take of them.
CREATE TABLE GroupAllocationDetail (
    GroupDetailID INTEGER PRIMARY KEY,
    GroupID int NOT NULL,
    RoomTypeID int NOT NULL,
    DateReserved datetime NOT NULL,
    RoomRate decimal(19,4) NULL,
    RateNumberAdults int NULL,
    ExtraPerAdult decimal(19,4) NULL,
    NumberRoomsAllocated int NOT NULL DEFAULT 0,
    NumberRoomsReserved int NOT NULL DEFAULT 0
);
-- The plan code the TwoWay CRS gave a group (written from the adapter's answer).
CREATE TABLE TW_GroupPlanCode (
    TW_GroupPlanCodeID INTEGER PRIMARY KEY,
    GroupID int NOT NULL,
    PlanCode nvarchar(20) NOT NULL DEFAULT '',
    SyncDate datetime NULL
);
-- A group's TwoWay information and restrictions (the group screen's TW_GroupInfo and
-- TW_GroupRestriction rows; PMSGroupID the GroupAllocationID).
CREATE TABLE TW_GroupInfo (
    TW_GroupInfoID INTEGER PRIMARY KEY,
    PMSGroupID int NOT NULL,
    CRSGroupID nvarchar(20) NULL,
    GroupTypeID int NULL,
    GroupPlannerAddrTypeID int NULL,
    BookingChannel int NULL,
    GroupGtyMethod int NULL,
    GroupCxlPolicy int NULL,
    GroupComments nvarchar(255) NULL,
    eLeadID nvarchar(50) NULL,
    RatePlanCode nvarchar(20) NULL,
    GroupOnlineURL nvarchar(500) NULL
);
CREATE TABLE TW_GroupRestriction (
    TW_GroupRestrictionID INTEGER PRIMARY KEY,
    PMSGroupID int NOT NULL,
    RoomTypeID int NULL,
    RestrictionDate datetime NULL,
    TW_StatusID int NOT NULL DEFAULT 0,
    NumNights int NOT NULL DEFAULT 0
);
-- The loyalty promotions (program codes) a guest may be enrolled under.
CREATE TABLE LORDATIX_PromotionCode (
    PromotionID INTEGER PRIMARY KEY,
    PromotionCode nvarchar(20) NOT NULL DEFAULT '',
    PromotionDescription nvarchar(100) NULL
);
-- Housekeeping's lost and found lots, and the reservation's folio link (arrivals detail).
CREATE TABLE HSKPLostFound (
    LotNumberID INTEGER PRIMARY KEY,
    RoomID int NULL,
    PublicArea nvarchar(50) NULL,
    PublicLocation nvarchar(50) NULL,
    LastName nvarchar(20) NULL,
    FirstName nvarchar(15) NULL,
    Addr1 nvarchar(30) NULL,
    Addr2 nvarchar(30) NULL,
    City nvarchar(30) NULL,
    State nvarchar(30) NULL,
    Country nvarchar(30) NULL,
    Zip nvarchar(10) NULL,
    CountryCode nvarchar(5) NULL,
    AreaCode nvarchar(10) NULL,
    Telephone nvarchar(30) NULL,
    TelExt nvarchar(10) NULL,
    Fax nvarchar(30) NULL,
    FaxExt nvarchar(10) NULL,
    Email nvarchar(30) NULL,
    KeyItem1 nvarchar(30) NULL,
    KeyItem2 nvarchar(30) NULL,
    KeyItem3 nvarchar(30) NULL,
    KeyItem4 nvarchar(30) NULL,
    GeneralDescription nvarchar(150) NULL,
    ItemFoundByID int NULL,
    FoundDate datetime NULL,
    ReportFiledByID int NULL,
    ClaimedByID int NULL,
    ClaimedDate datetime NULL
);
-- Yield management: the occupancy at which each of nine tiers starts, for a season and room type
-- (none: every one), and for each tier the rate tier levels by days booked in advance.
CREATE TABLE YieldMgtTier (
    YieldMgtTierID INTEGER PRIMARY KEY,
    SeasonID int NULL,
    RoomTypeID int NULL,
    TierOccPercent1 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent2 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent3 decimal(9,2) NOT NULL DEFAULT 0,
    TierOccPercent4 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent5 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent6 decimal(9,2) NOT NULL DEFAULT 0,
    TierOccPercent7 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent8 decimal(9,2) NOT NULL DEFAULT 0, TierOccPercent9 decimal(9,2) NOT NULL DEFAULT 0
);
CREATE TABLE YieldAvdDays (
    YieldAvdDaysID INTEGER PRIMARY KEY,
    YieldMgtTierID int NOT NULL,
    NumDaysAdv int NOT NULL DEFAULT 0,
    TierLevelID1 int NOT NULL DEFAULT 0, TierLevelID2 int NOT NULL DEFAULT 0, TierLevelID3 int NOT NULL DEFAULT 0,
    TierLevelID4 int NOT NULL DEFAULT 0, TierLevelID5 int NOT NULL DEFAULT 0, TierLevelID6 int NOT NULL DEFAULT 0,
    TierLevelID7 int NOT NULL DEFAULT 0, TierLevelID8 int NOT NULL DEFAULT 0, TierLevelID9 int NOT NULL DEFAULT 0
);
-- A loyalty member's profile as the loyalty web service last gave it (one row a guest).
CREATE TABLE LORDATIX_GuestInfo (
    GuestHistoryID INTEGER PRIMARY KEY,
    Title nvarchar(50) NULL,
    GivenName nvarchar(50) NULL,
    MiddleName nvarchar(50) NULL,
    SurName nvarchar(50) NULL,
    Suffix nvarchar(50) NULL,
    PointsBalance int NULL,
    PointsExpireDate datetime NULL,
    NightsToNextTier int NULL,
    NightsToMaintainTier int NULL,
    LastUpdated datetime NULL
);

-- The pin pad models that a credit card lane (CCLane.PinPadID) can have.
CREATE TABLE CCPinPad (
    PinPadID INTEGER PRIMARY KEY,
    PinPadDesc nvarchar(50) NULL
);
-- The folio types of a sub-folio (ReservationSubFolio.SubFolioTypeID), the reservation's right to
-- alter its group's allocation, the stock of an extra and who is on call for each alert text.
CREATE TABLE SubFolioType (
    SubFolioTypeID INTEGER PRIMARY KEY,
    Description nvarchar(30) NOT NULL
);
INSERT INTO SubFolioType (SubFolioTypeID, Description) VALUES (1, 'Regular'), (2, 'Roomless'), (3, 'Name Only'), (4, 'Incidental');

-- The comments that came with a reservation from a central reservation system, and its
-- pre-registration notes. CommentType: RES, CC, PROD (ServProd names the service or product),
-- MISC or PREREG; OrigCode is the code the system sent.
CREATE TABLE ResCrsComment (
    CommentID INTEGER PRIMARY KEY,
    ResID int NOT NULL,
    CommentType nvarchar(10) NOT NULL DEFAULT 'MISC',
    OrigCode nvarchar(20) NULL,
    ServProd nvarchar(50) NULL,
    Comment nvarchar(2000) NULL
);
-- The banquet interface's account codes and the hotel account code each posts to.
CREATE TABLE DeviceInterface_BC_AcctCode (
    BCMapID INTEGER PRIMARY KEY,
    INTID int NOT NULL,
    AcctCodeBC nvarchar(20) NOT NULL DEFAULT '',
    AcctCodeID int NULL
);


-- The deduction code of each VAT tax code: its postings take the tax back off the folio of a
-- tax-exempt reservation.
CREATE TABLE VatDeductionCode (
    TaxAcctCodeID INTEGER PRIMARY KEY,
    DeductionAcctCodeID int NOT NULL
);

-- The tourist tax rules a posting (CashTransLogID) of a guest (ResRoomMemberID) was charged by.
CREATE TABLE TouristTaxChargeBasis (
    CashTransLogID INTEGER PRIMARY KEY,
    ResRoomMemberID int NULL,
    TT_RR_ID int NULL,
    TT_SR_ID int NULL,
    TT_AR_ID int NULL,
    TT_LR_ID int NULL,
    TT_EP_ID int NULL,
    TT_EA_ID int NULL,
    TT_EM_ID int NULL,
    RefuseToPay bit NOT NULL DEFAULT 0
);

-- Housekeeping sections and the rooms in each (Room.SectionID follows HSKPRoomSection).
CREATE TABLE HSKPSection (
    HSKPSectionID INTEGER PRIMARY KEY,
    Code nvarchar(2) NULL,
    Description nvarchar(30) NULL
);
CREATE TABLE HSKPRoomSection (
    HSKPRoomSectionID INTEGER PRIMARY KEY,
    RoomID int NOT NULL,
    HSKPSectionID int NOT NULL
);
CREATE TRIGGER trHSKPRoomSection_Ins ON HSKPRoomSection AFTER INSERT AS
UPDATE Room SET SectionID = i.HSKPSectionID FROM inserted i WHERE Room.RoomID = i.RoomID;
CREATE TRIGGER trHSKPRoomSection_Upd ON HSKPRoomSection AFTER UPDATE AS
UPDATE Room SET SectionID = i.HSKPSectionID FROM inserted i WHERE Room.RoomID = i.RoomID;
CREATE TRIGGER trHSKPRoomSection_Del ON HSKPRoomSection AFTER DELETE AS
UPDATE Room SET SectionID = NULL FROM deleted d WHERE Room.RoomID = d.RoomID;

-- The packages offered on the web booking pages (frmWebPackageSetup: ID, code, title, description).
CREATE TABLE WebPackages (
    WebPackageID INTEGER PRIMARY KEY,
    WebPackageCode nvarchar(20) NULL,
    WebPackageTitle nvarchar(100) NULL,
    WebPackageDesc nvarchar(1000) NULL
);

-- The room types offered on the web booking pages (frmWebRoomType, frmSetIntAccII); AmenitiesFromMaster
-- holds the descriptions of the room qualifiers linked in WebRoomTypeQualifiers.
CREATE TABLE WebRoomType (
    RoomTypeID INTEGER PRIMARY KEY,
    CutOff int NULL,
    Adults int NULL,
    Children int NULL,
    Description nvarchar(1000) NULL,
    AmenitiesFromMaster nvarchar(1000) NULL,
    Images nvarchar(1000) NULL,
    MaxAdults int NULL,
    Amenities nvarchar(1000) NULL,
    RoomTypeDesc nvarchar(1000) NULL
);
CREATE TABLE WebRoomTypeQualifiers (
    RoomTypeID int NOT NULL,
    QualifierTypeID int NOT NULL,
    PRIMARY KEY (RoomTypeID, QualifierTypeID)
);
-- The web promo codes, one a source and discount code (0 the rack rate), and the corporate codes (frmRateSetup).
CREATE TABLE WebPromoCode (
    SourceID int NOT NULL,
    DiscountCodeID int NOT NULL DEFAULT 0,
    PromoCode nvarchar(20) NULL,
    MarketSegID int NULL,
    ReferralCodeID int NULL,
    ReasonCodeID int NULL,
    ShowDiscount bit NOT NULL DEFAULT 0,
    Description nvarchar(1000) NULL,
    MinNightStay int NULL,
    DaysInAdvance int NULL,
    PRIMARY KEY (SourceID, DiscountCodeID)
);
CREATE TABLE WebCorpCode (
    WebCorpCodeID INTEGER PRIMARY KEY,
    CorpCode nvarchar(6) NOT NULL,
    SourceCodeID int NULL
);

-- The room assignment screen: the service (1 Change, 2 Make, 3 No Serv), who gave the room and
-- the maid's times on an assignment; the housekeepers (employees with the housekeeping area);
-- each housekeeper's stored pick criteria; and the assignments in the screen's column names.
CREATE VIEW vw_VM_HSKPMaid AS
SELECT EmployeeID, LTRIM(RTRIM(ISNULL(FirstName, '') + ' ' + ISNULL(LastName, ''))) AS Name, StatusActive FROM SecEmployee
WHERE EmployeeID IN (SELECT EmployeeID FROM SecEmployeePermission WHERE SystemAreaID = 2);
CREATE TABLE HSKPMaidDefault (
    EmployeeID INTEGER PRIMARY KEY,
    NumRooms int NULL,
    SectionID int NULL,
    RoomTypeID int NULL,
    RmFrom nvarchar(10) NULL,
    RmThru nvarchar(10) NULL,
    Seq nvarchar(10) NULL
);
CREATE VIEW HSKPMaidAssignmentPrimary AS
SELECT MaidAssignmentID, AssignDate AS AssignmentDate, MaidID AS AssignedToID, RoomID, ServiceTypeID, AssignedByID, SpecialInst, ResID, MaidTimeIn, MaidTimeOut
FROM HSKPMaidAssignment;
CREATE TRIGGER trHSKPMaidAssignmentPrimary_Ins ON HSKPMaidAssignmentPrimary INSTEAD OF INSERT AS
INSERT INTO HSKPMaidAssignment (MaidAssignmentID, AssignDate, MaidID, RoomID, ServiceTypeID, AssignedByID, SpecialInst, ResID, MaidTimeIn, MaidTimeOut)
SELECT MaidAssignmentID, AssignmentDate, AssignedToID, RoomID, ServiceTypeID, AssignedByID, SpecialInst, ResID, MaidTimeIn, MaidTimeOut FROM inserted;
CREATE TRIGGER trHSKPMaidAssignmentPrimary_Upd ON HSKPMaidAssignmentPrimary INSTEAD OF UPDATE AS
UPDATE HSKPMaidAssignment SET AssignDate = i.AssignmentDate, MaidID = i.AssignedToID, RoomID = i.RoomID, ServiceTypeID = i.ServiceTypeID,
    AssignedByID = i.AssignedByID, SpecialInst = i.SpecialInst, ResID = i.ResID, MaidTimeIn = i.MaidTimeIn, MaidTimeOut = i.MaidTimeOut
FROM inserted i WHERE HSKPMaidAssignment.MaidAssignmentID = i.MaidAssignmentID;
CREATE TRIGGER trHSKPMaidAssignmentPrimary_Del ON HSKPMaidAssignmentPrimary INSTEAD OF DELETE AS
DELETE FROM HSKPMaidAssignment WHERE MaidAssignmentID IN (SELECT MaidAssignmentID FROM deleted);


-- The events of the event calendar by day and time, with the group they belong to (0 none).
CREATE TABLE EventCalendarInf (
    EventCalendarID INTEGER PRIMARY KEY,
    EventDate datetime NULL,
    EventTime datetime NULL,
    EventName nvarchar(100) NULL,
    GroupID int NULL
);


-- The internet charges provider the setup screen lists (device 7, Internet Access/Charges): the HTNG 2008A interface of 005.
INSERT INTO DeviceInterface_IC (INTID, DEVID, acnt_type, Is_Used) VALUES (1, 7, 'HTNG 2008A', 0);

-- What the database's procedures and functions (DatabaseObjects) read that no other table holds: travel agents' statistics by period, the CRS reservation worksheet's lines, the card processor's merchant and terminal IDs.
CREATE TABLE TravelAgentStatistic (
    TravelAgentStatisticID INTEGER PRIMARY KEY,
    TravelAgentID int NOT NULL,
    AcctPeriodID int NOT NULL,
    CurrentYearNights int NOT NULL DEFAULT 0,
    CurrentYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    CurrentYearRackRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearNights int NOT NULL DEFAULT 0,
    LastYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearRackRev decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE TW_GNRSync (
    TW_GNRSyncID INTEGER PRIMARY KEY,
    CentralConfNumber nvarchar(50) NOT NULL DEFAULT '',
    LocalConf int NULL,
    LocalLeg nvarchar(10) NULL
);

-- The start: the look-up lists the screens' combo boxes read (Utility.BuildComboArray) and the program names
-- only there, each with the key and text columns they read; languages 1 to 3 are the three of 001_Lang1.
CREATE TABLE SalesMarketSegment (MarketSegID INTEGER PRIMARY KEY, MarketSegment nvarchar(10) NOT NULL DEFAULT '', Description nvarchar(50) NULL, Budget decimal(19,4) NULL, SegmentActive bit NOT NULL DEFAULT 1);
CREATE TABLE SalesSourceCategoryCode (ID INTEGER PRIMARY KEY, Code nvarchar(10) NOT NULL DEFAULT '', Description nvarchar(50) NULL);
CREATE TABLE SalesReferralCode (ReferralCodeID INTEGER PRIMARY KEY, ReferralCode nvarchar(10) NOT NULL DEFAULT '', Description nvarchar(50) NULL, Budget decimal(19,4) NULL, ReferralActive bit NOT NULL DEFAULT 1);
CREATE TABLE ConfirmationPref (ConPrefID INTEGER PRIMARY KEY, Description nvarchar(30) NOT NULL DEFAULT '', ConPref nchar(1) NULL);
CREATE TABLE RateType (RateTypeID INTEGER PRIMARY KEY, Description nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE LanguagePreference (LanguagePrefID INTEGER PRIMARY KEY, LanguageDescription nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE PhoneType (PhoneTypeID INTEGER PRIMARY KEY, PhoneTypeDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE TermType (TermTypeID INTEGER PRIMARY KEY, TermType nvarchar(10) NOT NULL DEFAULT '', Description nvarchar(50) NULL);
CREATE TABLE MailingList (MailingListID INTEGER PRIMARY KEY, MailingList nvarchar(50) NOT NULL DEFAULT '');
CREATE TABLE OwnerCategoryCode (OwnerCatCodeID INTEGER PRIMARY KEY, CategoryCode nvarchar(10) NOT NULL DEFAULT '', Description nvarchar(50) NULL);
CREATE TABLE AcctCreditCardType (CreditCardTypeID INTEGER PRIMARY KEY, Description nvarchar(50) NOT NULL DEFAULT '');
CREATE TABLE AutoPostType (AutoPostTypeID INTEGER PRIMARY KEY, Description nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE CrystalFormat (FormatID INTEGER PRIMARY KEY, FormatDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE PaperSize (PaperSizeID INTEGER PRIMARY KEY, Description nvarchar(30) NOT NULL DEFAULT '');
-- The report paper sizes the parameters screen offers (SystemParam.PaperSizeID, 1 at first; the program names none: these
-- are the usual ones). Without them its list is empty and closing the screen writes no size.
INSERT INTO PaperSize (PaperSizeID, Description) VALUES (1, 'Letter'), (2, 'A4'), (3, 'Legal');
CREATE TABLE SMSDomains (ID INTEGER PRIMARY KEY, Name nvarchar(100) NOT NULL DEFAULT '');
CREATE TABLE LORDATIX_Partners (ID INTEGER PRIMARY KEY, Name nvarchar(100) NOT NULL DEFAULT '');
CREATE TABLE Italy_Province (ProvinceCode nvarchar(2) PRIMARY KEY);
CREATE TABLE DeviceInterface_R_RevCenter (IntID INTEGER PRIMARY KEY, RevCenterDesc nvarchar(50) NOT NULL DEFAULT '');
CREATE TABLE TW_Status (StatusID INTEGER PRIMARY KEY, StatusDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE EY_Status (StatusID INTEGER PRIMARY KEY, StatusDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE IL_Status (StatusID INTEGER PRIMARY KEY, StatusDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE IP_Status (StatusID INTEGER PRIMARY KEY, StatusDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE WI_Status (StatusID INTEGER PRIMARY KEY, StatusDesc nvarchar(30) NOT NULL DEFAULT '');
CREATE TABLE TW_GroupType (TW_GroupTypeID INTEGER PRIMARY KEY, GroupTypeDesc nvarchar(50) NOT NULL DEFAULT '');
CREATE TABLE TW_GroupCxlPolicy (TW_GroupCxlPolicyID INTEGER PRIMARY KEY, GroupCxlPolicy nvarchar(50) NOT NULL DEFAULT '');
CREATE TABLE TW_GroupGtyMethod (TW_GroupGtyMethodID INTEGER PRIMARY KEY, GroupGtyMethod nvarchar(50) NOT NULL DEFAULT '');
INSERT INTO LanguagePreference (LanguagePrefID, LanguageDescription) VALUES (1, 'English'), (2, 'Spanish'), (3, 'Italian');
-- The sale statuses of a night as CRS_AvailStatus keeps them (TwoWay.eTW_STATUS 1 to 5), as the availability screens show them (the EY, IL, IP and WI statuses the same);
-- open (0) is no row: each screen that lists them puts its own open or blank entry 0 first.
INSERT INTO TW_Status (StatusID, StatusDesc) VALUES (1, 'SOFT CLOSE'), (2, 'CLOSE'), (3, 'HARD CLOSE'), (4, 'MLOS'), (5, 'CTA');
INSERT INTO EY_Status (StatusID, StatusDesc) VALUES (1, 'SOFT CLOSE'), (2, 'CLOSE'), (3, 'HARD CLOSE'), (4, 'MLOS'), (5, 'CTA');
INSERT INTO IL_Status (StatusID, StatusDesc) VALUES (1, 'SOFT CLOSE'), (2, 'CLOSE'), (3, 'HARD CLOSE'), (4, 'MLOS'), (5, 'CTA');
INSERT INTO IP_Status (StatusID, StatusDesc) VALUES (1, 'SOFT CLOSE'), (2, 'CLOSE'), (3, 'HARD CLOSE'), (4, 'MLOS'), (5, 'CTA');
INSERT INTO WI_Status (StatusID, StatusDesc) VALUES (1, 'SOFT CLOSE'), (2, 'CLOSE'), (3, 'HARD CLOSE'), (4, 'MLOS'), (5, 'CTA');
-- The posting types the code names (AccountingCode.AcctPostingTypeID), charges (AcctTypeID 1) and payments (2): 1 room,
-- 2 tax, 5 movies and 8 mini bar (the interfaces' revenue codes), and the payment methods of Business.PaymentMethod.
INSERT INTO AcctPostingType (AcctPostingTypeID, Description, AcctTypeID) VALUES (1, 'Room', 1), (2, 'Tax', 1), (5, 'Movies', 1), (8, 'Mini Bar', 1),
    (12, 'Cash', 2), (16, 'Credit Card', 2), (17, 'City Ledger', 2), (18, 'EMV', 2), (19, 'Credit Card Fax', 2);

-- Who made a reservation (Reservation.CentralResTypeID): the hotel's web booking and the central reservation channels.
CREATE TABLE CentralResType (
    CentralResTypeID INTEGER PRIMARY KEY,
    CentralResType nvarchar(5) NOT NULL,
    Description nvarchar(50) NULL
);
INSERT INTO CentralResType (CentralResTypeID, CentralResType, Description) VALUES (1, 'CR1', 'Web'), (2, 'CR2', 'Best Western'),
    (3, 'CRE', 'Expedia'), (4, 'CRY', 'SynXis'), (6, 'CRT', 'Travel Click'), (7, 'CRG', 'GenaRes'), (8, 'CRI', 'InnLink'),
    (9, 'CRF', 'WindSurfer'), (10, 'CRS', 'SiteMinder'), (11, 'CRZ', 'EZ Yield'), (12, 'CRP', 'Pegasus'), (13, 'CRM', 'MakeRes'),
    (14, 'CRN', 'ReservIT'), (15, 'CRV', 'RateTiger');

CREATE VIEW vw_VM_CasRoomList AS
SELECT RoomID, RoomNumber, RoomTypeID, SortOrder FROM Room;
CREATE VIEW vw_VM_GenRooms AS
SELECT R.RoomID, R.RoomNumber, R.RoomTypeID, T.RoomType, R.HskpStatus, R.OutOfService, R.SortOrder FROM Room R LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID;
CREATE VIEW vw_VM_GenRoomTypes AS
SELECT RoomTypeID, RoomType, Description, Active, SortOrder AS Priority, MaxOccupancy FROM RoomTypeConfig;
CREATE VIEW vw_VM_WebAmenityRoom AS
SELECT T.RoomTypeID, T.RoomType, T.Description, W.Amenities FROM RoomTypeConfig T INNER JOIN WebRoomType W ON W.RoomTypeID = T.RoomTypeID;
CREATE VIEW vw_VM_GenStates AS
SELECT State FROM ZipCode WHERE State IS NOT NULL AND RTRIM(State) <> ''
UNION SELECT State FROM GuestHistory WHERE State IS NOT NULL AND RTRIM(State) <> '';
CREATE VIEW vw_VM_ConfLetter AS
SELECT FormTextID, Description, LanguageID, HTMLFileName FROM FormText WHERE Form = 'CUSTOM';
CREATE VIEW vw_VM_GroupAllocNames AS
SELECT GroupAllocationID AS GroupID, GroupName, ArrivalDate, DepartureDate, ResStatusID FROM GroupAllocation;

-- Sales: sources, market segments, referrals, reasons for stay, discount codes.
CREATE VIEW vw_VM_GenSalesSource AS
SELECT SourceCodeID, SourceCode, CompanyName, Description, SourceActive, CategoryCodeID FROM SalesSourceCode;
CREATE VIEW vw_VM_GetSourceCode AS
SELECT SourceCodeID, SourceCode, CompanyName FROM SalesSourceCode WHERE SourceActive = 1;
CREATE VIEW vw_VM_GetSourceCompany AS
SELECT SourceCodeID, CompanyName, SourceCode FROM SalesSourceCode WHERE SourceActive = 1 AND CompanyName IS NOT NULL AND RTRIM(CompanyName) <> '';
CREATE VIEW vw_VM_GenSalesMarketSeg AS
SELECT MarketSegID, MarketSegment, Description, SegmentActive FROM SalesMarketSegment;
CREATE VIEW vw_VM_GenSalesReferral AS
SELECT ReferralCodeID, ReferralCode, Description, ReferralActive FROM SalesReferralCode;
CREATE VIEW vw_VM_GenSalesReason AS
SELECT ReasonCodeID, ReasonCode, Description FROM SalesReasonForStay;
CREATE VIEW vw_VM_genDiscountCodes AS
SELECT DiscountCodeID, DiscountCode, Description, DiscountType, Private, RateLevelID FROM DiscountCode WHERE Active = 1 AND AllowWeekDay = 1;
CREATE VIEW vw_VM_genDiscountWkndCodes AS
SELECT DiscountCodeID, DiscountCode, Description, DiscountType, Private, RateLevelID FROM DiscountCode WHERE Active = 1 AND AllowWeekEnd = 1;
CREATE VIEW vw_VM_UpdDiscountCode AS
SELECT * FROM DiscountCode;

-- Accounting codes: payment types, city ledger payment methods, extras, the set-up lists and the night audit's pick lists
-- (OCO: the payment codes, which an operator's cash-out counts).
CREATE VIEW vw_VM_genPaymentTypes AS
SELECT AcctPostingTypeID, Description FROM AcctPostingType WHERE AcctTypeID = 2;
CREATE VIEW vw_VM_CLPaymentMethods AS
SELECT AcctCodeID, AcctCode, Description, AcctPostingTypeID, PaymentMethodID FROM AccountingCode WHERE AcctTypeID = 2 AND Active = 1;
CREATE VIEW vw_VM_genExtras AS
SELECT AcctCodeID, AcctCode, Description, ExtraQty FROM AccountingCode WHERE Active = 1 AND ExtraQty > 0;
-- The room type screen's codes: a room revenue code (posting sub-category 1, Room) ends in "(*)".
CREATE VIEW vw_VM_GetAcctCode AS
SELECT AcctCodeID, AcctCode, AcctCode + ' - ' + ISNULL(Description, '') + CASE WHEN AcctPostingTypeID = 1 AND IsDebit = 1 THEN ' (*)' ELSE '' END AS AcctCodeDesc
FROM AccountingCode WHERE AcctTypeID = 1 AND Active = 1;
-- The accounting code screen's sub-categories: a card payment (16) under the name of each card type, which the screen
-- takes as the code's CreditCardTypeID (GetCreditCardID).
CREATE VIEW vw_VM_SetPostingCategories AS
SELECT AcctPostingTypeID, Description, AcctTypeID FROM AcctPostingType WHERE AcctPostingTypeID <> 16
UNION ALL SELECT 16, Description, 2 FROM AcctCreditCardType;
CREATE VIEW vw_VM_SetAccAccDisplay AS
SELECT C.AcctCodeID, C.AcctCode, C.GuestLedger, C.IsDebit, C.Description, C.AllowDesc, T.Description AS PostingCategory,
       P.Description AS PostingSubCategory, C.ChargeAmount, C.TaxableTypeID, C.SalesTaxID, C.BudgetPercentage, C.AllowVoid,
       C.AllowVoidSup, C.Active, X.TaxExemptCode
FROM AccountingCode C LEFT JOIN AcctType T ON T.AcctTypeID = C.AcctTypeID LEFT JOIN AcctPostingType P ON P.AcctPostingTypeID = C.AcctPostingTypeID
LEFT JOIN TaxExemptCode X ON X.TaxExemptCodeID = C.TaxExemptCodeID;
CREATE VIEW vw_VM_SetAccAcc AS
SELECT C.AcctCodeID, C.AcctCode, C.GuestLedger, C.IsDebit, C.Description, C.AllowDesc, C.AcctTypeID, C.AcctPostingTypeID, C.ChargeAmount,
       C.TaxableTypeID, C.SalesTaxID, C.BudgetPercentage, C.AllowVoid, C.AllowVoidSup, C.Active, C.GL1, C.GL2, C.OperatorRepCategory,
       C.DetailDailyCategory, C.AcctRevTypeID, C.TaxExemptCodeID
FROM AccountingCode C;
CREATE VIEW vw_VM_NA_AcctCodes AS
SELECT AcctCodeID, AcctCode + ' - ' + ISNULL(Description, '') AS ComboDescription, AcctTypeID, AcctPostingTypeID,
       CASE WHEN AcctTypeID = 2 THEN 1 ELSE 0 END AS OCO
FROM AccountingCode;
CREATE VIEW vw_VM_NA_AcctType AS
SELECT AcctTypeID, Description AS ComboDescription, CASE WHEN AcctTypeID = 2 THEN 1 ELSE 0 END AS OCO FROM AcctType;
CREATE VIEW vw_VM_NA_AcctPostingType AS
SELECT AcctPostingTypeID, Description AS ComboDescription, AcctTypeID, CASE WHEN AcctTypeID = 2 THEN 1 ELSE 0 END AS OCO FROM AcctPostingType;

-- Employees: everyone, and the operators (by log-in) of the night audit's and supervisor's lists.
CREATE VIEW vw_VM_Employee AS
SELECT EmployeeID, LTRIM(ISNULL(FirstName, '') + ' ' + ISNULL(LastName, '')) AS Name, EmpLogIn, StatusActive, DeptID FROM SecEmployee;
CREATE VIEW vw_VM_NA_Operators AS
SELECT EmployeeID, EmpLogIn + ' - ' + LTRIM(ISNULL(FirstName, '') + ' ' + ISNULL(LastName, '')) AS ComboDescription, EmpLogIn, DeptID, StatusActive
FROM SecEmployee;

-- Owners and their rooms.
CREATE VIEW vw_VM_GenOwners AS
SELECT OwnerID, ISNULL(OwnerLName, ISNULL(LastName, '')) + ', ' + ISNULL(OwnerFName, ISNULL(FirstName, '')) AS Owners, RoomID FROM Owner;
CREATE VIEW vw_VM_GenRoomsOwners AS
SELECT R.RoomID, R.RoomNumber + ISNULL(' - ' + ISNULL(O.OwnerLName, O.LastName) + ', ' + ISNULL(O.OwnerFName, ISNULL(O.FirstName, '')), '') AS Owners, O.OwnerID, R.RoomNumber
FROM Room R LEFT JOIN Owner O ON O.OwnerID = R.OwnerID;

-- Rates: seasons, the room types that have rates in a season (with the offsets a copy starts from), each channel's plan codes.
CREATE VIEW vw_VM_Seasons AS
SELECT SeasonID, Season, Description, StartDate, EndDate,
       ISNULL(Season, '') + ' - ' + ISNULL(Description, '') + ' (' + CONVERT(varchar(10), StartDate, 101) + ' - ' + CONVERT(varchar(10), EndDate, 101) + ')' AS ComboDesc
FROM Season;
CREATE VIEW vw_VM_RoomTypeOfSeason AS
SELECT DISTINCT S.SeasonID, T.RoomTypeID, T.RoomType, T.Description, 0 AS Weekday_OFFSET, 0 AS Weekend_OFFSET
FROM SeasonRate S INNER JOIN RoomTypeConfig T ON T.RoomTypeID = S.RoomTypeID;
CREATE VIEW vw_VM_EXPlanCodeDisp AS SELECT EX_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM EX_PlanCode;
CREATE VIEW vw_VM_EYPlanCodeDisp AS SELECT EY_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM EY_PlanCode;
CREATE VIEW vw_VM_GRPlanCodeDisp AS SELECT GR_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM GR_PlanCode;
CREATE VIEW vw_VM_ILPlanCodeDisp AS SELECT IL_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM IL_PlanCode;
CREATE VIEW vw_VM_IPPlanCodeDisp AS SELECT IP_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM IP_PlanCode;
CREATE VIEW vw_VM_MRPlanCodeDisp AS SELECT MR_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM MR_PlanCode;
CREATE VIEW vw_VM_PGPlanCodeDisp AS SELECT PG_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM PG_PlanCode;
CREATE VIEW vw_VM_SMPlanCodeDisp AS SELECT SM_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM SM_PlanCode;
CREATE VIEW vw_VM_SYPlanCodeDisp AS SELECT SY_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM SY_PlanCode;
CREATE VIEW vw_VM_TCPlanCodeDisp AS SELECT TC_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM TC_PlanCode;
CREATE VIEW vw_VM_VM_RTPlanCodeDisp AS SELECT VM_RT_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM VM_RT_PlanCode;
CREATE VIEW vw_VM_WIPlanCodeDisp AS SELECT WI_PlanCodeID, PlanCode, PlanCodeDesc, PlanCode + ' - ' + ISNULL(PlanCodeDesc, '') AS PlanCodeDisp, DiscountCodeID, Active, UpdateCRSStatus, UpdateCRSRates FROM WI_PlanCode;

-- Reservations: the guest look-up, the day's figures of the front office (occupied rooms, arrivals, departures on the
-- accounting date, the day after the last audit), the central reservations to verify, a group's rooming list labels.
CREATE VIEW vw_VM_GuestHistoryLU AS
SELECT GuestHistoryID, GuestIncentiveCode, LastName, FirstName, ISNULL(Addr1, Address1) AS Address, City, State FROM GuestHistory;
CREATE VIEW vw_VM_ReservationStats AS
SELECT X.RoomsOccupied, X.Arrivals, X.Departures, X.Rooms,
       CASE WHEN X.Rooms = 0 THEN 0 ELSE ROUND(100.0 * X.RoomsOccupied / X.Rooms, 2) END AS PercentOccupied,
       CASE WHEN X.Rooms = 0 THEN 0 ELSE ROUND(100.0 * (X.RoomsOccupied - X.Departures + X.Arrivals) / X.Rooms, 2) END AS ForecastOccPercent
FROM (SELECT (SELECT COUNT(*) FROM Reservation WHERE ResStatusID = 1) AS RoomsOccupied,
             (SELECT COUNT(*) FROM Reservation WHERE ResStatusID IN (3, 4) AND CONVERT(date, ArrivalDate) = D.Today) AS Arrivals,
             (SELECT COUNT(*) FROM Reservation WHERE ResStatusID = 1 AND CONVERT(date, DepartureDate) <= D.Today) AS Departures,
             (SELECT COUNT(*) FROM Room R LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID WHERE ISNULL(T.IncludeInOcc, 1) = 1) AS Rooms
      FROM (SELECT CONVERT(date, DATEADD(day, 1, AuditDate)) AS Today FROM SystemParam WHERE SystemParamID = 1) D) X;
CREATE VIEW vw_VM_Verify_CR_Lookup AS
SELECT R.ResID, R.DateMade, R.CentralConfNumber, R.AltConfNumber, R.ArrivalDate, R.DepartureDate, G.LastName, G.FirstName,
       T.CentralResType, S.ResStatus, R.ResStatusID, R.CentralResTypeID
FROM Reservation R INNER JOIN CentralResType T ON T.CentralResTypeID = R.CentralResTypeID
LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN ResStatus S ON S.ResStatusID = R.ResStatusID;
CREATE VIEW vw_VM_Rpt_GroGetRoomingListLabel AS
SELECT R.GroupID AS [Group ID], A.GroupName, R.ResID, M.RoomNumber AS Room, T.RoomType,
       CASE WHEN ISNULL(G.FirstName, '') = '' THEN ISNULL(G.LastName, '') ELSE ISNULL(G.LastName, '') + ', ' + G.FirstName END AS GuestName,
       G.LastName, G.FirstName, R.ArrivalDate, R.DepartureDate, R.ResStatusID
FROM Reservation R INNER JOIN GroupAllocation A ON A.GroupAllocationID = R.GroupID
LEFT JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID LEFT JOIN Room M ON M.RoomID = R.RoomID
LEFT JOIN RoomTypeConfig T ON T.RoomTypeID = R.RoomTypeID
WHERE R.ResStatusID <> 5;

-- Folios: the postings of a folio with their code (the cashiering screen, written back to CashieringTransLog; its grid
-- reads them by position: the keys, date, clerk, code, description, reference, amount, original amount, two hidden links,
-- modified, by, from and void), a posting's taxes, and the advance deposits of a reservation and of a group (payments made
-- on it before the arrival; a deposit is a payment, a refund gives it back), by position: date, time, status, folio, code,
-- amount, account, description.
CREATE VIEW vw_VM_UpdCashTransLog AS
SELECT T.CashTransLogID, T.ResSubFolioID, T.PostedDate, T.PostedByID, T.AcctCodeID, T.Description, T.Reference, T.PostingAmount,
T.OverrideAmt, T.ParentTransLogID, T.OriginalTransLogID, T.OverrideDate, T.OverrideBy, T.TransferSubFolioID, T.Void,
T.BillFromTransLogID, T.GroupSubFolioID, T.HouseAcctID, T.CityLedgerID, T.VoidDate, T.VoidByID, T.VoidReason, T.CLID, T.CheckNumber,
T.CLInvoiceID, T.AutoPostType, C.AcctCode, C.AcctTypeID, C.IsDebit, C.AllowVoid, C.AllowVoidSup, C.AcctPostingTypeID, C.GuestLedger
FROM CashieringTransLog T LEFT JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID;
CREATE VIEW vw_VM_UpdChildTaxes AS
SELECT T.* FROM CashieringTransLog T WHERE T.Void = 0 AND T.AcctCodeID IN (SELECT AcctCodeID FROM RevTax);
CREATE VIEW vw_VM_ResAdvDeposit AS
SELECT CONVERT(date, T.PostedDate) AS [Date], T.PostedDate AS [Time], CASE WHEN T.PostingAmount > 0 THEN 'REFUND' ELSE 'DEPOSIT' END AS Status,
       F.FolioNumber AS Folio, C.AcctCode AS Code, -T.PostingAmount AS Amount, ISNULL(T.Reference, '') AS [Account Info], T.Description,
       F.ResID, T.ResSubFolioID, T.CashTransLogID
FROM CashieringTransLog T INNER JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID
INNER JOIN ReservationSubFolio F ON F.ResSubFolioID = T.ResSubFolioID INNER JOIN Reservation R ON R.ResID = F.ResID
WHERE C.AcctTypeID = 2 AND T.Void = 0 AND CONVERT(date, T.PostedDate) < CONVERT(date, R.ArrivalDate);
CREATE VIEW vw_VM_GroAdvDeposit AS
SELECT CONVERT(date, T.PostedDate) AS [Date], T.PostedDate AS [Time], CASE WHEN T.PostingAmount > 0 THEN 'REFUND' ELSE 'DEPOSIT' END AS Status,
       F.FolioNumber AS Folio, C.AcctCode AS Code, -T.PostingAmount AS Amount, ISNULL(T.Reference, '') AS [Account Info], T.Description,
       F.GroupID, T.GroupSubFolioID, T.CashTransLogID
FROM CashieringTransLog T INNER JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID
INNER JOIN GroupSubFolio F ON F.GroupSubFolioID = T.GroupSubFolioID
WHERE C.AcctTypeID = 2 AND T.Void = 0;

-- Sales and marketing: each stay (nights and room revenue of the reservations checked in or out, this year: the year of the
-- accounting date), and the guests, travel agents, city ledger accounts and sources with their last reservation and their
-- nights and revenue, this year (Rev, Nights) and in all (TotalRev, TotalNights); a guest's also since the incentive's start.
CREATE VIEW vw_VM_SAMStay AS
SELECT R.ResID, R.GuestHistoryID, R.TravelAgentID, R.SourceCodeID, R.ArrivalDate, R.DepartureDate, R.DateMade, R.ResStatusID,
       (SELECT MIN(F.CLID) FROM ReservationSubFolio F WHERE F.ResID = R.ResID AND F.CLID > 0) AS CLID,
       CASE WHEN R.ResStatusID IN (1, 2) THEN DATEDIFF(day, R.ArrivalDate, R.DepartureDate) ELSE 0 END AS Nights,
       CASE WHEN R.ResStatusID IN (1, 2) THEN ISNULL((SELECT SUM(T.PostingAmount) FROM CashieringTransLog T
            INNER JOIN ReservationSubFolio F ON F.ResSubFolioID = T.ResSubFolioID INNER JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID
            WHERE F.ResID = R.ResID AND T.Void = 0 AND C.AcctTypeID = 1 AND C.AcctPostingTypeID = 1), 0) ELSE 0 END AS RoomRev,
       CASE WHEN YEAR(R.ArrivalDate) = (SELECT YEAR(DATEADD(day, 1, AuditDate)) FROM SystemParam WHERE SystemParamID = 1) THEN 1 ELSE 0 END AS ThisYear
FROM Reservation R;
CREATE VIEW vw_VM_SAMGuest AS
SELECT CASE WHEN ISNULL(G.FirstName, '') = '' THEN ISNULL(G.LastName, '') ELSE ISNULL(G.LastName, '') + ', ' + G.FirstName END AS Name,
       GT.GuestType, G.GuestIncentiveCode AS GID, G.GuestIncentiveEffDate AS EffDate,
       LTRIM(ISNULL(G.AreaCode + ' ', '') + ISNULL(G.Telephone, '')) AS Phone, G.State, G.FirstDate AS FirstStay, G.LastDate AS LastStay,
       G.GuestHistoryID, G.LastName, G.FirstName, G.Company, G.Addr1, G.Addr2, G.City, G.Zip, CN.CountryName, G.AreaCode, G.Telephone,
       G.FaxAreaCode, G.Fax, G.Email AS EMail, G.BirthDay AS Birthday, G.FranchiseMemberCode,
       M1.MailingList AS ML1, M2.MailingList AS ML2, M3.MailingList AS ML3, M4.MailingList AS ML4,
       SC.SourceCode, MS.MarketSegment, RF.ReferralCode, RS.ReasonCode, DC.DiscountCode,
       L.ResID, L.ArrivalDate, L.DepartureDate, L.DateMade, L.ResStatusID,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ThisYear = 1) AS YTDRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ThisYear = 1) AS YTDNights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID) AS TotalRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID) AS TotalNights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ArrivalDate >= G.GuestIncentiveEffDate) AS IRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ArrivalDate >= G.GuestIncentiveEffDate) AS INights
FROM GuestHistory G LEFT JOIN GuestType GT ON GT.GuestTypeID = G.GuestTypeID LEFT JOIN Country CN ON CN.CountryID = G.CountryID
LEFT JOIN SalesSourceCode SC ON SC.SourceCodeID = G.SourceCodeID LEFT JOIN SalesMarketSegment MS ON MS.MarketSegID = G.MarketSegmentID
LEFT JOIN SalesReferralCode RF ON RF.ReferralCodeID = G.ReferralMethodID LEFT JOIN SalesReasonForStay RS ON RS.ReasonCodeID = G.ReasonForStayID
LEFT JOIN MailingList M1 ON M1.MailingListID = G.MailingListID1 LEFT JOIN MailingList M2 ON M2.MailingListID = G.MailingListID2
LEFT JOIN MailingList M3 ON M3.MailingListID = G.MailingListID3 LEFT JOIN MailingList M4 ON M4.MailingListID = G.MailingListID4
LEFT JOIN Reservation L ON L.ResID = (SELECT MAX(X.ResID) FROM Reservation X WHERE X.GuestHistoryID = G.GuestHistoryID)
LEFT JOIN DiscountCode DC ON DC.DiscountCodeID = L.DiscountCodeDayID;
CREATE VIEW vw_VM_SAMGuestExport AS
SELECT * FROM vw_VM_SAMGuest;
CREATE VIEW vw_VM_SAMGuestFinancials AS
SELECT G.GuestHistoryID AS GHID, G.GuestIncentiveCode AS GID, G.GuestIncentiveEffDate AS EffDate,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID) AS ONights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID) AS ORev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ArrivalDate >= G.GuestIncentiveEffDate) AS EffYTDNights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.GuestHistoryID = G.GuestHistoryID AND S.ArrivalDate >= G.GuestIncentiveEffDate) AS EffYTDRev
FROM GuestHistory G;
CREATE VIEW vw_VM_SAMAgent AS
SELECT T.IATA, T.AgencyName, T.TravelAgentID AS ID, TT.Description AS TATypeCode,
       LTRIM(ISNULL(T.ContactFName, '') + ' ' + ISNULL(T.ContactLName, '')) AS ContactName,
       LTRIM(ISNULL(T.AreaCode + ' ', '') + ISNULL(T.Telephone, '')) AS Telephone, T.Fax, T.Email,
       T.TravelAgentID, T.TASourceCodeID, TS.Description AS TASourceCode, T.Addr1, T.Addr2, T.City, T.State, T.Zip, CN.CountryName,
       T.Commission AS CommissionPercent, L.ArrivalDate, L.DateMade,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.TravelAgentID = T.TravelAgentID AND S.ThisYear = 1) AS Rev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.TravelAgentID = T.TravelAgentID AND S.ThisYear = 1) AS Nights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.TravelAgentID = T.TravelAgentID) AS TotalRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.TravelAgentID = T.TravelAgentID) AS TotalNights
FROM TravelAgent T LEFT JOIN TravelAgentType TT ON TT.TravelAgentTypeID = T.TravelAgentTypeID
LEFT JOIN TravelAgentSourceCode TS ON TS.TASourceCodeID = T.TASourceCodeID LEFT JOIN Country CN ON CN.CountryID = T.CountryID
LEFT JOIN Reservation L ON L.ResID = (SELECT MAX(X.ResID) FROM Reservation X WHERE X.TravelAgentID = T.TravelAgentID);
CREATE VIEW vw_VM_SAMAgentExport AS
SELECT * FROM vw_VM_SAMAgent;
CREATE VIEW vw_VM_SAMCLAcct AS
SELECT CL.CLAcct, MC.MemberCode AS Code, CL.Company AS AccountName,
       LTRIM(ISNULL(CL.ContactFName, '') + ' ' + ISNULL(CL.ContactLName, '')) AS ContactName,
       LTRIM(ISNULL(CL.AreaCode + ' ', '') + ISNULL(CL.Telephone, '')) AS Telephone, CL.Fax, CL.Email,
       CL.CLID, MC.MemberCode, CL.Addr1, CL.Addr2, CL.City, CL.State, CL.Zip, CN.CountryName,
       CASE WHEN CL.StatusActive = 1 THEN 'YES' ELSE 'NO' END AS Active,
       (SELECT MAX(S.ArrivalDate) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID) AS ArrivalDate,
       (SELECT MAX(S.DateMade) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID) AS DateMade,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID AND S.ThisYear = 1) AS Rev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID AND S.ThisYear = 1) AS Nights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID) AS TotalRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.CLID = CL.CLID) AS TotalNights
FROM CityLedger CL LEFT JOIN CLMemberCode MC ON MC.MemberCodeID = CL.MemberCodeID LEFT JOIN Country CN ON CN.CountryID = CL.CountryID;
CREATE VIEW vw_VM_SAMCLAcctExport AS
SELECT * FROM vw_VM_SAMCLAcct;
CREATE VIEW vw_VM_SAMSource AS
SELECT SC.SourceCode, SCC.Code, SC.CompanyName,
       LTRIM(ISNULL(SC.ContactFName, '') + ' ' + ISNULL(SC.ContactLName, '')) AS ContactName,
       LTRIM(ISNULL(SC.AreaCode + ' ', '') + ISNULL(SC.Telephone, '')) AS Telephone, SC.Fax, SC.Email,
       SC.SourceCodeID, SC.Description, MS.MarketSegment, RF.ReferralCode, DC.DiscountCode, SC.Addr1, SC.Addr2, SC.City, SC.State, SC.Zip,
       CN.CountryName, SC.SourceActive AS Status, L.ArrivalDate, L.DateMade,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.SourceCodeID = SC.SourceCodeID AND S.ThisYear = 1) AS Rev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.SourceCodeID = SC.SourceCodeID AND S.ThisYear = 1) AS Nights,
       (SELECT ISNULL(SUM(S.RoomRev), 0) FROM vw_VM_SAMStay S WHERE S.SourceCodeID = SC.SourceCodeID) AS TotalRev,
       (SELECT ISNULL(SUM(S.Nights), 0) FROM vw_VM_SAMStay S WHERE S.SourceCodeID = SC.SourceCodeID) AS TotalNights
FROM SalesSourceCode SC LEFT JOIN SalesSourceCategoryCode SCC ON SCC.ID = SC.CategoryCodeID
LEFT JOIN SalesMarketSegment MS ON MS.MarketSegID = SC.MarketSegmentID LEFT JOIN SalesReferralCode RF ON RF.ReferralCodeID = SC.ReferralCodeID
LEFT JOIN DiscountCode DC ON DC.DiscountCodeID = SC.DiscountCodeWkDayID LEFT JOIN Country CN ON CN.CountryID = SC.CountryID
LEFT JOIN Reservation L ON L.ResID = (SELECT MAX(X.ResID) FROM Reservation X WHERE X.SourceCodeID = SC.SourceCodeID);
CREATE VIEW vw_VM_SAMSourceExport AS
SELECT * FROM vw_VM_SAMSource;

-- Night audit steps (NightAudit): the room charges of each night, the day's statistics, snapshot and ledger balances, and the figures and settings the steps read and add to.
CREATE TABLE NightAuditRoomTax (
    NightAuditRoomTaxID INTEGER PRIMARY KEY,
    AuditDate datetime NOT NULL,
    ResID int NOT NULL,
    ResSubFolioID int NULL,
    CashTransLogID int NULL,
    RoomID int NULL,
    RoomTypeID int NULL,
    GroupID int NULL,
    GuestHistoryID int NULL,
    Adults int NULL,
    Kids int NULL,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0,
    RackRate decimal(19,4) NOT NULL DEFAULT 0,
    TaxAmount decimal(19,4) NOT NULL DEFAULT 0,
    MarketSegmentID int NULL,
    SourceCodeID int NULL,
    ReasonForStayID int NULL,
    ReferralMethodID int NULL,
    TravelAgentID int NULL,
    CLID int NULL,
    DiscountCodeID int NULL
);
CREATE TABLE NightAuditStepDone (
    AuditDate datetime NOT NULL,
    Step nvarchar(50) NOT NULL
);
CREATE TABLE NightAuditStatistics (
    NightAuditStatisticsID INTEGER PRIMARY KEY,
    AuditDate datetime NOT NULL,
    TotalRooms int NOT NULL DEFAULT 0,
    OutOfOrderRooms int NOT NULL DEFAULT 0,
    OccupiedRooms int NOT NULL DEFAULT 0,
    CompRooms int NOT NULL DEFAULT 0,
    Adults int NOT NULL DEFAULT 0,
    Kids int NOT NULL DEFAULT 0,
    Arrivals int NOT NULL DEFAULT 0,
    Departures int NOT NULL DEFAULT 0,
    NoShows int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0,
    RoomTax decimal(19,4) NOT NULL DEFAULT 0,
    OtherRevenue decimal(19,4) NOT NULL DEFAULT 0,
    TotalTax decimal(19,4) NOT NULL DEFAULT 0,
    Payments decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE OccupancySnapshot (
    OccupancySnapshotID INTEGER PRIMARY KEY,
    SnapshotDate datetime NOT NULL,
    StayDate datetime NOT NULL,
    RoomsSold int NOT NULL DEFAULT 0,
    GroupRoomsSold int NOT NULL DEFAULT 0,
    RoomRevenue decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE NightAuditLedgerBalance (
    NightAuditLedgerBalanceID INTEGER PRIMARY KEY,
    AuditDate datetime NOT NULL,
    Ledger nvarchar(10) NOT NULL,
    CLID int NULL,
    OpeningBalance decimal(19,4) NOT NULL DEFAULT 0,
    Debits decimal(19,4) NOT NULL DEFAULT 0,
    Credits decimal(19,4) NOT NULL DEFAULT 0,
    ClosingBalance decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE DiscountCodeTotal (
    DiscountCodeTotalID INTEGER PRIMARY KEY,
    DiscountCodeID int NOT NULL,
    AcctPeriodID int NOT NULL,
    CurrentYearNights int NOT NULL DEFAULT 0,
    CurrentYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    CurrentYearRackRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearNights int NOT NULL DEFAULT 0,
    LastYearRoomRev decimal(19,4) NOT NULL DEFAULT 0,
    LastYearRackRev decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE ManFee (
    MgmtFeeID INTEGER PRIMARY KEY,
    OwnerCatCodeID int NULL,
    AcctCodeID int NULL,
    AcctCode nvarchar(20) NULL,
    Description nvarchar(50) NULL,
    FeePercent decimal(19,4) NULL,
    FlatAmount decimal(19,4) NULL,
    OneTimeCharge bit NOT NULL DEFAULT 0
);
CREATE TABLE EmailDirectory (
    EmailID INTEGER PRIMARY KEY,
    EmailName nvarchar(40) NULL,
    EmailAdd nvarchar(50) NULL,
    OpTran bit NOT NULL DEFAULT 0,
    TransLog bit NOT NULL DEFAULT 0,
    RmTax bit NOT NULL DEFAULT 0,
    CC bit NOT NULL DEFAULT 0,
    DailyRep bit NOT NULL DEFAULT 0,
    GL bit NOT NULL DEFAULT 0,
    MktSeg bit NOT NULL DEFAULT 0,
    RFS bit NOT NULL DEFAULT 0,
    RefCode bit NOT NULL DEFAULT 0,
    RepFormatID int NOT NULL DEFAULT 1
);

-- Reports: what the reports read that no other table holds: the airport pick-ups and
-- drop-offs of a folio, how a posting was made (AutoPostType: 0 by hand, 1 by the program), the
-- number of a general ledger account, and the letterhead of the printed forms (PropertyLogo HEADER,
-- which the folio, registration card, letters and invoices read: no logo image, address and phone shown).
CREATE TABLE AirportSchedule (
    AirportScheduleID INTEGER PRIMARY KEY,
    ResSubFolioID int NOT NULL,
    IsPickUp bit NOT NULL DEFAULT 0,
    FlightDate datetime NULL,
    FlightTime nvarchar(10) NULL,
    Airline nvarchar(50) NULL,
    FlightNo nvarchar(20) NULL,
    Airport nvarchar(50) NULL
);
INSERT INTO AutoPostType (AutoPostTypeID, Description) VALUES (0, 'MANUAL'), (1, 'AUTO');
INSERT INTO PropertyLogo (LogoID, Logo, LogoHeight, LogoWidth, DisplayLogo, DisplayAddress, DisplayPhone) VALUES (1, 'HEADER', 0, 0, 0, 1, 1);

-- Outside services: the weather forecast kept by day for the revenue details, and the
-- catering server's charge recorded as a group activity (so it is recorded once).
CREATE TABLE RevMgmtWeather (
    WeatherDate nvarchar(10) NOT NULL PRIMARY KEY,
    Forecast nvarchar(100) NULL
);

-- Back office: a city ledger payment as the payment screen writes it (PaymentAmount is negative for a payment
-- received), the check posting type of the payment codes, the payment terms an account is given; the travel agents'
-- source codes, commission defaults (regular and in-house agents) and incentive periods of their set-up screen; the
-- e-mail addresses the night audit's reports go to (a flag for each report); a room's owner (Room.OwnerID), with the
-- owners and the rooms (an owner's name as the owner screen writes it) the owner screens pick from; an agent's
-- commission line under the name the commission screen writes (CommPercentage), its commission kept as the room revenue
-- times the percentage when either changes; a housekeeping supply item's description and cost; the date an invoice
-- was posted (printed); the kinds of travel agents the agent screen offers (its in-house, no-commission, indirect and
-- regular agents) and an agent's language and phone types; the kinds of telephone numbers the account, agent and owner
-- screens offer (the first number's kind 0 and the second's 1 when nothing is chosen); the owner of a work order's room.
INSERT INTO AcctPostingType (AcctPostingTypeID, Description, AcctTypeID) VALUES (13, 'Check', 2);
INSERT INTO TermType (TermTypeID, TermType, Description) VALUES (1, 'DUE', 'Due on receipt'), (2, 'NET 30', 'Net 30 days'), (3, 'NET 60', 'Net 60 days');
CREATE TABLE TravelAgentCommTable (
    TACommTableID INTEGER PRIMARY KEY,
    RegTAComm decimal(19,4) NOT NULL DEFAULT 0,
    InHouseComm decimal(19,4) NOT NULL DEFAULT 0
);
CREATE TABLE TravelAgentIncentive (
    TAIncentiveID INTEGER PRIMARY KEY,
    StartDate datetime NULL,
    EndDate datetime NULL,
    RegTAComm decimal(19,4) NULL,
    InHouseComm decimal(19,4) NULL
);
CREATE TRIGGER trTACurrentDetail_Commission ON TACurrentDetail AFTER UPDATE AS IF UPDATE(RoomRevenue) OR UPDATE(CommPercentage)
UPDATE TACurrentDetail SET Commission = ROUND(i.RoomRevenue * i.CommPercentage / 100, 2) FROM inserted i WHERE TACurrentDetail.TACurrentDetailID = i.TACurrentDetailID;
INSERT INTO TravelAgentType (TravelAgentTypeID, Description) VALUES (1, 'IN-HOUSE'), (2, 'NON-COMMISSIONABLE'), (3, 'INDIRECT'), (4, 'REGULAR');
INSERT INTO PhoneType (PhoneTypeID, PhoneTypeDesc) VALUES (0, 'PHONE'), (1, 'FAX'), (2, 'MOBILE');



-- A new group's allocation drop (the group screen selects the list entry AllocDropCode): days before arrival, 0 days.
UPDATE SystemParam SET AllocDropCode = '0', AllocDropDays = '0' WHERE SystemParamID = 1 AND AllocDropCode IS NULL;
-- Whether a reservation needs a market segment, referral and reason for stay, and the one it gets when none is given
-- (the sales and marketing set-up).
INSERT INTO RateType (RateTypeID, Description) VALUES (1, 'Daily'), (2, 'Weekly'), (3, 'Monthly');
INSERT INTO ConfirmationPref (ConPrefID, Description) VALUES (1, 'Mail'), (2, 'Email'), (3, 'Fax'), (4, 'Walk-in');


-- The letterhead's header and footer (Management's forms screen edits them; the registration card and letters read the header).
INSERT INTO PropertyLogo (Logo, DisplayLogo, DisplayAddress, DisplayPhone, LogoHeight, LogoWidth) VALUES ('FOOTER', 0, 1, 1, 0, 0);




-- The e-mail directory: who gets which audit report by e-mail (set up in Management, Property, Email).
UPDATE Currency SET CurrencyChar = Symbol;
INSERT INTO TouristTaxGeneralInfo (TouristTaxGeneralInfoID) VALUES (1);
-- The security screen's columns of an employee (Tables.SecEmployee with option 1 gives their order): the password shown
-- masked, the rights to exit and to override rates, the alerts and text messages the employee gets, the four earlier
-- passwords and the date of the last change.
UPDATE SecEmployee SET CanExit = 1, AllowRateOverRide = 1 WHERE EmployeeID = 1;
-- SystemDate, which the rate and set-up screens read as the property's date, is the audit date (as the front
-- office's GetSystemDate gives it), kept in step when the night audit moves it on.
UPDATE SystemParam SET SystemDate = AuditDate;
CREATE TRIGGER SystemParam_SystemDate ON SystemParam AFTER UPDATE AS IF UPDATE(AuditDate)
UPDATE SystemParam SET SystemDate = i.AuditDate FROM inserted i WHERE SystemParam.SystemParamID = i.SystemParamID;
-- The registration card's and folio's own form rows (header format, copies), their text empty until typed in its dialog.
INSERT INTO FormText (Form, Description, LanguageID, ReportFormatID, DefNumCopies, Text) VALUES
    ('Registration Card', 'Registration Card', 1, 1, 1, ''), ('Cashiering Folio', 'Cashiering Folio', 1, 1, 1, '');
-- The accounting periods: the set-up screen keeps thirteen (the month of the start and the twelve after it).
INSERT INTO AccountingPeriod (AcctPeriodID, StartDate, EndDate) VALUES
    (2, DATEADD(month, 1, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 1)),
    (3, DATEADD(month, 2, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 2)),
    (4, DATEADD(month, 3, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 3)),
    (5, DATEADD(month, 4, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 4)),
    (6, DATEADD(month, 5, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 5)),
    (7, DATEADD(month, 6, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 6)),
    (8, DATEADD(month, 7, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 7)),
    (9, DATEADD(month, 8, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 8)),
    (10, DATEADD(month, 9, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 9)),
    (11, DATEADD(month, 10, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 10)),
    (12, DATEADD(month, 11, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 11)),
    (13, DATEADD(month, 12, DATEFROMPARTS(YEAR(GETDATE()), MONTH(GETDATE()), 1)), EOMONTH(GETDATE(), 12));
UPDATE SystemParam SET AllocDropCode = '0' WHERE AllocDropCode IS NULL;

UPDATE SystemParam SET MCI_Cutoff = '10:00 am' WHERE MCI_Cutoff IS NULL;
-- A central reservation channel's room allocations and its room type codes mapped to the property's (the channel set-up
-- screen's two grids; AcntType is the channel's DEVID), and the defaults its reservations are booked with.
CREATE TABLE DeviceInterface_CR_LUTa (
    LUTaID INTEGER PRIMARY KEY,
    AcntType int NOT NULL,
    vmRoomTypeID int NULL,
    allocation int NULL
);
CREATE TABLE DeviceInterface_CR_LUTt (
    LUTtID INTEGER PRIMARY KEY,
    AcntType int NOT NULL,
    RoomType nvarchar(20) NULL,
    RoomQual nvarchar(20) NULL,
    vmRoomTypeID int NULL
);

-- The settings of an accounting code that the folio screens read (Accounting's set-up writes them): a system code (derived
-- there from the ledger and type), a code posted with a quantity and one posted on its own.
-- A group's TwoWay guarantee methods and cancel policies: the group screen picks the first of each for a new group, so
-- each list ships with its entries (the program names none: these are the usual ones).
INSERT INTO TW_GroupGtyMethod (TW_GroupGtyMethodID, GroupGtyMethod) VALUES (1, 'Deposit'), (2, 'Credit Card'), (3, 'Direct Bill');
INSERT INTO TW_GroupCxlPolicy (TW_GroupCxlPolicyID, GroupCxlPolicy) VALUES (1, '24 Hours'), (2, '48 Hours'), (3, '72 Hours');
-- A new group's allocation drops the days before its arrival (drop code 0) that the parameters screen sets, none at first.
UPDATE SystemParam SET AllocDropCode = '0', AllocDropDays = '0' WHERE AllocDropCode IS NULL;


-- What else the program's SQL reads: a confirmation preference's code (the
-- folio is e-mailed at check-out when it is 'E'), a reservation whose prepaid CRS payment must be refunded by hand (the
-- night audit's CRS error log lists them, then clears the flag), the supervisor's shift schedule (StaffSchedule, which
-- keeps a shift from being deleted while it is scheduled) and the groups the events calendar lists by their stay.
UPDATE ConfirmationPref SET ConPref = CASE ConPrefID WHEN 1 THEN 'M' WHEN 2 THEN 'E' WHEN 3 THEN 'F' WHEN 4 THEN 'W' END;
CREATE VIEW SupervisorShiftSchedule AS SELECT StaffScheduleID, EmployeeID, ShiftDate, ShiftID FROM StaffSchedule;
CREATE VIEW GroupForEventsList AS SELECT GroupAllocationID AS GroupID, GroupName, ArrivalDate, DepartureDate, ResStatusID FROM GroupAllocation;

-- The card kinds an accounting code of a card payment names (AccountingCode.CreditCardTypeID, the accounting set-up lists them; CreditCard.CCType).
INSERT INTO AcctCreditCardType (CreditCardTypeID, Description) VALUES (1, 'Visa'), (2, 'MasterCard'), (3, 'Discover'), (4, 'American Express');

-- Revenue management: the medium and high occupancy levels its set-up shows and keeps only in a row of
-- their own (its defaults, 66 and 80); the reports and the high occupancy days read them.
INSERT INTO tblRevMgmtSetupGeneralSettings (Description, ParamValue) VALUES ('OccLevelMed', '66'), ('OccLevelHi', '80');

-- The wait list's statuses as the wait list screen tells them apart (Constants.ResWaitStatus): a room became available
-- (the entry may be made a reservation), filled, canceled, expired.
UPDATE ResWaitListStatus SET WaitStatus = 'Available' WHERE ResWaitStatusID = 2;
UPDATE ResWaitListStatus SET WaitStatus = 'Filled' WHERE ResWaitStatusID = 3;
INSERT INTO ResWaitListStatus (ResWaitStatusID, WaitStatus) VALUES (4, 'Canceled'), (5, 'Expired');

-- The credit card interface's row (DevID 3, [Type] 'CC' as its set-up screen frmSetIntAccCC names it), which the card interface screen frmFroSysIntCC reads on load.
INSERT INTO DeviceInterfaces (DevID, Description, Is_Used, [Type]) VALUES (3, 'Credit Card', 0, 'CC');

-- Interface settings the interface screens read and keep (the POS interface's revenue centers and their folio, sales and tax maps; the call accounting's set-up, rate tables and wake-up log).
CREATE TABLE DeviceInterface_R_RC (
    ID INTEGER PRIMARY KEY, RevCenterNum int NOT NULL DEFAULT 0, RevCenterDesc nvarchar(50) NULL,
    FolioG01 int NOT NULL DEFAULT 0, FolioG02 int NOT NULL DEFAULT 0, FolioG03 int NOT NULL DEFAULT 0, FolioG04 int NOT NULL DEFAULT 0, FolioG05 int NOT NULL DEFAULT 0,
    FolioD01 nvarchar(30) NULL, FolioD02 nvarchar(30) NULL, FolioD03 nvarchar(30) NULL, FolioD04 nvarchar(30) NULL, FolioD05 nvarchar(30) NULL,
    SalesG01 int NOT NULL DEFAULT 0, SalesG02 int NOT NULL DEFAULT 0, SalesG03 int NOT NULL DEFAULT 0, SalesG04 int NOT NULL DEFAULT 0, SalesG05 int NOT NULL DEFAULT 0, SalesG06 int NOT NULL DEFAULT 0, SalesG07 int NOT NULL DEFAULT 0, SalesG08 int NOT NULL DEFAULT 0, SalesG09 int NOT NULL DEFAULT 0, SalesG10 int NOT NULL DEFAULT 0, SalesG11 int NOT NULL DEFAULT 0, SalesG12 int NOT NULL DEFAULT 0, SalesG13 int NOT NULL DEFAULT 0, SalesG14 int NOT NULL DEFAULT 0, SalesG15 int NOT NULL DEFAULT 0, SalesG16 int NOT NULL DEFAULT 0,
    SalesF01 int NOT NULL DEFAULT 0, SalesF02 int NOT NULL DEFAULT 0, SalesF03 int NOT NULL DEFAULT 0, SalesF04 int NOT NULL DEFAULT 0, SalesF05 int NOT NULL DEFAULT 0, SalesF06 int NOT NULL DEFAULT 0, SalesF07 int NOT NULL DEFAULT 0, SalesF08 int NOT NULL DEFAULT 0, SalesF09 int NOT NULL DEFAULT 0, SalesF10 int NOT NULL DEFAULT 0, SalesF11 int NOT NULL DEFAULT 0, SalesF12 int NOT NULL DEFAULT 0, SalesF13 int NOT NULL DEFAULT 0, SalesF14 int NOT NULL DEFAULT 0, SalesF15 int NOT NULL DEFAULT 0, SalesF16 int NOT NULL DEFAULT 0,
    TaxG01 int NOT NULL DEFAULT 0, TaxG02 int NOT NULL DEFAULT 0, TaxG03 int NOT NULL DEFAULT 0, TaxG04 int NOT NULL DEFAULT 0, TaxG05 int NOT NULL DEFAULT 0, TaxG06 int NOT NULL DEFAULT 0, TaxG07 int NOT NULL DEFAULT 0, TaxG08 int NOT NULL DEFAULT 0,
    TaxF01 int NOT NULL DEFAULT 0, TaxF02 int NOT NULL DEFAULT 0, TaxF03 int NOT NULL DEFAULT 0, TaxF04 int NOT NULL DEFAULT 0, TaxF05 int NOT NULL DEFAULT 0, TaxF06 int NOT NULL DEFAULT 0, TaxF07 int NOT NULL DEFAULT 0, TaxF08 int NOT NULL DEFAULT 0,
    DiscountG int NOT NULL DEFAULT 0, DiscountF int NOT NULL DEFAULT 0, GratuityG int NOT NULL DEFAULT 0, GratuityF int NOT NULL DEFAULT 0, AutoGraG int NOT NULL DEFAULT 0, AutoGraF int NOT NULL DEFAULT 0, PaymentG int NOT NULL DEFAULT 0, PaymentF int NOT NULL DEFAULT 0
);
CREATE TABLE DeviceInterface_ICA_Setup (ID INTEGER PRIMARY KEY, AdminCalls bit NOT NULL DEFAULT 1, HomeAC int NOT NULL DEFAULT 0, UseGuestType bit NOT NULL DEFAULT 0, GuestType int NOT NULL DEFAULT 0);
CREATE TABLE DeviceInterface_ICA_Setup_Items (
    GuestType int NOT NULL PRIMARY KEY,
    info_411_grace int NOT NULL DEFAULT 0, info_411_charge bit NOT NULL DEFAULT 0, info_411_flat decimal(10,2) NOT NULL DEFAULT 0, info_411_first decimal(10,2) NOT NULL DEFAULT 0, info_411_each decimal(10,2) NOT NULL DEFAULT 0, info_411_cost decimal(10,2) NOT NULL DEFAULT 0,
    info_1212_grace int NOT NULL DEFAULT 0, info_1212_charge bit NOT NULL DEFAULT 0, info_1212_flat decimal(10,2) NOT NULL DEFAULT 0, info_1212_first decimal(10,2) NOT NULL DEFAULT 0, info_1212_each decimal(10,2) NOT NULL DEFAULT 0, info_1212_cost decimal(10,2) NOT NULL DEFAULT 0,
    local1_grace int NOT NULL DEFAULT 0, local1_charge bit NOT NULL DEFAULT 0, local1_flat decimal(10,2) NOT NULL DEFAULT 0, local1_first decimal(10,2) NOT NULL DEFAULT 0, local1_each decimal(10,2) NOT NULL DEFAULT 0, local1_cost decimal(10,2) NOT NULL DEFAULT 0,
    local2_grace int NOT NULL DEFAULT 0, local2_charge bit NOT NULL DEFAULT 0, local2_flat decimal(10,2) NOT NULL DEFAULT 0, local2_first decimal(10,2) NOT NULL DEFAULT 0, local2_each decimal(10,2) NOT NULL DEFAULT 0, local2_cost decimal(10,2) NOT NULL DEFAULT 0,
    local3_grace int NOT NULL DEFAULT 0, local3_charge bit NOT NULL DEFAULT 0, local3_flat decimal(10,2) NOT NULL DEFAULT 0, local3_first decimal(10,2) NOT NULL DEFAULT 0, local3_each decimal(10,2) NOT NULL DEFAULT 0, local3_cost decimal(10,2) NOT NULL DEFAULT 0,
    ld1_grace int NOT NULL DEFAULT 0, ld1_charge bit NOT NULL DEFAULT 0, ld1_flat decimal(10,2) NOT NULL DEFAULT 0, ld1_first decimal(10,2) NOT NULL DEFAULT 0, ld1_each decimal(10,2) NOT NULL DEFAULT 0, ld1_cost decimal(10,2) NOT NULL DEFAULT 0,
    ld2_grace int NOT NULL DEFAULT 0, ld2_charge bit NOT NULL DEFAULT 0, ld2_flat decimal(10,2) NOT NULL DEFAULT 0, ld2_first decimal(10,2) NOT NULL DEFAULT 0, ld2_each decimal(10,2) NOT NULL DEFAULT 0, ld2_cost decimal(10,2) NOT NULL DEFAULT 0,
    ld3_grace int NOT NULL DEFAULT 0, ld3_charge bit NOT NULL DEFAULT 0, ld3_flat decimal(10,2) NOT NULL DEFAULT 0, ld3_first decimal(10,2) NOT NULL DEFAULT 0, ld3_each decimal(10,2) NOT NULL DEFAULT 0, ld3_cost decimal(10,2) NOT NULL DEFAULT 0,
    inter_grace int NOT NULL DEFAULT 0, inter_charge bit NOT NULL DEFAULT 0, inter_flat decimal(10,2) NOT NULL DEFAULT 0, inter_first decimal(10,2) NOT NULL DEFAULT 0, inter_each decimal(10,2) NOT NULL DEFAULT 0, inter_cost decimal(10,2) NOT NULL DEFAULT 0,
    tollfree_grace int NOT NULL DEFAULT 0, tollfree_charge bit NOT NULL DEFAULT 0, tollfree_flat decimal(10,2) NOT NULL DEFAULT 0, tollfree_first decimal(10,2) NOT NULL DEFAULT 0, tollfree_each decimal(10,2) NOT NULL DEFAULT 0, tollfree_cost decimal(10,2) NOT NULL DEFAULT 0,
    cc_calls_grace int NOT NULL DEFAULT 0, cc_calls_charge bit NOT NULL DEFAULT 0, cc_calls_flat decimal(10,2) NOT NULL DEFAULT 0, cc_calls_first decimal(10,2) NOT NULL DEFAULT 0, cc_calls_each decimal(10,2) NOT NULL DEFAULT 0, cc_calls_cost decimal(10,2) NOT NULL DEFAULT 0,
    calls_900_grace int NOT NULL DEFAULT 0, calls_900_charge bit NOT NULL DEFAULT 0, calls_900_flat decimal(10,2) NOT NULL DEFAULT 0, calls_900_first decimal(10,2) NOT NULL DEFAULT 0, calls_900_each decimal(10,2) NOT NULL DEFAULT 0, calls_900_cost decimal(10,2) NOT NULL DEFAULT 0
);
-- The call accounting's one settings row and its default items (guest type 0), which its set-up screen reads first.
INSERT INTO DeviceInterface_ICA_Setup (ID, AdminCalls, HomeAC, UseGuestType, GuestType) VALUES (1, 1, 0, 0, 0);
INSERT INTO DeviceInterface_ICA_Setup_Items (GuestType) VALUES (0);
CREATE TABLE DeviceInterface_ICA_LP (ID INTEGER PRIMARY KEY, Prefix nvarchar(10) NOT NULL DEFAULT '', Area nvarchar(50) NULL, Rate decimal(10,2) NOT NULL DEFAULT 0);
CREATE TABLE DeviceInterface_ICA_LDAC (ID INTEGER PRIMARY KEY, Code nvarchar(10) NOT NULL DEFAULT '', Area nvarchar(50) NULL, Rate decimal(10,2) NOT NULL DEFAULT 0);
CREATE TABLE DeviceInterface_ICA_INT (ID INTEGER PRIMARY KEY, Code nvarchar(10) NOT NULL DEFAULT '', Area nvarchar(50) NULL, Flat decimal(10,2) NOT NULL DEFAULT 0, First decimal(10,2) NOT NULL DEFAULT 0, Each decimal(10,2) NOT NULL DEFAULT 0, Cost decimal(10,2) NOT NULL DEFAULT 0);
CREATE TABLE DeviceInterface_ICA_WU_Log (ID INTEGER PRIMARY KEY, RoomID int NOT NULL DEFAULT 0, Wakeup nvarchar(10) NULL, TimeCallWU_Occurred datetime NULL, TimeCallWU_Was datetime NULL, DateLog datetime NULL);

