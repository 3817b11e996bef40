-- The tables that the ledger viewer reads. Plain SQL that SQL Server and SQLite both take.
-- sYearTag is empty by default, so the names carry no year suffix.
create table branches (brancode int not null primary key, brandesc varchar(60));
create table glaccts (brancode int not null, acctcode varchar(20) not null, acctdesc varchar(100), iscancel int);
create table gltran (brancode int not null, vochtype varchar(10), vochno varchar(20), vochdate datetime,
    acctcode varchar(20), acctcorr varchar(20), dramount decimal(18,2), cramount decimal(18,2),
    amount decimal(18,2), drcrsign int, remarks varchar(200), refno varchar(30), refdate datetime, iscancel int);
create table gltranlink (brancode int not null, vochtype varchar(10), vochno varchar(20), vochdate datetime,
    dracctcode varchar(20), cracctcode varchar(20), dramount decimal(18,2), cramount decimal(18,2),
    drremarksm varchar(200), crremarksm varchar(200), refno varchar(30), refdate datetime, iscancel int);
