-- Creates the database @dbname with its data file @path.mdf and log @path_log.ldf (the callers put the name and
-- the path without extension in place of @dbname and @path before it runs).
CREATE DATABASE [@dbname] ON PRIMARY (NAME = N'@dbname', FILENAME = N'@path.mdf') LOG ON (NAME = N'@dbname_log', FILENAME = N'@path_log.ldf')
