-- Made2Manage FoxPro tables (database m2m) that FoxProHelper reads, and their mirrors in database exact that the SQL Server side reads.
CREATE DATABASE IF NOT EXISTS m2m;
CREATE TABLE IF NOT EXISTS m2m.somast(fsono CHAR(6) PRIMARY KEY, fcustno CHAR(6), fstatus CHAR(20), forderdate DATETIME, fduedate DATETIME);
CREATE TABLE IF NOT EXISTS m2m.soitem(fsono CHAR(6), finumber CHAR(3), fpartno CHAR(25), fpartrev CHAR(3), fdesc TEXT, PRIMARY KEY(fsono, finumber));
CREATE TABLE IF NOT EXISTS m2m.sorels(fsono CHAR(6), finumber CHAR(3), frelease CHAR(3), fenumber CHAR(3), fpartno CHAR(25), fpartrev CHAR(3), fshptoaddr CHAR(4), fmasterrel TINYINT(1),
  forderqty DECIMAL(18,4), funetprice DECIMAL(18,4), favailship DECIMAL(18,4), fbook DECIMAL(18,4), finvamount DECIMAL(18,4), finvqty DECIMAL(18,4), flngth DECIMAL(18,4), fduedate DATETIME, flshipdate DATETIME,
  PRIMARY KEY(fsono, finumber, frelease));
CREATE TABLE IF NOT EXISTS m2m.shmast(fshipno CHAR(6) PRIMARY KEY, fshipdate DATETIME);
CREATE TABLE IF NOT EXISTS m2m.shitem(fshipno CHAR(6), fitemno CHAR(3), fsono CHAR(6), frelease CHAR(3), fpartno CHAR(25), fshipqty DECIMAL(18,4), PRIMARY KEY(fshipno, fitemno));
CREATE TABLE IF NOT EXISTS m2m.slcdpm(fcustno CHAR(6) PRIMARY KEY, fmnotes TEXT);
CREATE TABLE IF NOT EXISTS m2m.inmast(fpartno CHAR(25), fdescript CHAR(35), fmeasure CHAR(3), fonhand DECIMAL(18,4), fnusrqty1 DECIMAL(18,4), fgroup CHAR(6), flocate1 CHAR(14));
CREATE TABLE IF NOT EXISTS m2m.inonhd(fpartno CHAR(25), fpartrev CHAR(3), flocation CHAR(14), fbinno CHAR(14), fonhand DECIMAL(18,4), PRIMARY KEY(fpartno, fpartrev, flocation, fbinno));
CREATE TABLE IF NOT EXISTS m2m.rcmast(freceiver CHAR(6) PRIMARY KEY, fdaterecv DATETIME, fpono CHAR(6), fcompany CHAR(35), fpacklist CHAR(15));
CREATE TABLE IF NOT EXISTS m2m.rcitem(freceiver CHAR(6), fpartno CHAR(25), fpartrev CHAR(3), fqtyrecv DECIMAL(18,4));
CREATE TABLE IF NOT EXISTS exact.m2m_somast LIKE m2m.somast;
CREATE TABLE IF NOT EXISTS exact.m2m_soitem LIKE m2m.soitem;
CREATE TABLE IF NOT EXISTS exact.m2m_sorels LIKE m2m.sorels;
CREATE TABLE IF NOT EXISTS exact.m2m_shmast LIKE m2m.shmast;
CREATE TABLE IF NOT EXISTS exact.m2m_shitem LIKE m2m.shitem;
CREATE TABLE IF NOT EXISTS exact.intran(fpartno CHAR(25), fdate DATETIME, ftype CHAR(1), fqty DECIMAL(18,4), ffrombin CHAR(14), ftobin CHAR(14), fcomment TEXT);
