-- The tables the Collection/Refund Register reads; the settings' year tag ends each GL and OE
-- table name (empty here).
CREATE TABLE branches (
  brancode INT NOT NULL PRIMARY KEY,
  brandesc VARCHAR(60)
);
CREATE TABLE glaccts (
  brancode INT NOT NULL,
  acctcode VARCHAR(20) NOT NULL,
  acctdesc VARCHAR(100),
  PRIMARY KEY (brancode, acctcode)
);
CREATE TABLE glmast (
  brancode INT NOT NULL,
  vochtype VARCHAR(3) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  spercode VARCHAR(20),
  PRIMARY KEY (brancode, vochtype, vochno)
);
CREATE TABLE OEMast (
  brancode INT NOT NULL,
  doctype VARCHAR(3) NOT NULL,
  docno VARCHAR(20) NOT NULL,
  docdate DATE,
  corrcode VARCHAR(20),
  refdoctype VARCHAR(3),
  refdocno VARCHAR(20),
  collcash DECIMAL(14,2) DEFAULT 0,
  collcheq DECIMAL(14,2) DEFAULT 0,
  collcard DECIMAL(14,2) DEFAULT 0,
  collonline DECIMAL(14,2) DEFAULT 0,
  tcollamnt DECIMAL(14,2) DEFAULT 0,
  iscancel INT,
  PRIMARY KEY (brancode, doctype, docno)
);
