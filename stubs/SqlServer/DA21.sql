-- Stand-in for the DA21 database of the outside DA Form 2-1 system: only the tables and columns
-- PERMSIntegrator reads.
CREATE TABLE DA21Statuses (
    StatusID int NOT NULL PRIMARY KEY,
    Status varchar(50) NULL
)
GO
CREATE TABLE DA21 (
    DA21ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SSN varchar(9) NULL,
    Name varchar(100) NULL,
    DateModified datetime NULL,
    StatusID int NULL
)
GO
