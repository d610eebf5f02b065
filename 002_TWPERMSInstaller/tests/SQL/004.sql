INSERT INTO Notes (Note) VALUES ('four')
GO
INSERT INTO NoSuchTable (LevelID) VALUES (4)
GO
INSERT INTO DBLevel (LevelID) VALUES (4)
GO
