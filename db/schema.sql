CREATE DATABASE IF NOT EXISTS telranorTesterDB;
CREATE TABLE IF NOT EXISTS telranorTesterDB.telranorPKCodeTbl (
    PKCode VARCHAR(10) NOT NULL,
    ProdCode VARCHAR(15) NOT NULL,
    ProdCount INT NOT NULL,
    PRIMARY KEY (PKCode, ProdCode)
);
CREATE USER IF NOT EXISTS 'pkcode'@'localhost' IDENTIFIED BY 'pkcode';
GRANT SELECT, INSERT, DELETE ON telranorTesterDB.* TO 'pkcode'@'localhost';
