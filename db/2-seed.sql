-- A few rows in each table (T-SQL): one admin and one plain user, the system messages, the
-- program's freeze flag (N), masters, returns, adjustments and five notes: DCN2611002 has a
-- receipt on a line and DCN2611003 is inactive.
INSERT INTO SYS_User VALUES ('ADMIN', 'Administrator', 'Y', 'Y'), ('USER1', 'Budi Santoso', 'N', 'Y');
INSERT INTO SYS_Program VALUES ('AC03DNCN', 'Debit / Credit Note', 'N');
INSERT INTO SYS_Message VALUES
 ('MANDATORY', 'Warning', '{0} must be filled.'),
 ('NOTEXIST', 'Warning', '{0} does not exist.'),
 ('NODATASELECTED', 'Warning', 'No data selected.'),
 ('FREEZE', 'Warning', 'The program is frozen for closing: no change can be made.'),
 ('ADDED', 'Information', 'Data has been added.'),
 ('UPDATED', 'Information', 'Data has been updated.'),
 ('NORECORD', 'Warning', 'No record to process.'),
 ('DELETED', 'Information', 'Data has been deleted.'),
 ('MULTIUSER', 'Warning', 'Data has been changed by another user. Please reload it.'),
 ('COMMONMSG', 'Information', '{0} {1}'),
 ('CANCELEDIT', 'Warning', 'Please save or cancel the entry first.'),
 ('ALREADYNEXT', 'Warning', '{0} {1} It cannot be changed.'),
 ('NOTFOUND', 'Information', 'Data not found.'),
 ('YESNODEL', 'Confirmation', 'Delete this data?');
INSERT INTO MST_PostingPeriod VALUES ('AC03DNCN', '202611', 'Y'), ('AC03DNCN', '202612', 'Y'), ('AC03DNCN', '202701', 'Y');
INSERT INTO MST_Currency VALUES ('IDR', 'Rupiah', 0, 'Y'), ('USD', 'US Dollar', 2, 'Y');
INSERT INTO MST_Settlement_Condition VALUES ('T30', 30, 'Y'), ('T45', 45, 'Y');
INSERT INTO MST_Customer VALUES
 ('C001', 'PT Maju Jaya', 'RETAIL', 'Jl. Sudirman 10', 'Lantai 3', 'Blok A', 'Kav. 5', 'Jakarta', 'DKI Jakarta', '10220', 'Andi', 'Y', 'T30', 'Y'),
 ('C002', 'CV Sinar Abadi', 'EXPORT', 'Jl. Pemuda 7', '', '', '', 'Surabaya', 'Jawa Timur', '60271', 'Sari', 'N', 'T45', 'Y');
INSERT INTO MST_Supplier VALUES
 ('S001', 'PT Baja Prima', 'Jl. Industri 1', 'Kawasan MM2100', '', '', 'Bekasi', 'Jawa Barat', '17520', 'Hendra', 'Y', 'Y'),
 ('S002', 'UD Tani Makmur', 'Jl. Raya Bogor 22', '', '', '', 'Bogor', 'Jawa Barat', '16111', 'Joko', 'N', 'Y');
INSERT INTO MST_BankAccount VALUES ('BCA-001', 'Bank Central Asia', 'Jl. MH Thamrin 1, Jakarta', 'Y'), ('MDR-002', 'Bank Mandiri', 'Jl. Gatot Subroto 36, Jakarta', 'Y');
INSERT INTO QC_Purchase_Return VALUES ('PR-001', 'S001'), ('PR-002', 'S002');
INSERT INTO QC_Sales_Return VALUES ('SR-001', 'C001'), ('SR-002', 'C002');
INSERT INTO ACT_Adjustment VALUES ('ADJ-001', 250000), ('ADJ-002', 1500.50);
INSERT INTO ACT_DNCN_Header (InvoiceNo, PostPer, FPNo, InvoiceDate, APARFLAG, CustomerCode, CustomerName, SupplierrCode, SupplierrName, CustomerSection,
  Address1, Address2, Address3, Address4, City, Province, PostalCode, Contact, INVDNCNFlag, PurchaseReturnNo, SalesReturnNo, AdjustmentNo, CurrencyCode, DueDate,
  BankAcct, BankName, BankAddress, InvoiceAmount, Discount, VAT, TotalAmount, Status, EntUserID, EntTimestamp) VALUES
 ('DCN2611001', '202611', '010.0001', '2026-11-05 00:00:00.000', 'AR', 'C001', 'PT Maju Jaya', '', '', 'RETAIL', 'Jl. Sudirman 10', 'Lantai 3', 'Blok A', 'Kav. 5',
  'Jakarta', 'DKI Jakarta', '10220', 'Andi', 'C', '', 'SR-001', '', 'IDR', '2026-12-05 00:00:00.000', 'BCA-001', 'Bank Central Asia', 'Jl. MH Thamrin 1, Jakarta',
  1000000, 100000, 90000, 990000, 'Y', 'ADMIN', '2026-11-05 09:00:00.000'),
 ('DCN2611002', '202611', '070.0002', '2026-11-10 00:00:00.000', 'AP', '', '', 'S002', 'UD Tani Makmur', '', 'Jl. Raya Bogor 22', '', '', '',
  'Bogor', 'Jawa Barat', '16111', 'Joko', 'D', 'PR-002', '', '', 'USD', '2026-11-10 00:00:00.000', 'MDR-002', 'Bank Mandiri', 'Jl. Gatot Subroto 36, Jakarta',
  1500.50, 0, 0, 1500.50, 'Y', 'USER1', '2026-11-10 10:00:00.000'),
 ('DCN2611003', '202611', '010.0003', '2026-11-20 00:00:00.000', 'AP', '', '', 'S001', 'PT Baja Prima', '', 'Jl. Industri 1', 'Kawasan MM2100', '', '',
  'Bekasi', 'Jawa Barat', '17520', 'Hendra', 'I', '', '', '', 'IDR', '2026-11-20 00:00:00.000', 'BCA-001', 'Bank Central Asia', 'Jl. MH Thamrin 1, Jakarta',
  500000, 0, 50000, 550000, 'N', 'ADMIN', '2026-11-20 11:00:00.000'),
 ('DCN2612001', '202612', '010.0004', '2026-12-01 00:00:00.000', 'AR', 'C002', 'CV Sinar Abadi', '', '', 'EXPORT', 'Jl. Pemuda 7', '', '', '',
  'Surabaya', 'Jawa Timur', '60271', 'Sari', 'I', '', '', 'ADJ-001', 'IDR', '2027-01-15 00:00:00.000', 'MDR-002', 'Bank Mandiri', 'Jl. Gatot Subroto 36, Jakarta',
  250000, 0, 0, 250000, 'Y', 'USER1', '2026-12-01 08:00:00.000'),
 ('DCN2612002', '202612', '010.0005', '2026-12-03 00:00:00.000', 'AP', '', '', 'S001', 'PT Baja Prima', '', 'Jl. Industri 1', 'Kawasan MM2100', '', '',
  'Bekasi', 'Jawa Barat', '17520', 'Hendra', 'I', '', '', '', 'IDR', '2026-12-03 00:00:00.000', 'BCA-001', 'Bank Central Asia', 'Jl. MH Thamrin 1, Jakarta',
  80000, 0, 8000, 88000, 'Y', 'ADMIN', '2026-12-03 08:00:00.000');
INSERT INTO ACT_DNCN_Detail (InvoiceNo, InvSeqNo, InvDesc, InvAmount, Status, NextProcess, EntUserID, EntTimestamp) VALUES
 ('DCN2611001', 1, 'Returned goods', 600000, 'Y', NULL, 'ADMIN', '2026-11-05 09:00:00.000'),
 ('DCN2611001', 2, 'Price correction', 400000, 'Y', NULL, 'ADMIN', '2026-11-05 09:00:00.000'),
 ('DCN2611002', 1, 'Damaged seed bags', 1500.50, 'Y', 'RCV-0001', 'USER1', '2026-11-10 10:00:00.000'),
 ('DCN2611003', 1, 'Steel plates', 500000, 'N', NULL, 'ADMIN', '2026-11-20 11:00:00.000'),
 ('DCN2612001', 1, 'Adjustment ADJ-001', 250000, 'Y', NULL, 'USER1', '2026-12-01 08:00:00.000'),
 ('DCN2612002', 1, 'Bolts', 80000, 'Y', NULL, 'ADMIN', '2026-12-03 08:00:00.000');
