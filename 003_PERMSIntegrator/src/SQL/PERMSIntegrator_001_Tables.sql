-- PERMSIntegrator database, level 1: the tables the program reads and writes.
CREATE TABLE DBLevel (
    LevelID int NOT NULL PRIMARY KEY
)
GO
CREATE TABLE EnvironmentSettings (
    Name varchar(50) NOT NULL PRIMARY KEY,
    Value varchar(255) NULL
)
GO
CREATE TABLE export_log (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SSN varchar(11) NULL,
    Doc_Type varchar(50) NULL,
    Effective_Date datetime NULL,
    User_Name varchar(50) NULL,
    Export_Date datetime NULL,
    Soldier_Name varchar(100) NULL,
    AdditionalKey varchar(50) NULL,
    TiffImageName varchar(255) NULL,
    XMLBatchFileName varchar(255) NULL,
    XMLIndexData nvarchar(max) NULL,
    PersonnelID uniqueidentifier NULL,
    ImgTiff image NULL,
    TempFile image NULL
)
GO
CREATE TABLE Batches (
    BatcheID uniqueidentifier NOT NULL PRIMARY KEY,
    XMLBatchFileName varchar(255) NULL,
    BatchFileName nvarchar(max) NULL,
    DateCreated datetime NULL
)
GO
CREATE TABLE AFCOSOrders (
    ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Order_No varchar(50) NULL,
    Rank varchar(10) NULL,
    Doc_Type varchar(50) NULL,
    Effective_Date datetime NULL,
    User_name varchar(50) NULL,
    Export_Date datetime NULL,
    Soldier_Name varchar(100) NULL,
    PersonnelID uniqueidentifier NULL,
    FileName varchar(255) NULL,
    PDF image NULL
)
GO
CREATE TABLE AFCOSType (
    DocName varchar(50) NOT NULL PRIMARY KEY,
    DocType varchar(50) NULL,
    SearchText varchar(255) NULL,
    SubSearchText varchar(255) NULL,
    EffectiveDateSearchText varchar(255) NULL,
    EffectiveDateMaxLength int NULL
)
GO
CREATE TABLE MILPO_Order_Types (
    FormatNumber int NOT NULL PRIMARY KEY,
    DocType varchar(50) NULL,
    AmendmentDocType varchar(50) NULL
)
GO
CREATE TABLE PERMS_DocumentTypes (
    DocType varchar(50) NOT NULL PRIMARY KEY
)
GO
CREATE TABLE Document_Queue (
    DocumentQueueID uniqueidentifier NOT NULL PRIMARY KEY,
    Name varchar(100) NULL,
    SSN varchar(11) NULL,
    PERMSDocType varchar(50) NULL,
    EffectiveDate datetime NULL
)
GO
INSERT INTO EnvironmentSettings (Name, Value) VALUES ('XMLImportDirectory', '')
GO
INSERT INTO DBLevel (LevelID) VALUES (1)
GO
