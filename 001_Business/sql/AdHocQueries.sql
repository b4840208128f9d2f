-- The schema that ad-hoc merge sources need: each row of AdHocQueries becomes an "AdHoc Query"
-- merge source (Description as its name, SQL as its query) through Profile.PopulateAdHocSources.
-- Runs on MariaDB: mysql DBNAME < AdHocQueries.sql

CREATE TABLE IF NOT EXISTS AdHocQueries (
    ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Description VARCHAR(255) NOT NULL,
    `SQL` TEXT NOT NULL
);

DROP PROCEDURE IF EXISTS Select_AdHocQueries;

CREATE PROCEDURE Select_AdHocQueries()
    SELECT Description, `SQL` FROM AdHocQueries ORDER BY ID;
