-- Drops the database @dbname (placeholder put in by the caller), closing its open sessions first.
IF DB_ID(N'@dbname') IS NOT NULL
BEGIN
    ALTER DATABASE [@dbname] SET SINGLE_USER WITH ROLLBACK IMMEDIATE;
    DROP DATABASE [@dbname];
END
