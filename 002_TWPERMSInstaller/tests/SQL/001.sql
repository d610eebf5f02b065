CREATE TABLE DBLevel (LevelID int NOT NULL)
GO
CREATE TABLE EnvironmentSettings (Name varchar(50) NOT NULL, Value nvarchar(max) NULL)
GO
INSERT INTO EnvironmentSettings (Name, Value) VALUES ('XMLImportDirectory', 'C:')
INSERT INTO DBLevel (LevelID) VALUES (1)
GO
