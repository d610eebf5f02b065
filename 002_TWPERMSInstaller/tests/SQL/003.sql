INSERT INTO Notes (Note) VALUES ('three')
INSERT INTO DBLevel (LevelID) VALUES (3)
GO
