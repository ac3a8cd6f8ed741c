-- The tables of the debit / credit note program (T-SQL).
CREATE TABLE SYS_User (UserID nvarchar(20) NOT NULL PRIMARY KEY, UserName nvarchar(100), AdminStatus nvarchar(1), Status nvarchar(1));
CREATE TABLE SYS_Message (MsgCode nvarchar(20) NOT NULL PRIMARY KEY, MsgType nvarchar(20), MsgText nvarchar(400));
CREATE TABLE SYS_Program (ProgramID nvarchar(20) NOT NULL PRIMARY KEY, ProgramName nvarchar(100), FreezeFlag nvarchar(1));
CREATE TABLE SYS_LogUser_Detail (UserID nvarchar(20) NOT NULL, ProgramID nvarchar(20) NOT NULL, EntryTimestamp datetime, ExitTimestamp datetime,
  PRIMARY KEY (UserID, ProgramID));
CREATE TABLE MST_PostingPeriod (ProgramID nvarchar(20) NOT NULL, PostPer nvarchar(6) NOT NULL, Status nvarchar(1), PRIMARY KEY (ProgramID, PostPer));
CREATE TABLE MST_Currency (CurrencyCode nvarchar(3) NOT NULL PRIMARY KEY, CurrencyName nvarchar(50), DecimalPlace int, Status nvarchar(1));
CREATE TABLE MST_Settlement_Condition (SettleTermCode nvarchar(10) NOT NULL PRIMARY KEY, Term int, Status nvarchar(1));
CREATE TABLE MST_Customer (CustomerCode nvarchar(10) NOT NULL PRIMARY KEY, CustomerName nvarchar(100), CustomerSection nvarchar(20),
  Address1 nvarchar(100), Address2 nvarchar(100), Address3 nvarchar(100), Address4 nvarchar(100), City nvarchar(50), Province nvarchar(50),
  PostalCode nvarchar(10), Contact nvarchar(100), IncludeTaxFlag nvarchar(1), SettleTermCode nvarchar(10), Status nvarchar(1));
CREATE TABLE MST_Supplier (SupplierCode nvarchar(10) NOT NULL PRIMARY KEY, SupplierName nvarchar(100),
  Address1 nvarchar(100), Address2 nvarchar(100), Address3 nvarchar(100), Address4 nvarchar(100), City nvarchar(50), Province nvarchar(50),
  PostalCode nvarchar(10), Contact nvarchar(100), IncludeTaxFlag nvarchar(1), Status nvarchar(1));
CREATE TABLE MST_BankAccount (BankAcct nvarchar(20) NOT NULL PRIMARY KEY, BankName nvarchar(100), BankAddress nvarchar(200), Status nvarchar(1));
CREATE TABLE QC_Purchase_Return (PurchaseReturnNo nvarchar(20) NOT NULL PRIMARY KEY, SupplierCode nvarchar(10));
CREATE TABLE QC_Sales_Return (SalesReturnNo nvarchar(20) NOT NULL PRIMARY KEY, CustomerCode nvarchar(10));
CREATE TABLE ACT_Adjustment (AdjustmentNo nvarchar(20) NOT NULL PRIMARY KEY, AmountAdj numeric(18,2));
CREATE TABLE ACT_DNCN_Header (InvoiceNo nvarchar(10) NOT NULL PRIMARY KEY, PostPer nvarchar(6), FPNo nvarchar(30), InvoiceDate datetime,
  APARFLAG nvarchar(2), CustomerCode nvarchar(10), CustomerName nvarchar(100), SupplierrCode nvarchar(10), SupplierrName nvarchar(100),
  CustomerSection nvarchar(20), Address1 nvarchar(100), Address2 nvarchar(100), Address3 nvarchar(100), Address4 nvarchar(100),
  City nvarchar(50), Province nvarchar(50), PostalCode nvarchar(10), Contact nvarchar(100), INVDNCNFlag nvarchar(1),
  PurchaseReturnNo nvarchar(20), SalesReturnNo nvarchar(20), AdjustmentNo nvarchar(20), CurrencyCode nvarchar(3), DueDate datetime,
  BankAcct nvarchar(20), BankName nvarchar(100), BankAddress nvarchar(200), InvoiceAmount numeric(18,2), Discount numeric(18,2),
  VAT numeric(18,2), TotalAmount numeric(18,2), Status nvarchar(1), EntUserID nvarchar(20), EntTimestamp datetime,
  ModUserID nvarchar(20), ModTimestamp datetime, Timestamp rowversion);
CREATE TABLE ACT_DNCN_Detail (InvoiceNo nvarchar(10) NOT NULL, InvSeqNo int NOT NULL, InvDesc nvarchar(200), InvAmount numeric(18,2),
  Status nvarchar(1), NextProcess nvarchar(20), EntUserID nvarchar(20), EntTimestamp datetime, ModUserID nvarchar(20), ModTimestamp datetime,
  PRIMARY KEY (InvoiceNo, InvSeqNo));
