-- Stand-in for a MYOB company file, as the MYOB ODBC driver shows it: the tables the programs read
-- and the Import_* tables they write. Triggers carry each row written to an Import_* table into the
-- tables it is read back from, the way the driver's import does. Made by setup.sh into an SQLite file.

-- One row about the company file; DatabaseVersion is the schema version the write model must match.
CREATE TABLE DataFileInformation (
  CompanyName VARCHAR(52), SerialNumber VARCHAR(20), CompanyFileNumber VARCHAR(20),
  CurrentFinancialYear INTEGER, LastMonthInFinancialYear INTEGER, PeriodsPerYear INTEGER,
  DatabaseVersion DOUBLE, DataFileCountry VARCHAR(3), DriverBuildNumber INTEGER,
  LastPurgeDate DATE, LastBackupDate DATE
);
CREATE TABLE PayrollInformation (CurrentPayrollYear INTEGER);
CREATE TABLE BASInformation (GSTFrequencyID VARCHAR(1));
CREATE TABLE LinkedAccounts (CurrentEarningsID INTEGER, RetainedEarningsID INTEGER);

-- "CALL GetProductID()" reads this view (the ODBC layer turns CALL into a select of the same name).
CREATE TABLE ProductInformation (ProductID VARCHAR(40));
CREATE VIEW GetProductID AS SELECT ProductID FROM ProductInformation;

CREATE TABLE Accounts (
  AccountID INTEGER PRIMARY KEY, AccountNumber INTEGER UNIQUE, AccountName VARCHAR(30), AccountTypeID VARCHAR(3)
);
CREATE TABLE TaxCodes (
  TaxCodeID INTEGER PRIMARY KEY, TaxCode VARCHAR(3) UNIQUE, TaxCodeDescription VARCHAR(30), TaxPercentageRate DOUBLE
);
CREATE TABLE Jobs (JobID INTEGER PRIMARY KEY, JobNumber VARCHAR(15) UNIQUE, JobName VARCHAR(25));

-- Every card; Customers and Suppliers show the cards of one type.
CREATE TABLE Cards (
  CardRecordID INTEGER PRIMARY KEY, CardTypeID VARCHAR(1) NOT NULL, CardIdentification VARCHAR(15),
  Name VARCHAR(52), LastName VARCHAR(52), FirstName VARCHAR(20), IsInactive VARCHAR(1) DEFAULT 'N',
  TaxCode VARCHAR(3), ContactName VARCHAR(25), Email VARCHAR(255), Notes VARCHAR(255)
);
CREATE VIEW Customers AS SELECT * FROM Cards WHERE CardTypeID = 'C';
CREATE VIEW Suppliers AS SELECT * FROM Cards WHERE CardTypeID = 'S';

CREATE TABLE Items (
  ItemID INTEGER PRIMARY KEY, ItemNumber VARCHAR(30) UNIQUE, ItemName VARCHAR(30), ItemDescription VARCHAR(255),
  ItemIsBought VARCHAR(1), ItemIsSold VARCHAR(1), ItemIsInventoried VARCHAR(1),
  SellTaxCode VARCHAR(3), BuyTaxCode VARCHAR(3), BaseSellingPrice DOUBLE, StandardCost DOUBLE
);

CREATE TABLE Sales (
  SaleID INTEGER PRIMARY KEY, CardRecordID INTEGER NOT NULL REFERENCES Cards(CardRecordID),
  InvoiceNumber VARCHAR(8) UNIQUE, InvoiceDate DATE, CustomerPONumber VARCHAR(20), InvoiceStatusID VARCHAR(2),
  TotalLines DOUBLE DEFAULT 0, TaxExclusiveFreight DOUBLE DEFAULT 0, TaxInclusiveFreight DOUBLE DEFAULT 0,
  TotalTax DOUBLE DEFAULT 0, TotalPaid DOUBLE DEFAULT 0, TotalCredits DOUBLE DEFAULT 0,
  OutstandingBalance DOUBLE DEFAULT 0, Memo VARCHAR(255), Comment VARCHAR(255)
);
CREATE TABLE SaleLines (
  SaleLineID INTEGER PRIMARY KEY, SaleID INTEGER NOT NULL REFERENCES Sales(SaleID), LineNumber INTEGER,
  ItemNumber VARCHAR(30), Description VARCHAR(255), Quantity DOUBLE, AccountNumber INTEGER,
  TaxExclusiveTotal DOUBLE, TaxInclusiveTotal DOUBLE, TaxAmount DOUBLE, TaxCode VARCHAR(3), JobNumber VARCHAR(15)
);

CREATE TABLE Purchases (
  PurchaseID INTEGER PRIMARY KEY, CardRecordID INTEGER NOT NULL REFERENCES Cards(CardRecordID),
  PurchaseNumber VARCHAR(8) UNIQUE, PurchaseDate DATE, SupplierInvoiceNumber VARCHAR(20), PurchaseStatusID VARCHAR(2),
  TotalLines DOUBLE DEFAULT 0, TaxExclusiveFreight DOUBLE DEFAULT 0, TaxInclusiveFreight DOUBLE DEFAULT 0,
  TotalTax DOUBLE DEFAULT 0, TotalPaid DOUBLE DEFAULT 0, OutstandingBalance DOUBLE DEFAULT 0,
  Memo VARCHAR(255), Comment VARCHAR(255)
);
CREATE TABLE PurchaseLines (
  PurchaseLineID INTEGER PRIMARY KEY, PurchaseID INTEGER NOT NULL REFERENCES Purchases(PurchaseID), LineNumber INTEGER,
  ItemNumber VARCHAR(30), Description VARCHAR(255), Quantity DOUBLE, AccountNumber INTEGER,
  TaxExclusiveTotal DOUBLE, TaxInclusiveTotal DOUBLE, TaxAmount DOUBLE, TaxCode VARCHAR(3), JobNumber VARCHAR(15)
);

CREATE TABLE CustomerPayments (
  CustomerPaymentID INTEGER PRIMARY KEY, CardRecordID INTEGER REFERENCES Cards(CardRecordID),
  TransactionDate DATE, AmountReceived DOUBLE, Memo VARCHAR(255)
);
CREATE TABLE CustomerPaymentLines (
  CustomerPaymentLineID INTEGER PRIMARY KEY, CustomerPaymentID INTEGER REFERENCES CustomerPayments(CustomerPaymentID),
  SaleID INTEGER REFERENCES Sales(SaleID), AmountApplied DOUBLE
);
CREATE TABLE SettledCredits (
  SettledCreditID INTEGER PRIMARY KEY, CreditNoteID INTEGER REFERENCES Sales(SaleID), TransactionDate DATE, AmountSettled DOUBLE
);
CREATE TABLE SettledCreditLines (
  SettledCreditLineID INTEGER PRIMARY KEY, SettledCreditID INTEGER REFERENCES SettledCredits(SettledCreditID),
  SaleID INTEGER REFERENCES Sales(SaleID), AmountSettled DOUBLE
);

-- The Import tables: one column per field of the write schema (both countries' names).
CREATE TABLE Import_Item_Sales (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  InvoiceNumber VARCHAR(8),
  SaleDate VARCHAR(10),
  CustomersNumber VARCHAR(20),
  ShipVia VARCHAR(20),
  DeliveryStatus VARCHAR(10),
  Memo VARCHAR(255),
  Comment VARCHAR(255),
  Inclusive VARCHAR(10),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  PercentDiscount DOUBLE,
  PercentMonthlyCharge DOUBLE,
  SaleStatus VARCHAR(10),
  Category VARCHAR(30),
  Location VARCHAR(10),
  ItemNumber VARCHAR(30),
  Quantity DOUBLE,
  Description VARCHAR(255),
  ExTaxPrice DOUBLE,
  IncTaxPrice DOUBLE,
  Discount DOUBLE,
  ExTaxTotal DOUBLE,
  IncTaxTotal DOUBLE,
  Job VARCHAR(15),
  TaxCode VARCHAR(3),
  GSTAmount DOUBLE,
  Price DOUBLE,
  Total DOUBLE
);

CREATE TABLE Import_Service_Sales (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  InvoiceNumber VARCHAR(8),
  SaleDate VARCHAR(10),
  CustomersNumber VARCHAR(20),
  ShipVia VARCHAR(20),
  DeliveryStatus VARCHAR(10),
  Memo VARCHAR(255),
  Comment VARCHAR(255),
  Inclusive VARCHAR(10),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  PercentDiscount DOUBLE,
  PercentMonthlyCharge DOUBLE,
  SaleStatus VARCHAR(10),
  Category VARCHAR(30),
  Location VARCHAR(10),
  Description VARCHAR(255),
  AccountNumber INTEGER,
  ExTaxAmount DOUBLE,
  IncTaxAmount DOUBLE,
  Job VARCHAR(15),
  TaxCode VARCHAR(3),
  NonGSTImportAmount DOUBLE,
  GSTAmount DOUBLE,
  Amount DOUBLE
);

CREATE TABLE Import_Item_Purchases (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  PurchaseNumber VARCHAR(8),
  PurchaseDate VARCHAR(10),
  SuppliersNumber VARCHAR(20),
  ShipVia VARCHAR(20),
  DeliveryStatus VARCHAR(10),
  Memo VARCHAR(255),
  Comment VARCHAR(255),
  Inclusive VARCHAR(10),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  PercentDiscount DOUBLE,
  AmountPaid DOUBLE,
  PurchaseStatus VARCHAR(10),
  Category VARCHAR(30),
  Location VARCHAR(10),
  FreightTaxCode VARCHAR(3),
  FreightExTaxAmount DOUBLE,
  FreightIncTaxAmount DOUBLE,
  FreightGSTAmount DOUBLE,
  ItemNumber VARCHAR(30),
  Quantity DOUBLE,
  Received DOUBLE,
  Billed DOUBLE,
  Description VARCHAR(255),
  ExTaxPrice DOUBLE,
  IncTaxPrice DOUBLE,
  Discount DOUBLE,
  ExTaxTotal DOUBLE,
  IncTaxTotal DOUBLE,
  Job VARCHAR(15),
  TaxCode VARCHAR(3),
  GSTAmount DOUBLE,
  FreightAmount DOUBLE,
  Price DOUBLE,
  Total DOUBLE
);

CREATE TABLE Import_Service_Purchases (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  PurchaseNumber VARCHAR(8),
  PurchaseDate VARCHAR(10),
  SuppliersNumber VARCHAR(20),
  ShipVia VARCHAR(20),
  DeliveryStatus VARCHAR(10),
  Memo VARCHAR(255),
  Comment VARCHAR(255),
  Inclusive VARCHAR(10),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  PercentDiscount DOUBLE,
  AmountPaid DOUBLE,
  PurchaseStatus VARCHAR(10),
  Category VARCHAR(30),
  Location VARCHAR(10),
  FreightTaxCode VARCHAR(3),
  FreightExTaxAmount DOUBLE,
  FreightIncTaxAmount DOUBLE,
  FreightGSTAmount DOUBLE,
  Description VARCHAR(255),
  AccountNumber INTEGER,
  ExTaxAmount DOUBLE,
  IncTaxAmount DOUBLE,
  Job VARCHAR(15),
  TaxCode VARCHAR(3),
  NonGSTImportAmount DOUBLE,
  GSTAmount DOUBLE,
  FreightAmount DOUBLE,
  Amount DOUBLE
);

CREATE TABLE Import_Customer_Cards (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  CardStatus VARCHAR(10),
  Address1AddressLine1 VARCHAR(255),
  Address1City VARCHAR(255),
  Address1State VARCHAR(255),
  Address1Postcode VARCHAR(10),
  Address1Country VARCHAR(255),
  Address1Phone1 VARCHAR(21),
  Address1Email VARCHAR(255),
  Address1ContactName VARCHAR(25),
  TaxCode VARCHAR(3),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  Notes VARCHAR(255)
);

CREATE TABLE Import_Supplier_Cards (
  CoLastName VARCHAR(52),
  FirstName VARCHAR(20),
  CardID VARCHAR(15),
  RecordID INTEGER,
  CardStatus VARCHAR(10),
  Address1AddressLine1 VARCHAR(255),
  Address1City VARCHAR(255),
  Address1State VARCHAR(255),
  Address1Postcode VARCHAR(10),
  Address1Country VARCHAR(255),
  Address1Phone1 VARCHAR(21),
  Address1Email VARCHAR(255),
  Address1ContactName VARCHAR(25),
  TaxCode VARCHAR(3),
  PaymentIsDue VARCHAR(10),
  DiscountDays INTEGER,
  BalanceDueDays INTEGER,
  Notes VARCHAR(255)
);

CREATE TABLE Import_Items (
  ItemNumber VARCHAR(30),
  ItemName VARCHAR(30),
  Buy VARCHAR(10),
  Sell VARCHAR(10),
  Inventory VARCHAR(10),
  AssetAccount INTEGER,
  IncomeAccount INTEGER,
  ExpenseAccount INTEGER,
  Description VARCHAR(255),
  TaxCodeWhenBought VARCHAR(3),
  TaxCodeWhenSold VARCHAR(3),
  SellingPrice DOUBLE,
  StandardCost DOUBLE
);

-- Sales: every Import row is one line; the first row of an invoice number also makes the sale.
CREATE TRIGGER Import_Item_Sales_Import AFTER INSERT ON Import_Item_Sales
BEGIN
  SELECT RAISE(ABORT, 'The customer card of the sale was not found.') WHERE (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'C' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1) IS NULL;
  INSERT INTO Sales (CardRecordID, InvoiceNumber, InvoiceDate, CustomerPONumber, InvoiceStatusID, Memo, Comment)
    SELECT (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'C' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1), NEW.InvoiceNumber, CASE WHEN NEW.SaleDate GLOB '*/*/*' THEN printf('%04d-%02d-%02d', CAST(substr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), instr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), '/') + 1) AS INTEGER), CAST(substr(NEW.SaleDate, 1, instr(NEW.SaleDate, '/') - 1) AS INTEGER), CAST(substr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), 1, instr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), '/') - 1) AS INTEGER)) ELSE NEW.SaleDate END, NEW.CustomersNumber,
      CASE NEW.SaleStatus WHEN 'Q' THEN 'Q' WHEN 'O' THEN 'OR' WHEN 'CR' THEN 'CR' ELSE 'O' END, NEW.Memo, NEW.Comment
    WHERE NOT EXISTS (SELECT 1 FROM Sales WHERE InvoiceNumber = NEW.InvoiceNumber);
  INSERT INTO SaleLines (SaleID, LineNumber, ItemNumber, Description, Quantity, AccountNumber, TaxExclusiveTotal, TaxInclusiveTotal, TaxAmount, TaxCode, JobNumber)
    SELECT s.SaleID, (SELECT count(*) + 1 FROM SaleLines l WHERE l.SaleID = s.SaleID), NEW.ItemNumber, NEW.Description, NEW.Quantity, NULL,
      coalesce(NEW.ExTaxTotal, NEW.Total, 0), coalesce(NEW.IncTaxTotal, coalesce(NEW.ExTaxTotal, NEW.Total, 0) + coalesce(NEW.GSTAmount, 0)), coalesce(NEW.GSTAmount, 0), NEW.TaxCode, NEW.Job
    FROM Sales s WHERE s.InvoiceNumber = NEW.InvoiceNumber;
  UPDATE Sales SET TotalLines = TotalLines + coalesce(NEW.ExTaxTotal, NEW.Total, 0), TotalTax = TotalTax + coalesce(NEW.GSTAmount, 0),
      OutstandingBalance = OutstandingBalance + coalesce(NEW.IncTaxTotal, coalesce(NEW.ExTaxTotal, NEW.Total, 0) + coalesce(NEW.GSTAmount, 0))
    WHERE InvoiceNumber = NEW.InvoiceNumber;
END;
CREATE TRIGGER Import_Service_Sales_Import AFTER INSERT ON Import_Service_Sales
BEGIN
  SELECT RAISE(ABORT, 'The customer card of the sale was not found.') WHERE (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'C' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1) IS NULL;
  INSERT INTO Sales (CardRecordID, InvoiceNumber, InvoiceDate, CustomerPONumber, InvoiceStatusID, Memo, Comment)
    SELECT (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'C' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1), NEW.InvoiceNumber, CASE WHEN NEW.SaleDate GLOB '*/*/*' THEN printf('%04d-%02d-%02d', CAST(substr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), instr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), '/') + 1) AS INTEGER), CAST(substr(NEW.SaleDate, 1, instr(NEW.SaleDate, '/') - 1) AS INTEGER), CAST(substr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), 1, instr(substr(NEW.SaleDate, instr(NEW.SaleDate, '/') + 1), '/') - 1) AS INTEGER)) ELSE NEW.SaleDate END, NEW.CustomersNumber,
      CASE NEW.SaleStatus WHEN 'Q' THEN 'Q' WHEN 'O' THEN 'OR' WHEN 'CR' THEN 'CR' ELSE 'O' END, NEW.Memo, NEW.Comment
    WHERE NOT EXISTS (SELECT 1 FROM Sales WHERE InvoiceNumber = NEW.InvoiceNumber);
  INSERT INTO SaleLines (SaleID, LineNumber, ItemNumber, Description, Quantity, AccountNumber, TaxExclusiveTotal, TaxInclusiveTotal, TaxAmount, TaxCode, JobNumber)
    SELECT s.SaleID, (SELECT count(*) + 1 FROM SaleLines l WHERE l.SaleID = s.SaleID), NULL, NEW.Description, NULL, NEW.AccountNumber,
      coalesce(NEW.ExTaxAmount, NEW.Amount, 0), coalesce(NEW.IncTaxAmount, coalesce(NEW.ExTaxAmount, NEW.Amount, 0) + coalesce(NEW.GSTAmount, 0)), coalesce(NEW.GSTAmount, 0), NEW.TaxCode, NEW.Job
    FROM Sales s WHERE s.InvoiceNumber = NEW.InvoiceNumber;
  UPDATE Sales SET TotalLines = TotalLines + coalesce(NEW.ExTaxAmount, NEW.Amount, 0), TotalTax = TotalTax + coalesce(NEW.GSTAmount, 0),
      OutstandingBalance = OutstandingBalance + coalesce(NEW.IncTaxAmount, coalesce(NEW.ExTaxAmount, NEW.Amount, 0) + coalesce(NEW.GSTAmount, 0))
    WHERE InvoiceNumber = NEW.InvoiceNumber;
END;

-- Purchases: as sales; freight and the amount paid are header values, so they are set, not added.
CREATE TRIGGER Import_Item_Purchases_Import AFTER INSERT ON Import_Item_Purchases
BEGIN
  SELECT RAISE(ABORT, 'The supplier card of the purchase was not found.') WHERE (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'S' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1) IS NULL;
  INSERT INTO Purchases (CardRecordID, PurchaseNumber, PurchaseDate, SupplierInvoiceNumber, PurchaseStatusID, Memo, Comment)
    SELECT (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'S' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1), NEW.PurchaseNumber, CASE WHEN NEW.PurchaseDate GLOB '*/*/*' THEN printf('%04d-%02d-%02d', CAST(substr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), instr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), '/') + 1) AS INTEGER), CAST(substr(NEW.PurchaseDate, 1, instr(NEW.PurchaseDate, '/') - 1) AS INTEGER), CAST(substr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), 1, instr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), '/') - 1) AS INTEGER)) ELSE NEW.PurchaseDate END, NEW.SuppliersNumber,
      CASE NEW.PurchaseStatus WHEN 'Q' THEN 'Q' WHEN 'O' THEN 'OR' WHEN 'DR' THEN 'DR' ELSE 'O' END, NEW.Memo, NEW.Comment
    WHERE NOT EXISTS (SELECT 1 FROM Purchases WHERE PurchaseNumber = NEW.PurchaseNumber);
  INSERT INTO PurchaseLines (PurchaseID, LineNumber, ItemNumber, Description, Quantity, AccountNumber, TaxExclusiveTotal, TaxInclusiveTotal, TaxAmount, TaxCode, JobNumber)
    SELECT p.PurchaseID, (SELECT count(*) + 1 FROM PurchaseLines l WHERE l.PurchaseID = p.PurchaseID), NEW.ItemNumber, NEW.Description, NEW.Quantity, NULL,
      coalesce(NEW.ExTaxTotal, NEW.Total, 0), coalesce(NEW.IncTaxTotal, coalesce(NEW.ExTaxTotal, NEW.Total, 0) + coalesce(NEW.GSTAmount, 0)), coalesce(NEW.GSTAmount, 0), NEW.TaxCode, NEW.Job
    FROM Purchases p WHERE p.PurchaseNumber = NEW.PurchaseNumber;
  UPDATE Purchases SET TotalLines = TotalLines + coalesce(NEW.ExTaxTotal, NEW.Total, 0), TotalTax = TotalTax + coalesce(NEW.GSTAmount, 0),
      TaxExclusiveFreight = coalesce(NEW.FreightExTaxAmount, NEW.FreightAmount, TaxExclusiveFreight),
      TaxInclusiveFreight = coalesce(NEW.FreightIncTaxAmount, TaxInclusiveFreight),
      TotalPaid = coalesce(NEW.AmountPaid, TotalPaid)
    WHERE PurchaseNumber = NEW.PurchaseNumber;
  UPDATE Purchases SET OutstandingBalance = TotalLines + TotalTax + TaxInclusiveFreight - TotalPaid
    WHERE PurchaseNumber = NEW.PurchaseNumber;
END;
CREATE TRIGGER Import_Service_Purchases_Import AFTER INSERT ON Import_Service_Purchases
BEGIN
  SELECT RAISE(ABORT, 'The supplier card of the purchase was not found.') WHERE (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'S' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1) IS NULL;
  INSERT INTO Purchases (CardRecordID, PurchaseNumber, PurchaseDate, SupplierInvoiceNumber, PurchaseStatusID, Memo, Comment)
    SELECT (SELECT CardRecordID FROM Cards WHERE CardTypeID = 'S' AND (CardRecordID = NEW.RecordID OR (NEW.RecordID IS NULL AND (CardIdentification = NEW.CardID OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)))) LIMIT 1), NEW.PurchaseNumber, CASE WHEN NEW.PurchaseDate GLOB '*/*/*' THEN printf('%04d-%02d-%02d', CAST(substr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), instr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), '/') + 1) AS INTEGER), CAST(substr(NEW.PurchaseDate, 1, instr(NEW.PurchaseDate, '/') - 1) AS INTEGER), CAST(substr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), 1, instr(substr(NEW.PurchaseDate, instr(NEW.PurchaseDate, '/') + 1), '/') - 1) AS INTEGER)) ELSE NEW.PurchaseDate END, NEW.SuppliersNumber,
      CASE NEW.PurchaseStatus WHEN 'Q' THEN 'Q' WHEN 'O' THEN 'OR' WHEN 'DR' THEN 'DR' ELSE 'O' END, NEW.Memo, NEW.Comment
    WHERE NOT EXISTS (SELECT 1 FROM Purchases WHERE PurchaseNumber = NEW.PurchaseNumber);
  INSERT INTO PurchaseLines (PurchaseID, LineNumber, ItemNumber, Description, Quantity, AccountNumber, TaxExclusiveTotal, TaxInclusiveTotal, TaxAmount, TaxCode, JobNumber)
    SELECT p.PurchaseID, (SELECT count(*) + 1 FROM PurchaseLines l WHERE l.PurchaseID = p.PurchaseID), NULL, NEW.Description, NULL, NEW.AccountNumber,
      coalesce(NEW.ExTaxAmount, NEW.Amount, 0), coalesce(NEW.IncTaxAmount, coalesce(NEW.ExTaxAmount, NEW.Amount, 0) + coalesce(NEW.GSTAmount, 0)), coalesce(NEW.GSTAmount, 0), NEW.TaxCode, NEW.Job
    FROM Purchases p WHERE p.PurchaseNumber = NEW.PurchaseNumber;
  UPDATE Purchases SET TotalLines = TotalLines + coalesce(NEW.ExTaxAmount, NEW.Amount, 0), TotalTax = TotalTax + coalesce(NEW.GSTAmount, 0),
      TaxExclusiveFreight = coalesce(NEW.FreightExTaxAmount, NEW.FreightAmount, TaxExclusiveFreight),
      TaxInclusiveFreight = coalesce(NEW.FreightIncTaxAmount, TaxInclusiveFreight),
      TotalPaid = coalesce(NEW.AmountPaid, TotalPaid)
    WHERE PurchaseNumber = NEW.PurchaseNumber;
  UPDATE Purchases SET OutstandingBalance = TotalLines + TotalTax + TaxInclusiveFreight - TotalPaid
    WHERE PurchaseNumber = NEW.PurchaseNumber;
END;

-- Cards: a card with the same card ID (or, without one, the same last name) is updated, else added.
CREATE TRIGGER Import_Customer_Cards_Import AFTER INSERT ON Import_Customer_Cards
BEGIN
  UPDATE Cards SET LastName = NEW.CoLastName, FirstName = NEW.FirstName,
      Name = trim(coalesce(NEW.CoLastName, '') || CASE WHEN NEW.FirstName IS NULL THEN '' ELSE ', ' || NEW.FirstName END),
      IsInactive = CASE NEW.CardStatus WHEN 'Y' THEN 'Y' ELSE 'N' END, TaxCode = NEW.TaxCode,
      ContactName = NEW.Address1ContactName, Email = NEW.Address1Email, Notes = NEW.Notes
    WHERE CardTypeID = 'C' AND ((NEW.CardID IS NOT NULL AND CardIdentification = NEW.CardID) OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName));
  INSERT INTO Cards (CardTypeID, CardIdentification, LastName, FirstName, Name, IsInactive, TaxCode, ContactName, Email, Notes)
    SELECT 'C', NEW.CardID, NEW.CoLastName, NEW.FirstName,
      trim(coalesce(NEW.CoLastName, '') || CASE WHEN NEW.FirstName IS NULL THEN '' ELSE ', ' || NEW.FirstName END),
      CASE NEW.CardStatus WHEN 'Y' THEN 'Y' ELSE 'N' END, NEW.TaxCode, NEW.Address1ContactName, NEW.Address1Email, NEW.Notes
    WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'C' AND ((NEW.CardID IS NOT NULL AND CardIdentification = NEW.CardID) OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)));
END;
CREATE TRIGGER Import_Supplier_Cards_Import AFTER INSERT ON Import_Supplier_Cards
BEGIN
  UPDATE Cards SET LastName = NEW.CoLastName, FirstName = NEW.FirstName,
      Name = trim(coalesce(NEW.CoLastName, '') || CASE WHEN NEW.FirstName IS NULL THEN '' ELSE ', ' || NEW.FirstName END),
      IsInactive = CASE NEW.CardStatus WHEN 'Y' THEN 'Y' ELSE 'N' END, TaxCode = NEW.TaxCode,
      ContactName = NEW.Address1ContactName, Email = NEW.Address1Email, Notes = NEW.Notes
    WHERE CardTypeID = 'S' AND ((NEW.CardID IS NOT NULL AND CardIdentification = NEW.CardID) OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName));
  INSERT INTO Cards (CardTypeID, CardIdentification, LastName, FirstName, Name, IsInactive, TaxCode, ContactName, Email, Notes)
    SELECT 'S', NEW.CardID, NEW.CoLastName, NEW.FirstName,
      trim(coalesce(NEW.CoLastName, '') || CASE WHEN NEW.FirstName IS NULL THEN '' ELSE ', ' || NEW.FirstName END),
      CASE NEW.CardStatus WHEN 'Y' THEN 'Y' ELSE 'N' END, NEW.TaxCode, NEW.Address1ContactName, NEW.Address1Email, NEW.Notes
    WHERE NOT EXISTS (SELECT 1 FROM Cards WHERE CardTypeID = 'S' AND ((NEW.CardID IS NOT NULL AND CardIdentification = NEW.CardID) OR (NEW.CardID IS NULL AND LastName = NEW.CoLastName)));
END;

-- Items: an item with the same item number is updated, else added.
CREATE TRIGGER Import_Items_Import AFTER INSERT ON Import_Items
BEGIN
  INSERT INTO Items (ItemNumber) SELECT NEW.ItemNumber WHERE NOT EXISTS (SELECT 1 FROM Items WHERE ItemNumber = NEW.ItemNumber);
  UPDATE Items SET ItemName = coalesce(NEW.ItemName, ItemName), ItemDescription = coalesce(NEW.Description, ItemDescription),
      ItemIsBought = CASE NEW.Buy WHEN '1' THEN 'Y' WHEN '0' THEN 'N' ELSE ItemIsBought END,
      ItemIsSold = CASE NEW.Sell WHEN '1' THEN 'Y' WHEN '0' THEN 'N' ELSE ItemIsSold END,
      ItemIsInventoried = CASE NEW.Inventory WHEN '1' THEN 'Y' WHEN '0' THEN 'N' ELSE ItemIsInventoried END,
      SellTaxCode = coalesce(NEW.TaxCodeWhenSold, SellTaxCode), BuyTaxCode = coalesce(NEW.TaxCodeWhenBought, BuyTaxCode),
      BaseSellingPrice = coalesce(NEW.SellingPrice, BaseSellingPrice), StandardCost = coalesce(NEW.StandardCost, StandardCost)
    WHERE ItemNumber = NEW.ItemNumber;
END;
