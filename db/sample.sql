-- Sample data to run the screen: two branches, their accounts and projects, three vouchers.
INSERT INTO adbranches VALUES (1, 'Head Office'), (2, 'City Branch');
INSERT INTO adsetup VALUES (1, '1001', '2026-01-01', '2027-12-31'), (2, '1002', '2026-01-01', '2027-12-31');
INSERT INTO adposting VALUES ('20260131');
INSERT INTO glaccts (brancode, acctcode, acctdesc, ctrldetl) VALUES
  (1, '1001', 'Bank Current Account', 2), (1, '1100', 'Debtors Control', 1),
  (1, '4001', 'Sales Income', 2), (1, '5001', 'Office Expenses', 2), (1, '5002', 'Travel Expenses', 2),
  (2, '1002', 'City Bank Account', 2), (2, '5001', 'Office Expenses', 2);
INSERT INTO glprojects (brancode, projcode, projdesc) VALUES
  (1, 10, 'Warehouse Fit-out'), (1, 20, 'Web Shop'), (2, 10, 'City Showroom');
INSERT INTO glmast (brancode, vochtype, vochno, vochdate, corrcode, cheqno, cheqdate, cheqdrwn, docname,
  iscancel, islocked, entruser, entrdttm, updtuser, updtdttm, cancuser, cancdttm) VALUES
  (1, 'RV', '00000001', '2026-01-15', '1001', '', '2026-01-15', '', '', 0, 0, 'ADMIN', '20260115 09:30', 'ADMIN', '20260115 09:30', '', ''),
  (1, 'RV', '00000002', '2026-11-20', '1001', '100234', '2026-11-19', 'North Bank', '', 0, 0, 'ADMIN', '20261120 10:15', 'CLERK', '20261121 11:40', '', ''),
  (1, 'PV', '00000001', '2026-11-25', '1001', '500871', '2026-11-25', 'Head Office', '', 0, 0, 'ADMIN', '20261125 02:05', 'ADMIN', '20261125 02:05', '', '');
INSERT INTO gltran (brancode, vochtype, vochno, tranno, vochdate, acctcode, refno, remarks, amount, drcrtype, drcrsign,
  dramount, cramount, projcode, projdesc, acctcorr, iscancel) VALUES
  (1, 'RV', '00000001', 1, '2026-01-15', '4001', 'INV-090', 'January sales', 300, 'C', -1, 0, 300, 0, '', '1001', 0),
  (1, 'RV', '00000001', 0, '2026-01-15', '1001', '00000001', 'January sales', 300, 'D', 1, 300, 0, 0, '', '', 0),
  (1, 'RV', '00000002', 1, '2026-11-20', '4001', 'INV-100', 'Shop sales', 500, 'C', -1, 0, 500, 10, 'Warehouse Fit-out', '1001', 0),
  (1, 'RV', '00000002', 2, '2026-11-20', '5001', 'CHG-7', 'Bank charges', 50, 'D', 1, 50, 0, 0, '', '1001', 0),
  (1, 'RV', '00000002', 0, '2026-11-20', '1001', '00000002', 'Shop sales Bank charges', 450, 'D', 1, 450, 0, 0, '', '', 0),
  (1, 'PV', '00000001', 1, '2026-11-25', '5002', 'TRIP-3', 'Taxi fares', 120, 'D', 1, 120, 0, 20, 'Web Shop', '1001', 0),
  (1, 'PV', '00000001', 0, '2026-11-25', '1001', '00000001', 'Taxi fares', 120, 'C', -1, 0, 120, 0, '', '', 0);
