-- The demo company's row, written into TPPDEMO only (after Company.sql): the template TPPTEMP
-- holds no company row, a new company and a year end write their own.
INSERT INTO [tblCompanyMaster] ([CompanyCode],[CompanyName],[Address],[State],[GSTIN],[FyStartDate],[FyEndDate],[EOFCompany],[EOFCompanyCode]) VALUES
('DEMO','DEMO COMPANY','','Kerala - 32','','2026-04-01','2027-03-31',0,'')
GO
