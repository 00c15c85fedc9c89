-- Creates the upgrade's new database from @path (folder and name without extension, put in by UpgradeProgressForm):
-- the database takes the last part of the path as its name, its files are @path.mdf and @path_log.ldf.
DECLARE @FilePath nvarchar(4000) = N'@path';
DECLARE @Name sysname = RIGHT(@FilePath, CHARINDEX(N'\', REVERSE(@FilePath) + N'\') - 1);
DECLARE @Sql nvarchar(max) = N'CREATE DATABASE ' + QUOTENAME(@Name)
    + N' ON PRIMARY (NAME = N''' + REPLACE(@Name, N'''', N'''''') + N''', FILENAME = N''' + REPLACE(@FilePath, N'''', N'''''') + N'.mdf'')'
    + N' LOG ON (NAME = N''' + REPLACE(@Name, N'''', N'''''') + N'_log'', FILENAME = N''' + REPLACE(@FilePath, N'''', N'''''') + N'_log.ldf'')';
EXEC sys.sp_executesql @Sql;
