-- Attaches the data file @mdfpath and its log @ldfpath as the database @dbname (placeholders put in by OpenDBForm).
CREATE DATABASE [@dbname] ON (FILENAME = N'@mdfpath'), (FILENAME = N'@ldfpath') FOR ATTACH
