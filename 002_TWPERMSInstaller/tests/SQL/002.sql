CREATE TABLE Notes (ID int IDENTITY(1,1) NOT NULL, Note varchar(20) NULL)
GO
INSERT INTO Notes (Note) VALUES ('two')
GO
INSERT INTO DBLevel (LevelID) VALUES (2)
GO
