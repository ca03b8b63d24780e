-- Stand-in for the Presys invoicing database that the settings screen pushes a Z report to
-- (PushZtoPresys): one table, the turnover of a Z per VAT rate and terminal.
-- ./run pos loads it into the MariaDB database dalbelix_presys; Settings 81-84 point at it.
CREATE TABLE IF NOT EXISTS `tblkassaz` (
  `fldterminal` varchar(64) NOT NULL,
  `fldz`        int(11) NOT NULL,
  `flddatetime` datetime NOT NULL COMMENT 'moment of the Z',
  `fldtva`      int(11) NOT NULL COMMENT 'VAT rate in percent',
  `fldamount`   decimal(12,2) NOT NULL DEFAULT 0,
  PRIMARY KEY (`fldterminal`, `fldz`, `fldtva`)
);
