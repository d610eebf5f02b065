-- Stand-in for the MelnoDorServices database of the outside personnel system: only the tables
-- and columns PERMSIntegrator reads and writes (soldiers, units, trace and error log).
CREATE TABLE Organizations (
    OrganizationID uniqueidentifier NOT NULL PRIMARY KEY,
    OrganizationKey varchar(10) NULL,
    Name varchar(100) NULL
)
GO
CREATE TABLE Personnel (
    PersonnelID uniqueidentifier NOT NULL PRIMARY KEY,
    SSN varchar(9) NULL,
    Name varchar(100) NULL,
    Rank varchar(10) NULL,
    MPC char(1) NULL,
    IsActive bit NULL,
    OrganizationID uniqueidentifier NULL,
    AttachedOrganizationID uniqueidentifier NULL,
    RYE_DATE varchar(8) NULL
)
GO
CREATE TABLE Trace (
    TraceID uniqueidentifier NOT NULL PRIMARY KEY,
    TraceDate datetime NULL,
    Source varchar(100) NULL,
    Message nvarchar(max) NULL
)
GO
CREATE TABLE ErrorLog (
    ErrorLogID uniqueidentifier NOT NULL PRIMARY KEY,
    LogDate datetime NULL,
    Source varchar(255) NULL,
    Message nvarchar(max) NULL,
    TargetSite varchar(255) NULL,
    StackTrace nvarchar(max) NULL
)
GO
