-- What a first start needs: an administrator and a demo user, the pay methods, one printer
-- (the printer stand-in of ./run pos) and the company lines of the ticket header.
INSERT INTO tblusers (flduserid, fldusername, fldsocialnumber, fldfinancial, fldfullname, fldpassword, fldkey) VALUES
  (1, 'admin', '85010112387', '1', 'Administrator', '1234', 'KEY0001'),
  (2, 'demo', '90020254340', '0', 'Demo', '0000', 'KEY0002');
INSERT INTO tblpaymethods (fldid, fldpaymethod, fldused) VALUES
  (1, 'Cash', '1'), (2, 'Maestro', '1'), (3, 'Visa', '1'), (4, 'MasterCard', '1');
INSERT INTO tblprinters (fldprinterid, fldprintername, fldhost, fldport) VALUES
  (1, 'Kassa', '127.0.0.1', 9100);
INSERT INTO tblsettings (fldid, fldvalue, fldterminal) VALUES
  (2, 'Dalbelix demo', '00000000'),
  (3, 'Kerkstraat 1', '00000000'),
  (4, '9000 Gent', '00000000'),
  (5, 'BE0123456789', '00000000'),
  (80, '0000001', '00000000'),
  (86, 'OUT', '00000000'),
  (87, '0', '00000000'),
  (126, '1', '00000000'), (127, '1', '00000000'), (128, '1', '00000000'), (129, '1', '00000000'), (130, '1', '00000000');
-- A sales group with a few products on its buttons, an option, and the DIVERSE product.
INSERT INTO tblsalesgroups (fldsalesgroupid, fldsalesgroup, flddescriptionnl, flddescriptionfr, fldposition) VALUES
  (1, 'Dranken', 'Dranken', 'Boissons', 1), (2, 'Keuken', 'Keuken', 'Cuisine', 2);
INSERT INTO tblproducts (fldproductid, flddescription, flddescriptionnl, flddescriptionfr, fldsalesgroupid, fldsalespos, fldprice1, fldprice2, fldprice6, fldtva1, fldtva2, fldtypeproduct, fldoption, fldbarcode) VALUES
  (3, 'DIVERSE', 'DIVERSE', 'DIVERS', 0, 0, 0, 0, 0, 21, 21, 8, 0, ''),
  (4, 'Cola', 'Cola', 'Cola', 1, 1, 2.50, 2.50, 0, 21, 21, 1, 0, '5449000000996'),
  (5, 'Koffie', 'Koffie', 'Café', 1, 2, 2.20, 2.20, 0, 21, 21, 1, 0, ''),
  (6, 'Spaghetti', 'Spaghetti', 'Spaghetti', 2, 1, 12.00, 11.00, 0, 12, 6, 5, 0, ''),
  (7, 'Extra kaas', 'Extra kaas', 'Extra fromage', 2, 0, 0, 0, 1.00, 12, 6, 5, 1, '');
INSERT INTO tbloption (fldproductid, fldoptionid, fldsalesposition) VALUES (6, 7, 1);
INSERT INTO tbllocations (fldlocationid, fldlocation) VALUES (1, 'Zaal'), (2, 'Terras');
