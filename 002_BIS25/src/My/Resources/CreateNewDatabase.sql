-- Creates the upgrade's new database from @path (folder and name without extension, put in by UpgradeProgressForm):
-- the database takes the last part of the path as its name, its files are @path.mdf and @path_log.ldf.
DECLARE @FilePath nvarchar(4000) = N'@path';
DECLARE @Name sysname = RIGHT(@FilePath, CHARINDEX(N'\', REVERSE(@FilePath) + N'\') - 1);
DECLARE @Sql nvarchar(max) = N'CREATE DATABASE ' + QUOTENAME(@Name)
    + N' ON PRIMARY (NAME = ' + QUOTENAME(@Name, '''') + N', FILENAME = ' + QUOTENAME(@FilePath + N'.mdf', '''') + N')'
    + N' LOG ON (NAME = ' + QUOTENAME(@Name + N'_log', '''') + N', FILENAME = ' + QUOTENAME(@FilePath + N'_log.ldf', '''') + N')';
EXEC sys.sp_executesql @Sql;
