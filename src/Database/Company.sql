-- Company database: the script that makes TPPDEMO and the template TPPTEMP
-- (run inside the named database). Tables and columns are those the program's SQL uses.
-- The columns that mdlMain.UpdateDB adds with ALTER TABLE ... ADD, and its table tblDoctor,
-- are left out: UpdateDB runs on every company database at login and appends them, so all
-- company databases end with the same column order (frmEOY copies with INSERT ... SELECT *).
-- tblVersion starts at Build 0 so that the first UpdateDB runs every step.
-- No identity columns: every id is inserted explicitly (GetMaxID = max + 1).
-- Seed rows: only what the code assumes exists (ledger ids of mdlMain's LI enum, account
-- groups, cost centre 1 MAIN, default salesman/agent/area/category/manufacturer, a counter,
-- the company profile, one voucher type per family routed by frmMain.MenuItem_Click, the
-- users admin/dealer/trader in group ADMIN).
-- Account groups carry a Nature (Assets, Liabilities, Income, Expenses) that sends their ledgers to
-- the balance sheet or to profit and loss; every seeded ledger has a group.
CREATE TABLE [tblVersion] (
  [Build] int NULL
)
GO
CREATE TABLE [tblCompanyMaster] (
  [CompanyCode] varchar(20) NULL,
  [CompanyName] varchar(100) NULL,
  [Address] varchar(250) NULL,
  [State] varchar(50) NULL,
  [GSTIN] varchar(50) NULL,
  [FyStartDate] datetime NULL,
  [FyEndDate] datetime NULL,
  [EOFCompany] bit NULL,
  [EOFCompanyCode] varchar(20) NULL
)
GO
CREATE TABLE [tblUserGroup] (
  [UserGroupId] int NULL,
  [UserGroup] varchar(50) NULL
)
GO
CREATE TABLE [tblUser] (
  [UserId] int NULL,
  [UserName] varchar(50) NULL,
  [Password] varchar(50) NULL,
  [DisplayName] varchar(100) NULL,
  [UserGroupId] int NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblUserPermissions] (
  [UserGroupId] int NULL,
  [Permission] varchar(50) NULL,
  [VIEW] bit NULL,
  [CREATE] bit NULL,
  [UPDATE] bit NULL,
  [DELETE] bit NULL,
  [CANCEL] bit NULL,
  [PRINT] bit NULL
)
GO
CREATE TABLE [tblSettings] (
  [ID] int NULL,
  [KeyName] varchar(100) NULL,
  [KeyValue] varchar(250) NULL,
  [SystemName] varchar(50) NULL
)
GO
CREATE TABLE [tblLog] (
  [LogDate] datetime NULL,
  [UserName] varchar(50) NULL,
  [Action] varchar(50) NULL,
  [Description] varchar(250) NULL,
  [SystemName] varchar(50) NULL
)
GO
CREATE TABLE [tblCostCenter] (
  [CostCenterId] int NULL,
  [CostCenter] varchar(50) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblVchType] (
  [VchTypeId] int NULL,
  [VchType] varchar(50) NULL,
  [VoucherName] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [Prefix] varchar(20) NULL,
  [VchOrder] int NULL,
  [ShortCut] varchar(10) NULL,
  [MOP] varchar(50) NULL,
  [MOPLock] bit NULL,
  [PriceList] varchar(50) NULL,
  [PLLock] bit NULL,
  [SalesMan] bit NULL,
  [SalesManIds] varchar(250) NULL,
  [CostCenterId] int NULL,
  [CostCenter] varchar(50) NULL,
  [AutoRoundoff] bit NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblAccountGroup] (
  [AccountGroupID] int NULL,
  [AccountGroup] varchar(50) NULL,
  [Nature] varchar(20) NULL
)
GO
CREATE TABLE [tblLedger] (
  [LedgerID] int NULL,
  [LedgerName] varchar(100) NULL,
  [AliasName] varchar(100) NULL,
  [AccountGroup] varchar(50) NULL,
  [Type] varchar(2) NULL,
  [OpBalance] float NULL,
  [Address] varchar(250) NULL,
  [Country] varchar(50) NULL,
  [State] varchar(50) NULL,
  [PhoneNo] varchar(50) NULL,
  [CreditLimit] float NULL DEFAULT 0,
  [CreditDays] int NULL DEFAULT 0,
  [DiscountPer] float NULL DEFAULT 0,
  [GSTIN] varchar(50) NULL,
  [AccountGroupID] int NULL,
  [AreaID] int NULL,
  [Area] varchar(50) NULL,
  [MobileNo] varchar(50) NULL,
  [EmailId] varchar(100) NULL,
  [PriceListID] int NULL,
  [PriceList] varchar(50) NULL,
  [CS] bit NULL,
  [RewardPoints] bit NULL,
  [Active] bit NULL,
  [CostCenterIds] varchar(250) NULL,
  [COP] bit NULL
)
GO
CREATE TABLE [tblLedgerDetails] (
  [LedgerID] int NULL,
  [SlNo] int NULL,
  [CostCenterID] int NULL,
  [Costcenter] varchar(50) NULL,
  [SalesManID] int NULL,
  [SalesMan] varchar(50) NULL,
  [VchDate] datetime NULL,
  [Debit] float NULL,
  [Credit] float NULL
)
GO
CREATE TABLE [tblAccounts] (
  [AccountID] int NULL,
  [VchId] int NULL,
  [VchNo] varchar(20) NULL,
  [VchTypeID] int NULL,
  [TrType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [TrDate] datetime NULL,
  [DrLID] int NULL,
  [DrCr] varchar(2) NULL,
  [CrLID] int NULL,
  [Particulars] varchar(250) NULL,
  [Particulars1] varchar(250) NULL,
  [AmountD] float NULL DEFAULT 0,
  [AmountC] float NULL DEFAULT 0,
  [SalesManID] int NULL,
  [Narration] varchar(250) NULL,
  [Set] int NULL,
  [CostCenterId] int NULL,
  [RefId] int NULL,
  [Particulars2] varchar(250) NULL
)
GO
CREATE TABLE [tblAccountsVoucher] (
  [VchId] int NULL,
  [VchNo] int NULL,
  [VchDate] datetime NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [LedgerID] int NULL,
  [Ledger] varchar(100) NULL,
  [Amount] float NULL,
  [Narration] varchar(250) NULL,
  [CostCenterId] int NULL,
  [UserId] int NULL
)
GO
CREATE TABLE [tblAccountsVoucherDetails] (
  [VchId] int NULL,
  [SlNo] int NULL,
  [LedgerID] int NULL,
  [Ledger] varchar(100) NULL,
  [Amount] float NULL
)
GO
CREATE TABLE [tblJournal] (
  [VchId] int NULL,
  [VchNo] int NULL,
  [VchDate] datetime NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [Debit] float NULL,
  [Credit] float NULL,
  [Narration] varchar(250) NULL,
  [CostCenterId] int NULL,
  [UserId] int NULL
)
GO
CREATE TABLE [tblJournalDetails] (
  [VchId] int NULL,
  [SlNo] int NULL,
  [LedgerID] int NULL,
  [Ledger] varchar(100) NULL,
  [Debit] float NULL,
  [Credit] float NULL
)
GO
CREATE TABLE [tblEmployeeMaster] (
  [EmpID] int NULL,
  [EmpCode] varchar(50) NULL,
  [Designation] varchar(50) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblAgent] (
  [AgentID] int NULL,
  [AgentCode] varchar(50) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblArea] (
  [AreaID] int NULL,
  [Area] varchar(50) NULL,
  [Description] varchar(250) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblCounter] (
  [CounterId] int NULL,
  [Counter] varchar(50) NULL,
  [Status] int NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblCategories] (
  [CategoryID] int NULL,
  [Category] varchar(50) NULL,
  [Description] varchar(250) NULL,
  [Active] bit NULL,
  [ParentID] int NULL,
  [Parent] varchar(50) NULL,
  [lvl] int NULL
)
GO
CREATE TABLE [tblMnf] (
  [MnfID] int NULL,
  [Mnf] varchar(50) NULL,
  [Description] varchar(250) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblMnfDiscount] (
  [MnfID] int NULL,
  [LID] int NULL,
  [DisPer] float NULL
)
GO
CREATE TABLE [tblUnit] (
  [UnitID] int NULL,
  [Unit] varchar(20) NULL
)
GO
CREATE TABLE [tblHSN] (
  [HSNId] int NULL,
  [HSNCode] varchar(20) NULL,
  [Description] varchar(250) NULL,
  [GSTPer] float NULL,
  [IGSTPer] float NULL,
  [SGSTPer] float NULL,
  [CGSTPer] float NULL,
  [CessPer] float NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblHSNDetails] (
  [HSNId] int NULL,
  [SlabId] int NULL,
  [From] float NULL,
  [To] float NULL,
  [IGST] float NULL,
  [CGST] float NULL,
  [SGST] float NULL
)
GO
CREATE TABLE [tblItemMaster] (
  [ItemID] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [CategoryID] int NULL,
  [Category] varchar(50) NULL,
  [Description] nvarchar(250) NULL,
  [Composition] nvarchar(50) NULL,
  [MRP] float NULL,
  [SRate] float NULL,
  [PRate] float NULL,
  [CRate] float NULL,
  [Rate] float NULL,
  [HSNId] int NULL,
  [HSNCode] varchar(20) NULL,
  [IGST] float NULL,
  [CGST] float NULL,
  [SGST] float NULL,
  [Cess] float NULL,
  [MnfID] int NULL,
  [Mnf] varchar(50) NULL,
  [ROL] float NULL,
  [SIncl] bit NULL,
  [PIncl] bit NULL,
  [ItemType] varchar(50) NULL,
  [Unit] varchar(20) NULL,
  [SaleUnit] varchar(20) NULL,
  [CRatio] float NULL,
  [Rack] varchar(50) NULL,
  [BatchCode] varchar(50) NULL,
  [RawMaterial] bit NULL,
  [Expiry] bit NULL,
  [PRS] bit NULL,
  [CommPer] float NULL,
  [MinRate] float NULL,
  [Cart] bit NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblBatch] (
  [BatchId] int NULL,
  [BatchType] varchar(50) NULL,
  [AN] int NULL,
  [BatchCode] varchar(50) NULL,
  [ItemID] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [PRate] float NULL,
  [CRate] float NULL,
  [SRate] float NULL,
  [Rate] float NULL,
  [MRP] float NULL,
  [ExpDate] datetime NULL,
  [Rack] varchar(50) NULL,
  [Active] bit NULL,
  [iActive] bit NULL
)
GO
CREATE TABLE [tblStockHistory] (
  [StockHisId] int NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [VchDate] datetime NULL,
  [RefId] int NULL,
  [ItemID] int NULL,
  [BatchId] int NULL,
  [BatchType] varchar(50) NULL,
  [BatchCode] varchar(50) NULL,
  [ExpDate] datetime NULL,
  [QtyIN] float NULL DEFAULT 0,
  [QtyOut] float NULL DEFAULT 0,
  [FreeQtyIN] float NULL DEFAULT 0,
  [FreeQtyOut] float NULL DEFAULT 0,
  [PRate] float NULL,
  [SRate] float NULL,
  [CRate] float NULL,
  [MRP] float NULL,
  [CostCenterId] int NULL,
  [PValue] float NULL,
  [deActMBR] bit NULL
)
GO
CREATE TABLE [tblPriceList] (
  [PriceListID] int NULL,
  [PriceList] varchar(50) NULL,
  [FixedRate] bit NULL,
  [RatePercent] bit NULL,
  [CategoryPer] bit NULL,
  [RatePer] float NULL,
  [Base] varchar(50) NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblPriceListDetail] (
  [PriceListID] int NULL,
  [ItemId] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [PRate] float NULL,
  [SRate] float NULL,
  [Rate] float NULL
)
GO
CREATE TABLE [tblScheme] (
  [VchId] int NULL,
  [VchNo] varchar(20) NULL,
  [Scheme] varchar(50) NULL,
  [FromDate] datetime NULL,
  [ToDate] datetime NULL,
  [SchemeType] varchar(50) NULL,
  [BillAmt] float NULL,
  [DiscountPer] float NULL,
  [Active] bit NULL,
  [UserId] int NULL,
  [Date] datetime NULL
)
GO
CREATE TABLE [tblSchemeItems] (
  [VchId] int NULL,
  [SlNo] int NULL,
  [ItemId] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [BatchCode] varchar(50) NULL,
  [DisPer] float NULL,
  [MaxQty] float NULL,
  [Rate] float NULL
)
GO
CREATE TABLE [tblItemOffer] (
  [VchId] int NULL,
  [OfferType] varchar(50) NULL,
  [AppItemID] int NULL,
  [AppItemCode] nvarchar(50) NULL,
  [AppItemName] nvarchar(100) NULL,
  [Qty] float NULL,
  [Free] float NULL,
  [OfferStartDate] datetime NULL,
  [OfferEndDate] datetime NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblItemOfferDetails] (
  [VchId] int NULL,
  [OfferItemId] int NULL,
  [OfferItemName] nvarchar(100) NULL,
  [BatchCode] varchar(50) NULL,
  [Free] float NULL
)
GO
CREATE TABLE [tblLoyaltyCard] (
  [CardID] int NULL,
  [CardScheme] varchar(50) NULL,
  [RewardType] varchar(50) NULL,
  [SalesValue] float NULL,
  [TargetPoint] int NULL,
  [Discount] float NULL,
  [StartDate] datetime NULL,
  [EndDate] datetime NULL,
  [Active] bit NULL
)
GO
CREATE TABLE [tblPoints] (
  [PointId] int NULL,
  [VchId] int NULL,
  [VchDate] datetime NULL,
  [VchNo] varchar(20) NULL,
  [VchType] varchar(50) NULL,
  [CustomerId] int NULL,
  [CustomerName] varchar(100) NULL,
  [Points] int NULL,
  [Credit] float NULL,
  [Debit] float NULL
)
GO
CREATE TABLE [tblPrintScheme] (
  [VchType] varchar(50) NULL,
  [Scheme] varchar(50) NULL,
  [Template] varbinary(max) NULL
)
GO
CREATE TABLE [tblSales] (
  [InvId] int NULL,
  [InvNo] varchar(20) NULL,
  [AN] int NULL,
  [InvDate] datetime NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [MOP] varchar(50) NULL,
  [TaxType] varchar(50) NULL,
  [TaxMode] varchar(50) NULL,
  [BillType] varchar(50) NULL,
  [State] varchar(50) NULL,
  [LedgerId] int NULL,
  [Party] varchar(100) NULL,
  [RefId] int NULL,
  [RefVch] varchar(50) NULL,
  [PriceListId] int NULL,
  [PriceList] varchar(50) NULL,
  [Qty] float NULL,
  [Free] float NULL,
  [DiscountPer] float NULL,
  [Discount] float NULL,
  [InvDiscount] float NULL,
  [InvDisPer] float NULL,
  [CGSTAmt] float NULL,
  [SGSTAmt] float NULL,
  [IGSTAmt] float NULL,
  [CessAmt] float NULL,
  [FloodCessAmt] float NULL,
  [TaxAmt] float NULL,
  [GrossAmt] float NULL,
  [iDiscount] float NULL,
  [NetAmt] float NULL,
  [BillAmt] float NULL,
  [RoundOff] float NULL,
  [Amount] float NULL,
  [Cancelled] bit NULL,
  [OtherExpense] float NULL,
  [SalesMan] varchar(50) NULL,
  [SalesManId] int NULL,
  [CostCenterId] int NULL,
  [CostCenter] varchar(50) NULL,
  [CounterId] int NULL,
  [Counter] varchar(50) NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [ReceiptId] int NULL,
  [ReceiptAmt] float NULL,
  [Narration] varchar(250) NULL,
  [Address] varchar(250) NULL,
  [MobileNo] varchar(50) NULL,
  [PartyGSTIN] varchar(50) NULL,
  [Supply] varchar(50) NULL,
  [Cash] float NULL,
  [CardAmount] float NULL,
  [Balance] float NULL,
  [CreditAmt] float NULL,
  [BankLedgerId] int NULL,
  [BankLedger] varchar(100) NULL,
  [UPIBankLedgerId] int NULL,
  [UPIBankLedger] varchar(100) NULL,
  [UPIAmount] float NULL,
  [PayMethod] varchar(50) NULL,
  [CardScheme] varchar(50) NULL,
  [DeliveryAddress] varchar(250) NULL,
  [PlaceOfSupply] varchar(50) NULL,
  [VehicleNo] varchar(50) NULL,
  [DeliveryDateTime] varchar(50) NULL,
  [TransportationMode] varchar(50) NULL,
  [PrevBalance] float NULL,
  [QuickReceipt] float NULL,
  [AgentID] int NULL,
  [Agent] varchar(50) NULL,
  [CommAmt] float NULL,
  [Profit] float NULL,
  [PartyDiscount] bit NULL,
  [PartyDisPer] float NULL,
  [FreightCharge] float NULL,
  [UserID] int NULL,
  [Date] datetime NULL,
  [Processed] bit NULL
)
GO
CREATE TABLE [tblSalesDetails] (
  [InvID] int NULL,
  [SlNo] int NULL,
  [BatchId] int NULL,
  [BatchType] varchar(50) NULL,
  [BatchCode] varchar(50) NULL,
  [ItemId] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [HSNCode] varchar(20) NULL,
  [Qty] float NULL,
  [Free] float NULL,
  [Rate] float NULL,
  [PRate] float NULL,
  [CRate] float NULL,
  [MRP] float NULL,
  [GrossAmt] float NULL,
  [iDiscountPer] float NULL,
  [iDiscount] float NULL,
  [ExpDate] datetime NULL,
  [CGSTPer] float NULL,
  [CGSTAmt] float NULL,
  [SGSTPer] float NULL,
  [SGSTAmt] float NULL,
  [IGSTPer] float NULL,
  [IGSTAmt] float NULL,
  [CessPer] float NULL,
  [CessAmt] float NULL,
  [CCessPer] float NULL,
  [CCessAmt] float NULL,
  [TaxPer] float NULL,
  [TaxAmt] float NULL,
  [NetAmt] float NULL,
  [Amount] float NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [blnTaxInc] bit NULL,
  [blnExp] bit NULL,
  [Unit] varchar(20) NULL,
  [CommPer] float NULL,
  [MinRate] float NULL,
  [ItemType] varchar(50) NULL,
  [SUnit] varchar(20) NULL,
  [CRatio] float NULL,
  [blnSU] bit NULL
)
GO
CREATE TABLE [tblPurchase] (
  [VchID] int NULL,
  [VchNo] varchar(20) NULL,
  [AN] int NULL,
  [RefNo] int NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [VchDate] datetime NULL,
  [StockDate] datetime NULL,
  [LedgerID] int NULL,
  [Party] varchar(100) NULL,
  [State] varchar(50) NULL,
  [BillType] varchar(50) NULL,
  [RefId] int NULL,
  [RefVch] varchar(50) NULL,
  [Qty] float NULL,
  [Free] float NULL,
  [GrossAmt] float NULL,
  [OtherExpense] float NULL,
  [Amount] float NULL,
  [MOP] varchar(50) NULL,
  [CGSTAmt] float NULL,
  [SGSTAmt] float NULL,
  [IGSTAmt] float NULL,
  [CessAmt] float NULL,
  [TaxAmt] float NULL,
  [TaxType] varchar(50) NULL,
  [TaxMode] varchar(50) NULL,
  [Narration] varchar(250) NULL,
  [Supply] varchar(50) NULL,
  [SalesManID] int NULL,
  [SalesMan] varchar(50) NULL,
  [CostCenterId] int NULL,
  [CostCenter] varchar(50) NULL,
  [DiscountPer] float NULL,
  [Discount] float NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [iDiscount] float NULL,
  [NetAmt] float NULL,
  [CustomsDuty] float NULL,
  [FreightCharge] float NULL,
  [RoundOff] float NULL,
  [InvDisPer] float NULL,
  [InvDiscount] float NULL,
  [BillAmt] float NULL,
  [PaymentId] int NULL,
  [PaymentAmt] float NULL,
  [Cancelled] bit NULL,
  [UserId] int NULL,
  [Date] datetime NULL,
  [Processed] bit NULL
)
GO
CREATE TABLE [tblPurchaseDetails] (
  [VchID] int NULL,
  [SlNo] int NULL,
  [ItemID] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [HSNCode] varchar(20) NULL,
  [BatchId] int NULL,
  [BatchType] varchar(50) NULL,
  [BatchCode] varchar(50) NULL,
  [Qty] float NULL,
  [Unit] varchar(20) NULL,
  [PRate] float NULL,
  [CRate] float NULL,
  [SRate] float NULL,
  [MRP] float NULL,
  [CGSTPer] float NULL,
  [CGSTAmt] float NULL,
  [SGSTPer] float NULL,
  [SGSTAmt] float NULL,
  [IGSTPer] float NULL,
  [IGSTAmt] float NULL,
  [CessPer] float NULL,
  [CessAmt] float NULL,
  [TaxPer] float NULL,
  [TaxAmt] float NULL,
  [Amount] float NULL,
  [Free] float NULL,
  [iDiscountPer] float NULL,
  [iDiscount] float NULL,
  [ExpDate] datetime NULL,
  [NetAmt] float NULL,
  [blnTaxIncl] bit NULL,
  [blnExp] bit NULL,
  [GrossAmt] float NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [ItemType] varchar(50) NULL
)
GO
CREATE TABLE [tblStockJournal] (
  [VchID] int NULL,
  [VchNo] varchar(20) NULL,
  [AN] int NULL,
  [VchTypeID] int NULL,
  [VchType] varchar(50) NULL,
  [ParentVoucher] varchar(50) NULL,
  [VchDate] datetime NULL,
  [StockDate] datetime NULL,
  [LedgerID] int NULL,
  [Party] varchar(100) NULL,
  [State] varchar(50) NULL,
  [BillType] varchar(50) NULL,
  [QtyIN] float NULL,
  [QtyOut] float NULL,
  [FreeIN] float NULL,
  [FreeOut] float NULL,
  [PriceListId] int NULL,
  [PriceList] varchar(50) NULL,
  [GrossAmt] float NULL,
  [OtherExpense] float NULL,
  [Amount] float NULL,
  [MOP] varchar(50) NULL,
  [CGSTAmt] float NULL,
  [SGSTAmt] float NULL,
  [IGSTAmt] float NULL,
  [CessAmt] float NULL,
  [TaxAmt] float NULL,
  [TaxType] varchar(50) NULL,
  [TaxMode] varchar(50) NULL,
  [Narration] varchar(250) NULL,
  [Supply] varchar(50) NULL,
  [SalesManID] int NULL,
  [SalesMan] varchar(50) NULL,
  [CostCenterId] int NULL,
  [CostCenter] varchar(50) NULL,
  [DiscountPer] float NULL,
  [Discount] float NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [iDiscount] float NULL,
  [NetAmt] float NULL,
  [RoundOff] float NULL,
  [InvDisPer] float NULL,
  [InvDiscount] float NULL,
  [BillAmt] float NULL,
  [Cancelled] bit NULL,
  [UserId] int NULL,
  [Date] datetime NULL,
  [Processed] bit NULL
)
GO
CREATE TABLE [tblStockJournalDetails] (
  [VchID] int NULL,
  [SlNo] int NULL,
  [BatchId] int NULL,
  [BatchType] varchar(50) NULL,
  [BatchCode] varchar(50) NULL,
  [ItemID] int NULL,
  [ItemCode] nvarchar(50) NULL,
  [ItemName] nvarchar(100) NULL,
  [HSNCode] varchar(20) NULL,
  [QtyIN] float NULL,
  [QtyOut] float NULL,
  [FreeIn] float NULL,
  [FreeOut] float NULL,
  [Unit] varchar(20) NULL,
  [PRate] float NULL,
  [CRate] float NULL,
  [SRate] float NULL,
  [MRP] float NULL,
  [CGSTPer] float NULL,
  [CGSTAmt] float NULL,
  [SGSTPer] float NULL,
  [SGSTAmt] float NULL,
  [IGSTPer] float NULL,
  [IGSTAmt] float NULL,
  [CessPer] float NULL,
  [CessAmt] float NULL,
  [TaxPer] float NULL,
  [TaxAmt] float NULL,
  [Amount] float NULL,
  [iDiscountPer] float NULL,
  [iDiscount] float NULL,
  [ExpDate] datetime NULL,
  [blnTaxIncl] bit NULL,
  [GrossAmt] float NULL,
  [Taxable] float NULL,
  [NonTaxable] float NULL,
  [NetAmt] float NULL,
  [PIncl] bit NULL,
  [SIncl] bit NULL,
  [blnExp] bit NULL,
  [ActQty] float NULL,
  [SOH] float NULL,
  [ItemType] varchar(50) NULL,
  [SUnit] varchar(20) NULL,
  [CRatio] float NULL
)
GO
INSERT INTO [tblVersion] ([Build]) VALUES
(0)
GO
INSERT INTO [tblUserGroup] ([UserGroupId],[UserGroup]) VALUES
(1,'ADMIN')
GO
INSERT INTO [tblUser] ([UserId],[UserName],[Password],[DisplayName],[UserGroupId],[Active]) VALUES
(1,'admin','admin','ADMIN',1,1),
(2,'dealer','dealer','DEALER',1,1),
(3,'trader','trader','TRADER',1,1)
GO
INSERT INTO [tblCostCenter] ([CostCenterId],[CostCenter],[Active]) VALUES
(1,'MAIN',1)
GO
INSERT INTO [tblEmployeeMaster] ([EmpID],[EmpCode],[Designation],[Active]) VALUES
(1,'<DEFAULT>','SALES MAN',1)
GO
INSERT INTO [tblAgent] ([AgentID],[AgentCode],[Active]) VALUES
(1,'<DEFAULT>',1)
GO
INSERT INTO [tblArea] ([AreaID],[Area],[Description],[Active]) VALUES
(1,'<NONE>','',1)
GO
INSERT INTO [tblCategories] ([CategoryID],[Category],[Description],[Active],[ParentID],[Parent],[lvl]) VALUES
(1,'<NONE>','',1,0,'<PARENT>',0)
GO
INSERT INTO [tblMnf] ([MnfID],[Mnf],[Description],[Active]) VALUES
(1,'<NONE>','',1)
GO
INSERT INTO [tblCounter] ([CounterId],[Counter],[Status],[Active]) VALUES
(1,'COUNTER 1',1,1)
GO
INSERT INTO [tblAccountGroup] ([AccountGroupID],[AccountGroup],[Nature]) VALUES
(1,'CAPITAL ACCOUNT','Liabilities'),
(2,'CASH IN HAND','Assets'),
(3,'DUTIES & TAXES','Liabilities'),
(4,'SALES ACCOUNTS','Income'),
(5,'PURCHASE ACCOUNTS','Expenses'),
(6,'INCOME','Income'),
(7,'EXPENSES','Expenses'),
(8,'CURRENT ASSETS','Assets'),
(9,'CURRENT LIABILITIES','Liabilities'),
(10,'CUSTOMER','Assets'),
(11,'SUPPLIER','Liabilities'),
(16,'BANK ACCOUNTS','Assets')
GO
INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[AccountGroupID],[Active]) VALUES
(1,'OPENING BALANCE','OPENING BALANCE','CAPITAL ACCOUNT',NULL,0,1,1),
(2,'CAPITAL','CAPITAL','CAPITAL ACCOUNT','Cr',0,1,1),
(3,'CASH','CASH','CASH IN HAND','Dr',0,2,1),
(4,'BANK','BANK','BANK ACCOUNTS','Dr',0,16,1),
(5,'SALES','SALES','SALES ACCOUNTS',NULL,0,4,1),
(6,'PURCHASE','PURCHASE','PURCHASE ACCOUNTS',NULL,0,5,1),
(7,'SALES RETURN','SALES RETURN','SALES ACCOUNTS',NULL,0,4,1),
(8,'PURCHASE RETURN','PURCHASE RETURN','PURCHASE ACCOUNTS',NULL,0,5,1),
(22,'GST COLLECTED','GST COLLECTED','DUTIES & TAXES','Cr',0,3,1),
(23,'GST PAID','GST PAID','DUTIES & TAXES','Dr',0,3,1),
(24,'OTHER INCOME','OTHER INCOME','INCOME',NULL,0,6,1),
(25,'OTHER EXPENSE','OTHER EXPENSE','EXPENSES',NULL,0,7,1),
(31,'FREIGHT CHARGES','FREIGHT CHARGES','EXPENSES',NULL,0,7,1),
(33,'CUSTOMS DUTY','CUSTOMS DUTY','EXPENSES',NULL,0,7,1),
(40,'SALES 28% IGST','SALES 28% IGST','DUTIES & TAXES','Cr',0,3,1),
(41,'SALES 18% IGST','SALES 18% IGST','DUTIES & TAXES','Cr',0,3,1),
(42,'SALES 12% IGST','SALES 12% IGST','DUTIES & TAXES','Cr',0,3,1),
(43,'SALES 5% IGST','SALES 5% IGST','DUTIES & TAXES','Cr',0,3,1),
(44,'SALES 14% CGST','SALES 14% CGST','DUTIES & TAXES','Cr',0,3,1),
(45,'SALES 9% CGST','SALES 9% CGST','DUTIES & TAXES','Cr',0,3,1),
(46,'SALES 6% CGST','SALES 6% CGST','DUTIES & TAXES','Cr',0,3,1),
(47,'SALES 2.5% CGST','SALES 2.5% CGST','DUTIES & TAXES','Cr',0,3,1),
(48,'SALES 14% SGST','SALES 14% SGST','DUTIES & TAXES','Cr',0,3,1),
(49,'SALES 9% SGST','SALES 9% SGST','DUTIES & TAXES','Cr',0,3,1),
(50,'SALES 6% SGST','SALES 6% SGST','DUTIES & TAXES','Cr',0,3,1),
(51,'SALES 2.5% SGST','SALES 2.5% SGST','DUTIES & TAXES','Cr',0,3,1),
(52,'PURCHASE 28% IGST','PURCHASE 28% IGST','DUTIES & TAXES','Dr',0,3,1),
(53,'PURCHASE 18% IGST','PURCHASE 18% IGST','DUTIES & TAXES','Dr',0,3,1),
(54,'PURCHASE 12% IGST','PURCHASE 12% IGST','DUTIES & TAXES','Dr',0,3,1),
(55,'PURCHASE 5% IGST','PURCHASE 5% IGST','DUTIES & TAXES','Dr',0,3,1),
(56,'PURCHASE 14% CGST','PURCHASE 14% CGST','DUTIES & TAXES','Dr',0,3,1),
(57,'PURCHASE 9% CGST','PURCHASE 9% CGST','DUTIES & TAXES','Dr',0,3,1),
(58,'PURCHASE 6% CGST','PURCHASE 6% CGST','DUTIES & TAXES','Dr',0,3,1),
(59,'PURCHASE 2.5% CGST','PURCHASE 2.5% CGST','DUTIES & TAXES','Dr',0,3,1),
(60,'PURCHASE 14% SGST','PURCHASE 14% SGST','DUTIES & TAXES','Dr',0,3,1),
(61,'PURCHASE 9% SGST','PURCHASE 9% SGST','DUTIES & TAXES','Dr',0,3,1),
(62,'PURCHASE 6% SGST','PURCHASE 6% SGST','DUTIES & TAXES','Dr',0,3,1),
(63,'PURCHASE 2.5% SGST','PURCHASE 2.5% SGST','DUTIES & TAXES','Dr',0,3,1),
(64,'SALES CESS','SALES CESS','DUTIES & TAXES','Cr',0,3,1),
(65,'PURCHASE CESS','PURCHASE CESS','DUTIES & TAXES','Dr',0,3,1),
(66,'SALES IGST','SALES IGST','DUTIES & TAXES','Cr',0,3,1),
(67,'SALES CGST','SALES CGST','DUTIES & TAXES','Cr',0,3,1),
(68,'SALES SGST','SALES SGST','DUTIES & TAXES','Cr',0,3,1),
(69,'PURCHASE IGST','PURCHASE IGST','DUTIES & TAXES','Dr',0,3,1),
(70,'PURCHASE CGST','PURCHASE CGST','DUTIES & TAXES','Dr',0,3,1),
(71,'PURCHASE SGST','PURCHASE SGST','DUTIES & TAXES','Dr',0,3,1),
(100,'<GENERAL CUSTOMER>','<GENERAL CUSTOMER>','CUSTOMER','Dr',0,10,1),
(101,'<GENERAL SUPPLIER>','<GENERAL SUPPLIER>','SUPPLIER','Cr',0,11,1)
GO
INSERT INTO [tblVchType] ([VchTypeId],[VchType],[VoucherName],[ParentVoucher],[Prefix],[VchOrder],[ShortCut],[MOP],[MOPLock],[PriceList],[PLLock],[SalesMan],[SalesManIds],[CostCenterId],[CostCenter],[AutoRoundoff],[Active]) VALUES
(1,'OpeningStock','Opening Stock','OpeningStock','',1,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(2,'Sales','Sales','Sales','',2,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(3,'SalesOrder','Sales Order','SalesOrder','',3,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(4,'Quotation','Quotation','Quotation','',4,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(5,'DeliveryNote','Delivery Note','DeliveryNote','',5,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(6,'Service','Service','Service','',6,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(7,'Purchase','Purchase','Purchase','',7,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(8,'PurchaseOrder','Purchase Order','PurchaseOrder','',8,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(9,'ReceiptNote','Receipt Note','ReceiptNote','',9,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(10,'SalesReturn','Sales Return','SalesReturn','',10,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(11,'PurchaseReturn','Purchase Return','PurchaseReturn','',11,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(12,'PhysicalStock','Physical Stock','PhysicalStock','',12,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(13,'StockTransfer','Stock Transfer','StockTransfer','',13,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(14,'Receipt','Receipt','Receipt','',14,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(15,'Payment','Payment','Payment','',15,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(16,'CreditNote','Credit Note','CreditNote','',16,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(17,'DebitNote','Debit Note','DebitNote','',17,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(18,'Journal','Journal','Journal','',18,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(19,'Contra','Contra','Contra','',19,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1),
(20,'AccountsTransfer','Accounts Transfer','AccountsTransfer','',20,'NONE','Cash',0,'<NONE>',0,0,'',1,'MAIN',0,1)
GO
