-- What a first start needs: an administrator and a demo user, the pay methods, one printer
-- (the printer stand-in of ./run pos) and the company lines of the ticket header.
INSERT INTO tblusers (flduserid, fldusername, fldsocialnumber, fldfinancial, fldfullname, fldpassword, fldkey) VALUES
  (1, 'admin', '85010112345', '1', 'Administrator', '1234', 'KEY0001'),
  (2, 'demo', '90020254321', '0', 'Demo', '0000', 'KEY0002');
INSERT INTO tblpaymethods (fldid, fldpaymethod, fldused) VALUES
  (1, 'Cash', '1'), (2, 'Bancontact', '1'), (3, 'Visa', '1'), (4, 'MasterCard', '1');
INSERT INTO tblprinters (fldprinterid, fldprintername, fldhost, fldport) VALUES
  (1, 'Kassa', '127.0.0.1', 9100);
INSERT INTO tblsettings (fldid, fldvalue, fldterminal) VALUES
  (2, 'Dalbelix demo', '00000000'),
  (3, 'Kerkstraat 1', '00000000'),
  (4, '9000 Gent', '00000000'),
  (5, 'BE0123456789', '00000000'),
  (80, '0000001', '00000000'),
  (86, 'OUT', '00000000'),
  (87, '0', '00000000');
