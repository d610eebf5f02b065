-- PERMSIntegrator database, level 3: the file of each queued document.
ALTER TABLE Document_Queue ADD DocumentPath varchar(260) NULL
GO
INSERT INTO DBLevel (LevelID) VALUES (3)
GO
