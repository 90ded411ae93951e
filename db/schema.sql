-- Tables and columns that the voucher screen reads and writes (MariaDB, default strict mode).
DROP TABLE IF EXISTS glmast, gltran, gltranlink, glaccts, glprojects, adsetup, adbranches, adposting;

CREATE TABLE adbranches (
  brancode INT NOT NULL PRIMARY KEY,
  brandesc VARCHAR(100)
);

-- One row per branch: its bank account and the open accounting period.
CREATE TABLE adsetup (
  brancode INT NOT NULL PRIMARY KEY,
  bankcode VARCHAR(20),
  perdfrom DATE,
  perdto DATE
);

-- postdate: the last posted date, yyyyMMdd text.
CREATE TABLE adposting (
  postdate VARCHAR(8) NOT NULL
);

-- ctrldetl 1 or less: a control account, which takes no direct entries.
CREATE TABLE glaccts (
  brancode INT NOT NULL,
  acctcode VARCHAR(20) NOT NULL,
  acctdesc VARCHAR(100),
  ctrldetl INT DEFAULT 2,
  iscancel INT DEFAULT 0,
  inactive INT DEFAULT 0,
  PRIMARY KEY (brancode, acctcode)
);

CREATE TABLE glprojects (
  brancode INT NOT NULL,
  projcode INT NOT NULL,
  projdesc VARCHAR(100),
  iscancel INT DEFAULT 0,
  PRIMARY KEY (brancode, projcode)
);

-- entrdttm and updtdttm hold 'yyyyMMdd HH:mm' text, cancdttm 'yyyy-MM-dd HH:mm' or ''.
CREATE TABLE glmast (
  brancode INT NOT NULL,
  vochtype VARCHAR(2) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  vochdate DATE,
  corrcode VARCHAR(20),
  cheqno VARCHAR(30),
  cheqdate DATE,
  cheqdrwn VARCHAR(100),
  docname VARCHAR(200),
  iscancel INT DEFAULT 0,
  islocked INT DEFAULT 0,
  entruser VARCHAR(20),
  entrdttm VARCHAR(20),
  updtuser VARCHAR(20),
  updtdttm VARCHAR(20),
  cancuser VARCHAR(20),
  cancdttm VARCHAR(20),
  PRIMARY KEY (brancode, vochtype, vochno)
);

-- A save marks a voucher's old lines cancelled while it inserts the new ones, so (voucher,
-- tranno) is not unique.
CREATE TABLE gltran (
  brancode INT NOT NULL,
  vochtype VARCHAR(2) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  tranno INT NOT NULL,
  vochdate DATE,
  acctcode VARCHAR(20),
  refno VARCHAR(50),
  refdate VARCHAR(8),
  remarks VARCHAR(255),
  amount DECIMAL(15,2),
  drcrtype CHAR(1),
  drcrsign INT,
  dramount DECIMAL(15,2),
  cramount DECIMAL(15,2),
  projcode INT,
  projdesc VARCHAR(100),
  acctcorr VARCHAR(20),
  iscancel INT DEFAULT 0,
  KEY (brancode, vochtype, vochno),
  KEY (brancode, acctcode)
);

CREATE TABLE gltranlink (
  brancode INT NOT NULL,
  vochtype VARCHAR(2) NOT NULL,
  vochno VARCHAR(20) NOT NULL,
  iscancel INT DEFAULT 0,
  KEY (brancode, vochtype, vochno)
);
