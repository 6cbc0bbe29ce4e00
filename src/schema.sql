-- Tables and columns that the program's SQL reads and writes.
CREATE DATABASE IF NOT EXISTS ndncdata;
USE ndncdata;

CREATE TABLE blocknumbers (
    mobileno VARCHAR(10)
);

CREATE TABLE blocknoinfo (
    ServiceAreaCode VARCHAR(10),
    MobileNo VARCHAR(10),
    Pref1 VARCHAR(5),
    Pref2 VARCHAR(5),
    Pref3 VARCHAR(5),
    Pref4 VARCHAR(5),
    Pref5 VARCHAR(5),
    Pref6 VARCHAR(5),
    Pref7 VARCHAR(5),
    OpsType VARCHAR(5),
    PhoneType VARCHAR(20)
);

CREATE TABLE allowvoicecall (
    ServiceAreaCode VARCHAR(10),
    MobileNo VARCHAR(10),
    OpsType VARCHAR(5),
    PhoneType VARCHAR(20)
);

CREATE TABLE contacts (
    mobileno VARCHAR(20),
    groupname VARCHAR(50)
);

CREATE TABLE groupmaster (
    groupname VARCHAR(50),
    grouptype VARCHAR(10)
);

CREATE TABLE ServiceSeries (
    ServiceArea VARCHAR(60),
    Series VARCHAR(4)
);

CREATE TABLE seriesinfo (
    SeriesNo VARCHAR(4),
    OperatorCode VARCHAR(10),
    ServiceAreaCode VARCHAR(10)
);
