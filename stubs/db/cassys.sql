-- Stand-in for the Cassys product database that the settings screen's product sync reads
-- (SyncCassysProducts): the two remote tables with the columns it selects, and a few rows.
-- ./run pos loads it into the MariaDB database dalbelix_cassys; Settings 112-115 point at it.
CREATE TABLE IF NOT EXISTS `tblgroups` (
  `fldgroupid`   int(11) NOT NULL,
  `fldgroupname` varchar(64) NOT NULL DEFAULT '',
  `fldfgc`       int(11) NOT NULL DEFAULT 0 COMMENT 'Win32 colour (BGR)',
  `fldbgc`       int(11) NOT NULL DEFAULT 16777215,
  `fldposition`  int(11) NOT NULL DEFAULT 0 COMMENT '0-based',
  `fldpicture`   varchar(255) NOT NULL DEFAULT '',
  PRIMARY KEY (`fldgroupid`)
);

CREATE TABLE IF NOT EXISTS `tblarticles` (
  `fldautoid`          int(11) NOT NULL,
  `fldplu`             varchar(16) NOT NULL DEFAULT '',
  `flddescription`     varchar(255) NOT NULL DEFAULT '',
  `fldgroep`           int(11) NOT NULL DEFAULT 0,
  `fldprice1` decimal(10,2) NOT NULL DEFAULT 0, `fldbtw1` int(11) NOT NULL DEFAULT 0 COMMENT '1..5 = 0/1/6/12/21 %',
  `fldprice2` decimal(10,2) NOT NULL DEFAULT 0, `fldbtw2` int(11) NOT NULL DEFAULT 0,
  `fldprice3` decimal(10,2) NOT NULL DEFAULT 0, `fldbtw3` int(11) NOT NULL DEFAULT 0,
  `fldprice4` decimal(10,2) NOT NULL DEFAULT 0, `fldbtw4` int(11) NOT NULL DEFAULT 0,
  `fldprice5` decimal(10,2) NOT NULL DEFAULT 0, `fldbtw5` int(11) NOT NULL DEFAULT 0,
  `fldprice6` decimal(10,2) NOT NULL DEFAULT 0,
  `fldtype`            int(11) NOT NULL DEFAULT 0,
  `fldprinter1`        int(11) NOT NULL DEFAULT 0,
  `fldprinter2`        int(11) NOT NULL DEFAULT 0,
  `fldpercentageok`    tinyint(1) NOT NULL DEFAULT 0,
  `fldpercentage`      decimal(10,2) NOT NULL DEFAULT 0,
  `fldsalesstop`       tinyint(1) NOT NULL DEFAULT 0,
  `fldmenu`            tinyint(1) NOT NULL DEFAULT 0,
  `fldplualsoptie`     tinyint(1) NOT NULL DEFAULT 0,
  `fldoptiondirect`    tinyint(1) NOT NULL DEFAULT 0,
  `fldplupereenheid`   tinyint(1) NOT NULL DEFAULT 0,
  `fldaantaleenheid`   decimal(10,2) NOT NULL DEFAULT 0,
  `fldeenheid`         varchar(8) NOT NULL DEFAULT '',
  `fldupdatestock`     tinyint(1) NOT NULL DEFAULT 0,
  `fldstockscreen`     tinyint(1) NOT NULL DEFAULT 0,
  `fldstockprinter`    tinyint(1) NOT NULL DEFAULT 0,
  `fldsalesposition`   int(11) NOT NULL DEFAULT 0 COMMENT '0-based',
  `fldfgc`             int(11) NOT NULL DEFAULT 0,
  `fldbgc`             int(11) NOT NULL DEFAULT 16777215,
  `fldfontbold`        tinyint(1) NOT NULL DEFAULT 0,
  `fldfontitalic`      tinyint(1) NOT NULL DEFAULT 0,
  `fldfontname`        varchar(64) NOT NULL DEFAULT 'Arial',
  `fldfontsize`        decimal(6,2) NOT NULL DEFAULT 10,
  `fldautostop`        tinyint(1) NOT NULL DEFAULT 0,
  `flddiscount`        tinyint(1) NOT NULL DEFAULT 0,
  `fldbarcode`         varchar(64) NOT NULL DEFAULT '',
  `fldmanageronly`     tinyint(1) NOT NULL DEFAULT 0,
  `fldadmin`           tinyint(1) NOT NULL DEFAULT 0,
  `fldminidescription` varchar(32) NOT NULL DEFAULT '',
  `fldtvasplit`        tinyint(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`fldautoid`)
);

INSERT IGNORE INTO tblgroups (fldgroupid, fldgroupname, fldposition) VALUES (901, 'Cassys dranken', 10), (902, 'Cassys snacks', 11);
INSERT IGNORE INTO tblarticles (fldautoid, fldplu, flddescription, fldgroep, fldprice1, fldbtw1, fldsalesposition, fldbarcode) VALUES
  (9001, '9001', 'Cassys cola', 901, 2.50, 5, 0, '5400000090011'),
  (9002, '9002', 'Cassys water', 901, 2.20, 5, 1, ''),
  (9003, '9003', 'Cassys chips', 902, 1.80, 3, 0, '');
