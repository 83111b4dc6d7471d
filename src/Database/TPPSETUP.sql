-- Setup database TPPSETUP: the companies (each kept in its own database named 'TPP' + CompanyCode),
-- the licence rows, and the schema build. CompanyID is the only identity column (frmEOY inserts a
-- company without it). Build 1 means the ClientID upgrade of frmMain's start is already done.
-- Seed rows: the DEMO company (database TPPDEMO) and tblVersion.
CREATE TABLE [tblCompany] (
  [CompanyID] int IDENTITY(1,1) PRIMARY KEY,
  [CompanyCode] varchar(20) NULL,
  [CompanyName] varchar(100) NULL,
  [Lock] bit NULL,
  [Active] bit NULL,
  [ClientID] varchar(20) NULL
)
GO
CREATE TABLE [tblRegister] (
  [AuthCode] varchar(100) NULL,
  [PID] varchar(100) NULL,
  [PCO] varchar(100) NULL,
  [SKey] varchar(100) NULL,
  [PKey] varchar(100) NULL,
  [AC] varchar(100) NULL,
  [SM] varchar(10) NULL,
  [RegDate] datetime NULL,
  [IsReg] bit NULL
)
GO
CREATE TABLE [tblVersion] (
  [Build] int NULL
)
GO
INSERT INTO [tblCompany] ([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES
('DEMO','DEMO COMPANY',0,1,'00000000000')
GO
INSERT INTO [tblVersion] ([Build]) VALUES
(1)
GO
