-- PERMSIntegrator database, level 2: the stored procedures the program calls.
CREATE PROCEDURE usp_PERMS_DocumentTypes_SEL
AS
SELECT DocType FROM PERMS_DocumentTypes ORDER BY DocType
GO
CREATE PROCEDURE usp_PERMS_DocumentTypes_INS
    @PERMSDocType varchar(50)
AS
INSERT INTO PERMS_DocumentTypes (DocType) VALUES (@PERMSDocType)
GO
CREATE PROCEDURE usp_GetSoldiers
AS
SELECT Name AS SOLDIER, SSN FROM MelnoDorServices.dbo.Personnel WHERE ISNULL(IsActive, 1) = 1 ORDER BY Name
GO
CREATE PROCEDURE usp_Document_Queue_DEL
    @DocumentQueueID uniqueidentifier
AS
DELETE FROM Document_Queue WHERE DocumentQueueID = @DocumentQueueID
GO
INSERT INTO DBLevel (LevelID) VALUES (2)
GO
