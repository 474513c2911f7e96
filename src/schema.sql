-- The company database: the tables that the WMS Register reads.
create table branmast (brancode integer primary key, brandesc varchar(60));
create table icloca (locacode integer primary key, locadesc varchar(60));
create table icstocktype (stocktypecode integer primary key, stocktypedesc varchar(60));
create table icitem (itemcode varchar(20) primary key, itemdesc varchar(100));
create table icbrand (brandcode varchar(20) primary key, branddesc varchar(60));
create table glaccts (brancode integer, acctcode varchar(20), acctdesc varchar(100), primary key (brancode, acctcode));
-- One header a voucher; refvochno names the voucher that a WMSREL releases.
create table glmast (brancode integer, vochtype varchar(10), vochno integer, vochdate date, refno varchar(30),
    corrcode varchar(20), refvochno integer, primary key (brancode, vochtype, vochno));
-- Voucher lines; iscancel above 0 marks a cancelled line.
create table wmstran (brancode integer, locacode integer, vochtype varchar(10), vochno integer, vochdate date,
    tranno integer, itemcode varchar(20), itemdesc varchar(100), stocktypecode integer,
    qty numeric(18,4), holdqty numeric(18,4), releaseqty numeric(18,4), iscancel integer);
