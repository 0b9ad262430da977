-- Schema of SOA.dbs, the program's database (SQLite). The build makes SOA.dbs from this file.

CREATE TABLE tblSoftware (
    SoftwareID INTEGER PRIMARY KEY AUTOINCREMENT,
    SoftwareName VARCHAR(100),
    SoftwareVersion VARCHAR(20),
    SoftwareType VARCHAR(50),
    SoftwarePlatforms VARCHAR(50),
    LicenseGenerator VARCHAR(150),
    SoftwareHomepage VARCHAR(100),
    SoftwareDownloadLink VARCHAR(250),
    SoftwareDescription VARCHAR(100),
    SoftwareMemo TEXT,
    SoftwareEvaluationRestrictions TEXT,
    SoftwarePadURL VARCHAR(200),
    SoftwareScreenshotURL VARCHAR(200),
    SoftwareSupportEmail VARCHAR(100),
    SoftwareReleaseDate DATETIME,
    SoftwareDownloadSize DECIMAL,
    SoftwareExpirationDate DATETIME,
    SoftwarePrice CURRENCY,
    SoftwareRegistrationDescription TEXT
);

CREATE TABLE tblCustomer (
    CustomerID INTEGER PRIMARY KEY AUTOINCREMENT,
    CustomerName VARCHAR(50),
    CustomerCompany VARCHAR(100),
    CustomerSOAID VARCHAR(50),
    CustomerEmail VARCHAR(50),
    SoftwareID BIGINT,
    CustomerSendNewsletter BOOLEAN,
    CustomerAddress VARCHAR(100),
    CustomerCity VARCHAR(50),
    CustomerProvince VARCHAR(50),
    CustomerZip VARCHAR(20),
    CustomerCountry VARCHAR(50),
    CustomerPhone VARCHAR(50),
    CustomerFax VARCHAR(50),
    CustomerMemo TEXT,
    CustomerOrderID VARCHAR(50),
    CustomerPurchaseStatus VARCHAR(25),
    CustomerPurchaseMethord VARCHAR(25),
    CustomerPurchaseDate DATETIME,
    CustomerLicenseQuantity BIGINT DEFAULT 0,
    CustomerPurchaseMemo TEXT,
    CustomerSoftwareUniqueID VARCHAR(2000),
    CustomerSoftwareLicenseKey VARCHAR(2000),
    CustomerSoftwarePrice CURRENCY
);

CREATE TABLE tblBug (
    BugID INTEGER PRIMARY KEY AUTOINCREMENT,
    SoftwareID BIGINT,
    BugExistVersion VARCHAR(25),
    BugPriority TINYINT,
    BugImportance TINYINT,
    BugFixedVersion VARCHAR(25),
    BugReporter VARCHAR(50),
    BugDescription TEXT
);

CREATE TABLE tblVersion (
    VersionID INTEGER PRIMARY KEY AUTOINCREMENT,
    SoftwareID BIGINT,
    Version VARCHAR(25),
    VersionReleaseDate DATETIME,
    VersionDescription TEXT
);

CREATE TABLE tblEmailTemplate (
    EmailTemplateID INTEGER PRIMARY KEY AUTOINCREMENT,
    EmailTemplateName VARCHAR(100),
    EmailTemplateSubject VARCHAR(250),
    EmailTemplateAttachment VARCHAR(250),
    EmailTemplateBody TEXT
);

CREATE TABLE tblColumnWidth (
    FormName VARCHAR(50),
    ColumnName VARCHAR(50),
    ColumnWidth INTEGER
);

CREATE TABLE tblTrialInfo (
    TrialInfoA VARCHAR(1000),
    TrialInfoB VARCHAR(1000),
    TrialInfoC VARCHAR(1000),
    TrialInfoD VARCHAR(1000),
    TrialInfoE VARCHAR(1000),
    TrialInfoF VARCHAR(1000),
    TrialInfoG VARCHAR(1000),
    TrialInfoH VARCHAR(1000),
    TrialInfoI VARCHAR(1000),
    TrialInfoJ VARCHAR(1000)
);
