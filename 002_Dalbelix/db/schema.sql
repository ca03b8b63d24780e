-- Base schema of the cash register database: the state before the upgrade chain of
-- Main.Start.vb (tblsettings fldid 66, version 1). The program upgrades it to version 37 on its
-- first start, so columns, tables and keys that the chain adds are absent here.

SET NAMES utf8mb4;

-- ---------------------------------------------------------------- Z reports
CREATE TABLE `tblz` (
  `fldz`        int(11)  NOT NULL AUTO_INCREMENT COMMENT 'Z number (tickets of the open period carry fldz = 0)',
  `flddatetime` datetime NOT NULL COMMENT 'moment of the Z',
  -- chain adds: fldps, fldpr (v2), fldsync + KEY fldsync (v26)
  PRIMARY KEY (`fldz`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- tickets (receipts)
CREATE TABLE `tblticket` (
  `fldticketid` int(11) unsigned NOT NULL AUTO_INCREMENT,
  `fldz`        int(11)  NOT NULL DEFAULT 0 COMMENT '0 = open period',
  `flduserid`   int(11)  NOT NULL DEFAULT 0,
  `flddatetime` datetime NOT NULL,
  `fldterminal` varchar(64) NOT NULL DEFAULT '',
  `fldtraining` char(1)  NOT NULL DEFAULT '0',
  -- chain adds: fldregistration (v3), fldtotal (v5), fldsync (v26), fldcashpayed (v35), fldround (v36)
  -- must NOT have fldproductid/flddescription/fldqty/fldprice/fldtva (ambiguous in joins with tblticketdetail)
  PRIMARY KEY (`fldticketid`),
  KEY `fldz` (`fldz`),
  KEY `flduserid` (`flduserid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblticketdetail` (
  `fldticketid`    int(11) unsigned NOT NULL DEFAULT 0,
  `fldindex`       int(11)  NOT NULL DEFAULT 0 COMMENT 'line order inside the ticket',
  `fldproductid`   int(11)  NOT NULL DEFAULT 0,
  `flddescription` varchar(255) NOT NULL DEFAULT '',
  `fldqty`         decimal(10,2) NOT NULL DEFAULT 0,
  `fldprice`       decimal(10,2) NOT NULL DEFAULT 0,
  `fldtva`         int(11)  NOT NULL DEFAULT 0 COMMENT 'VAT rate in percent',
  `fldcomments`    varchar(128) NOT NULL DEFAULT '',
  -- chain adds: fldtypeproduct (v20, char(1) -> int(11) in v23), fldsync (v26)
  -- must NOT have fldz/fldtraining (ambiguous in joins with tblticket)
  KEY `fldticketid` (`fldticketid`, `fldindex`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblticketpay` (
  `fldticketid`  int(11) unsigned NOT NULL DEFAULT 0,
  `fldpaymethod` varchar(32) NOT NULL DEFAULT '',
  `fldamount`    decimal(10,2) NOT NULL DEFAULT 0,
  -- chain adds: fldinfo (v7), fldsync (v26)
  KEY `fldticketid` (`fldticketid`),
  KEY `fldpaymethod` (`fldpaymethod`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- orders (same column order as tblbckorder minus chain columns)
CREATE TABLE `tblorder` (
  `fldorderid`      int(11) unsigned NOT NULL AUTO_INCREMENT COMMENT 'orderid',
  `flduserid`       int(11) NOT NULL DEFAULT 0 COMMENT '0 = self order',
  `flddatetime`     datetime NOT NULL,
  `fldregistration` varchar(64) NOT NULL DEFAULT '' COMMENT 'tafel/name/direct',
  `flduserinfo`     varchar(64) NOT NULL DEFAULT '' COMMENT 'identification van self order',
  `fldprocessed`    char(1) NOT NULL DEFAULT '0',
  `fldtraining`     char(1) NOT NULL DEFAULT '0' COMMENT 'training ticket',
  `fldterminal`     varchar(64) NOT NULL DEFAULT '',
  `fldnoprint`      char(1) DEFAULT '0',
  -- chain adds: KEY flddatetime + KEY fldprocessed (v4; must NOT exist yet), fldtotal (v6), fldsync (v26)
  PRIMARY KEY (`fldorderid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblorderdetail` (
  `fldorderid`     int(11) unsigned NOT NULL DEFAULT 0,
  `fldsequence`    int(11) NOT NULL DEFAULT 0,
  `fldproductid`   int(11) DEFAULT 0,
  `fldqty`         decimal(10,2) DEFAULT 0.00,
  `fldprice`       decimal(10,2) DEFAULT 0.00,
  `fldtva`         int(11) DEFAULT 0,
  `fldcomments`    varchar(128) DEFAULT NULL,
  `fldtypeproduct` char(1) NOT NULL DEFAULT '0' COMMENT 'must exist: v23 MODIFYs it to int(11)',
  `fldupdate`      datetime DEFAULT NULL
  -- NO primary key: v30 adds PRIMARY KEY (fldorderid, fldsequence); chain adds fldsync (v26)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- users, payment methods, settings
CREATE TABLE `tblusers` (
  `flduserid`       int(11) NOT NULL AUTO_INCREMENT,
  `fldusername`     varchar(64) NOT NULL DEFAULT '',
  `fldsocialnumber` varchar(32) NOT NULL DEFAULT '' COMMENT 'CStr() in PrintUser fails on NULL',
  `flddeleted`      char(1) NOT NULL DEFAULT '0',
  `fldfinancial`    char(1) NOT NULL DEFAULT '0',
  `fldfullname`     varchar(128) NOT NULL DEFAULT '',
  `fldpassword`     varchar(32) NOT NULL DEFAULT '' COMMENT 'pass code typed at the login',
  `fldkey`          varchar(64) NOT NULL DEFAULT '' COMMENT 'code of the user''s key for the key reader',
  -- chain adds: fldlg (v15), fldgroupwaiter (v16), fldsync (v26)
  PRIMARY KEY (`flduserid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblpaymethods` (
  `fldid`        int(11) NOT NULL COMMENT 'REPLACE INTO with fixed ids 20/21 (Main_Load) needs this key',
  `fldpaymethod` varchar(32) NOT NULL DEFAULT '',
  `fldused`      char(1) NOT NULL DEFAULT '0',
  `fldpicture`   mediumblob NULL,
  -- chain adds: fldsync (v26)
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblsettings` (
  `fldid`       int(11) NOT NULL,
  `fldvalue`    text NULL,
  `fldterminal` varchar(32) NOT NULL DEFAULT '00000000' COMMENT '00000000 = all terminals, else computer name; v25 widens to varchar(64)',
  -- chain adds: fldsync (v26)
  PRIMARY KEY (`fldid`, `fldterminal`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblrealreceipt` (
  `fldz`          int(11) NOT NULL DEFAULT 0 COMMENT '0 = open period',
  `flduserid`     int(11) NOT NULL DEFAULT 0,
  `fldpaymethod`  varchar(32) NOT NULL DEFAULT '',
  `fldamount`     decimal(10,2) NOT NULL DEFAULT 0,
  `fldcomments`   varchar(255) NOT NULL DEFAULT '',
  `fldsupervisor` int(11) NOT NULL DEFAULT 0 COMMENT 'tblusers.flduserid, 0 = none',
  PRIMARY KEY (`fldz`, `flduserid`, `fldpaymethod`) COMMENT 'needed by INSERT .. ON DUPLICATE KEY UPDATE'
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblactions` (
  `fldid`        int(11) unsigned NOT NULL AUTO_INCREMENT COMMENT 'inserted as 0 -> auto value',
  `fldaction`    int(11) NOT NULL DEFAULT 0,
  `fldinfo`      varchar(1024) DEFAULT NULL COMMENT 'v1 -> varchar(2048), v11 -> varchar(4096)',
  `fldrespons`   varchar(255) NOT NULL DEFAULT '',
  `fldprocessed` char(1) NOT NULL DEFAULT '0',
  `fldterminal`  varchar(64) NOT NULL DEFAULT '',
  `flduserid`    int(11) NOT NULL DEFAULT 0,
  `fldupdate`    datetime DEFAULT NULL,
  PRIMARY KEY (`fldid`),
  KEY `fldprocessed` (`fldprocessed`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblerror` (
  `fldid`       int(11) unsigned NOT NULL AUTO_INCREMENT,
  `flddatetime` datetime DEFAULT NULL,
  `fldmessage`  varchar(1024) DEFAULT NULL COMMENT 'v10 -> varchar(2048)',
  `fldfunction` varchar(128) NOT NULL DEFAULT '' ,
  `fldterminal` varchar(64) NOT NULL DEFAULT '',
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- products and groups
CREATE TABLE `tblproducts` (
  `fldproductid`      int(11) NOT NULL AUTO_INCREMENT COMMENT 'ids 1..2 reserved (code filters fldproductid > 2)',
  `flddescription`    varchar(64) NOT NULL DEFAULT '',
  `flddescriptionnl`  varchar(64) NOT NULL DEFAULT '',
  `flddescriptionfr`  varchar(64) NOT NULL DEFAULT '',
  `flddescriptionen`  varchar(64) NOT NULL DEFAULT '',
  `flddescriptionde`  varchar(64) NOT NULL DEFAULT '',
  `fldtooltipnl`      varchar(255) NOT NULL DEFAULT '',
  `fldtooltipfr`      varchar(255) NOT NULL DEFAULT '',
  `fldtooltipen`      varchar(255) NOT NULL DEFAULT '',
  `fldtooltipde`      varchar(255) NOT NULL DEFAULT '',
  `fldadmingroupid`   int(11) NOT NULL DEFAULT 0,
  `fldsalesgroupid`   int(11) NOT NULL DEFAULT 0,
  `fldprice1`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'normal',
  `fldprice2`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'take-away',
  `fldprice3`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'menu',
  `fldprice4`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'reserve',
  `fldprice5`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'zero key',
  `fldprice6`         decimal(10,2) NOT NULL DEFAULT 0 COMMENT 'option',
  `fldtva1`           int(11) NOT NULL DEFAULT 21,
  `fldtva2`           int(11) NOT NULL DEFAULT 21,
  `fldtva3`           int(11) NOT NULL DEFAULT 21,
  `fldtva4`           int(11) NOT NULL DEFAULT 21,
  `fldtva5`           int(11) NOT NULL DEFAULT 21,
  `fldoption`         int(11) NOT NULL DEFAULT 0 COMMENT '0 normal, 1 option, 2 menu',
  `fldoptiondirect`   int(11) NOT NULL DEFAULT 0,
  `fldprn1`           int(11) NOT NULL DEFAULT 0,
  `fldprn2`           int(11) NOT NULL DEFAULT 0,
  `fldsalespos`       int(11) NOT NULL DEFAULT 0,
  `fldfgc`            int(11) NOT NULL DEFAULT 0 COMMENT 'Color.ToArgb, signed',
  `fldbgc`            int(11) NOT NULL DEFAULT 0 COMMENT 'Color.ToArgb, signed',
  `fldfontbold`       varchar(5) NOT NULL DEFAULT '0' COMMENT 'gets .ToString() of remote value: may be True/False',
  `fldfontitalic`     varchar(5) NOT NULL DEFAULT '0',
  `fldfontname`       varchar(64) NOT NULL DEFAULT '',
  `fldfontsize`       decimal(6,2) NOT NULL DEFAULT 0,
  `fldavailable`      int(11) NOT NULL DEFAULT 1,
  `fldremote`         int(11) NOT NULL DEFAULT 0,
  `fldupdate`         datetime DEFAULT NULL,
  `fldtypeproduct`    int(11) NOT NULL DEFAULT 0,
  `fldstock`          decimal(10,2) NOT NULL DEFAULT 0,
  `fldmin`            decimal(10,2) NOT NULL DEFAULT 0,
  `fldmax`            decimal(10,2) NOT NULL DEFAULT 0,
  `fldbarcode`        varchar(64) NOT NULL DEFAULT '',
  `fldscale`          int(11) NOT NULL DEFAULT 0,
  `fldscaleqty`       decimal(10,3) NOT NULL DEFAULT 1,
  `fldscaletype`      varchar(16) NOT NULL DEFAULT '',
  -- chain adds: fldfrom, fldtill (v12), fldsort (v17), fldsync (v26), fldcassysid, fldcassysreference,
  -- fldak, fldcoef (v28), fldaccount, fldkey1..5 (v29), fldpriority (v31), fldsupplier, fldadmingroup,
  -- fldreference, fldaktva (v34).  Must NOT have fldsalesgroup (ambiguous in frmProducts.vb:23).
  PRIMARY KEY (`fldproductid`),
  KEY `fldbarcode` (`fldbarcode`),
  KEY `fldsalesgroupid` (`fldsalesgroupid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblsalesgroups` (
  `fldsalesgroupid`  int(11) NOT NULL AUTO_INCREMENT,
  `fldsalesgroup`    varchar(64) NOT NULL DEFAULT '',
  `flddescriptionnl` varchar(64) NOT NULL DEFAULT '',
  `flddescriptionfr` varchar(64) NOT NULL DEFAULT '',
  `flddescriptionen` varchar(64) NOT NULL DEFAULT '',
  `flddescriptionde` varchar(64) NOT NULL DEFAULT '',
  `fldposition`      int(11) NOT NULL DEFAULT 0,
  `fldfgc`           int(11) NOT NULL DEFAULT 0,
  `fldbgc`           int(11) NOT NULL DEFAULT 0,
  -- chain adds: fldsync (v26), fldpicversion (v33)
  PRIMARY KEY (`fldsalesgroupid`) COMMENT 'needed by INSERT .. ON DUPLICATE KEY UPDATE (SyncCassysProducts)'
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- tables only the chain touches
CREATE TABLE `tbltables` (
  `fldtableid`    int(11) NOT NULL AUTO_INCREMENT,
  `fldlocationid` int(11) NOT NULL DEFAULT 0,
  `fldtablename`  varchar(64) NOT NULL DEFAULT '',
  -- chain adds: fldqrversion (v9), fldtype (v18), fldordergroup (v24), fldsync (v26)
  PRIMARY KEY (`fldtableid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblprinters` (
  `fldprinterid`   int(11) NOT NULL AUTO_INCREMENT,
  `fldprintername` varchar(64) NOT NULL DEFAULT '',
  `fldhost`        varchar(64) NOT NULL DEFAULT '' COMMENT 'network printer',
  `fldport`        int(11) NOT NULL DEFAULT 9100,
  -- chain adds: fldprimary, fldactive, fldordergroup (v24), fldvalidterminal (v25), fldsync (v26)
  PRIMARY KEY (`fldprinterid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tbllocations` (
  `fldlocationid` int(11) NOT NULL DEFAULT 0,
  `fldlocation`   varchar(64) NOT NULL DEFAULT '',
  `fldpicture`    mediumblob NULL COMMENT 'background image of the location'
  -- NO primary key and no AUTO_INCREMENT: v30 adds PRIMARY KEY (fldlocationid); v26 adds fldsync
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tbloption` (
  `fldproductid`     int(11) NOT NULL DEFAULT 0,
  `fldoptionid`      int(11) NOT NULL DEFAULT 0,
  `fldsalesposition` int(11) NOT NULL DEFAULT 0
  -- NO primary key: v30 adds PRIMARY KEY (fldproductid, fldoptionid, fldsalesposition)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tbltva` (
  `fldtvaid` int(11) NOT NULL DEFAULT 0,
  `fldtva`   int(11) NOT NULL DEFAULT 0
  -- NO primary key: v30 adds PRIMARY KEY (fldtvaid); v26 adds fldsync
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblheaderfooter` (
  `fldid` int(11) NOT NULL AUTO_INCREMENT,
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblmenu` (
  `fldid` int(11) NOT NULL AUTO_INCREMENT,
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblmessages` (
  `fldid` int(11) NOT NULL AUTO_INCREMENT,
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tblpwd` (
  `fldid` int(11) NOT NULL AUTO_INCREMENT,
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

CREATE TABLE `tbltime` (
  `fldid` int(11) NOT NULL AUTO_INCREMENT,
  `flduserid` int(11) NOT NULL DEFAULT 0,
  `fldz` int(11) NOT NULL DEFAULT 0 COMMENT '0 = open period',
  `flddatetime` datetime NOT NULL,
  `fldtype` char(1) NOT NULL DEFAULT 'I' COMMENT 'I = in, O = out',
  PRIMARY KEY (`fldid`)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4;

-- NOT created here (the chain creates them; a pre-existing copy would make it fail):
--   tbljournal (v14), tblbckorder + tblbckorderdetail (v19), tblstaff (v21), tbldopay (v22),
--   tblfinance (v27).  tblapiterminal (v32) uses IF NOT EXISTS, so it may exist or not.
