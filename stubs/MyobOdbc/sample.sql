-- A small sample company for the MYOB company file stand-in: an Australian Premier file at schema 13.5
-- with a few accounts, tax codes, cards and items, two invoices, a payment and a settled credit note.
INSERT INTO DataFileInformation VALUES ('Sample Company Pty Ltd', '612345678901', '100001', 2013, 6, 12, 13.5, 'AUS', 1001, '2012-07-01', '2013-03-01');
INSERT INTO PayrollInformation VALUES (2013);
INSERT INTO BASInformation VALUES ('Q');
INSERT INTO LinkedAccounts VALUES (3, 2);
INSERT INTO ProductInformation VALUES ('MYOB Premier');

INSERT INTO Accounts (AccountID, AccountNumber, AccountName, AccountTypeID) VALUES
  (1, 11110, 'Cheque Account', 'B'), (2, 38000, 'Retained Earnings', 'EQ'), (3, 39000, 'Current Year Earnings', 'EQ'),
  (4, 41000, 'Sales', 'I'), (5, 51000, 'Purchases', 'COS'), (6, 63970, 'Subcontractors', 'EXP'),
  (7, 11300, 'Inventory', 'OCA'), (8, 41100, 'Product Sales', 'I'), (9, 41200, 'Service Income', 'I'),
  (10, 51100, 'Cost of Sales', 'COS'), (11, 61100, 'General Expenses', 'EXP');
INSERT INTO TaxCodes (TaxCode, TaxCodeDescription, TaxPercentageRate) VALUES
  ('GST', 'Goods & Services Tax', 10), ('FRE', 'GST Free', 0), ('N-T', 'Not Reportable', 0);
INSERT INTO Jobs (JobNumber, JobName) VALUES ('J100', 'Office Fit-out');

INSERT INTO Cards (CardRecordID, CardTypeID, CardIdentification, Name, LastName, FirstName, TaxCode) VALUES
  (1, 'C', 'ACME', 'Acme Holdings', 'Acme Holdings', NULL, 'GST'),
  (2, 'C', 'jdoe', 'Doe, John', 'Doe', 'John', 'GST'),
  (3, 'S', 'OFFSUP', 'Office Supplies Co', 'Office Supplies Co', NULL, 'GST'),
  (4, 'S', 'jdoe', 'Doe, John', 'Doe', 'John', 'GST');
INSERT INTO Items (ItemNumber, ItemName, ItemIsBought, ItemIsSold, ItemIsInventoried, SellTaxCode, BuyTaxCode, BaseSellingPrice, StandardCost) VALUES
  ('CONSULT', 'Consulting hour', 'N', 'Y', 'N', 'GST', 'GST', 150, 0),
  ('CABLE', 'Network cable', 'Y', 'Y', 'Y', 'GST', 'GST', 12.5, 6);

INSERT INTO Sales (SaleID, CardRecordID, InvoiceNumber, InvoiceDate, InvoiceStatusID, TotalLines, TotalTax, TotalPaid, TotalCredits, OutstandingBalance, Memo) VALUES
  (1, 1, '00000101', '2013-03-04', 'C', 300, 30, 330, 0, 0, 'Consulting March'),
  (2, 1, '00000102', '2013-03-11', 'O', 100, 10, 50, 0, 60, 'Cabling'),
  (3, 1, '00000103', '2013-03-12', 'CR', -20, -2, 0, 0, -22, 'Credit for returned cable');
INSERT INTO SaleLines (SaleID, LineNumber, ItemNumber, Description, Quantity, TaxExclusiveTotal, TaxInclusiveTotal, TaxAmount, TaxCode) VALUES
  (1, 1, 'CONSULT', 'Consulting hour', 2, 300, 330, 30, 'GST'),
  (2, 1, 'CABLE', 'Network cable', 8, 100, 110, 10, 'GST'),
  (3, 1, 'CABLE', 'Returned cable', -1.6, -20, -22, -2, 'GST');
INSERT INTO CustomerPayments (CustomerPaymentID, CardRecordID, TransactionDate, AmountReceived, Memo) VALUES
  (1, 1, '2013-03-20', 380, 'Payment; Acme Holdings');
INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (1, 1, 330), (1, 2, 50);
INSERT INTO SettledCredits (SettledCreditID, CreditNoteID, TransactionDate, AmountSettled) VALUES (1, 3, '2013-03-21', 22);
INSERT INTO SettledCreditLines (SettledCreditID, SaleID, AmountSettled) VALUES (1, 2, 22);
