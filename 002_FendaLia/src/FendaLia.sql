-- Creates FendaLia's database: F_Connect's create button runs it with OSQL.exe -i FendaLia.sql.
CREATE DATABASE FendaLia
GO
USE FendaLia
GO
CREATE TABLE Contacts (ContactID int IDENTITY(1,1) PRIMARY KEY, ContactGUID nvarchar(50) NOT NULL, Pick bit NOT NULL DEFAULT 0,
 Title uniqueidentifier NULL, Surname nvarchar(100), FirstName nvarchar(100), Company nvarchar(100), DOB datetime,
 MaritalStatus uniqueidentifier, Language uniqueidentifier, IDNumber nvarchar(20), CellPhone nvarchar(30), Remarks nvarchar(max), eMail nvarchar(100),
 SAdr1 nvarchar(100), SAdr2 nvarchar(100), SAdr3 nvarchar(100), SAdr4 nvarchar(100), PAdr1 nvarchar(100), PAdr2 nvarchar(100), PAdr3 nvarchar(100), PAdr4 nvarchar(100),
 TelHome nvarchar(30), TelBus nvarchar(30), Fax nvarchar(30), PicturePath nvarchar(260), Document nvarchar(260),
 sendEMail bit DEFAULT 0, sendSMS bit DEFAULT 0, Gender bit, MBF uniqueidentifier,
 MBFNumber nvarchar(200), MBFDependantCode nvarchar(200), HouseDoctor nvarchar(200), ReferredBy nvarchar(200), ReferredReason nvarchar(200),
 MBFMainMemberSurname nvarchar(200), MBFMainMemberNames nvarchar(200), MBFMainMemberTel nvarchar(200), MBFMainMemberCell nvarchar(200),
 MBFMainMemberID nvarchar(200), MBFMainMemberEmployer nvarchar(200), MBFMainMemberEmployerTel nvarchar(200),
 User1 nvarchar(200), User2 nvarchar(200), User3 nvarchar(200), User4 nvarchar(200), User5 nvarchar(200), User6 nvarchar(200), User7 nvarchar(200), User8 nvarchar(200), User9 nvarchar(200), User10 nvarchar(200), User11 nvarchar(200), User12 nvarchar(200))
CREATE TABLE Codes (CodeGUID uniqueidentifier NOT NULL PRIMARY KEY, Category int NOT NULL, Description nvarchar(100))
CREATE TABLE Interactions (InteractionGUID nvarchar(50) NOT NULL PRIMARY KEY, ContactGUID nvarchar(50), InteractionDate datetime,
 AgentGUID uniqueidentifier, Type uniqueidentifier, Detail nvarchar(max), FollowUpGUID nvarchar(50))
CREATE TABLE Items (ItemGUID nvarchar(50) NOT NULL PRIMARY KEY, InteractionGUID nvarchar(50), InvoiceGUID nvarchar(50),
 ProductGUID nvarchar(50), UnitCost money, Units int, Billable bit NOT NULL DEFAULT 1)
CREATE TABLE Products (ProdGUID nvarchar(50) NOT NULL PRIMARY KEY, ProdCode nvarchar(20), Description nvarchar(200), UnitCost money, doq nvarchar(20))
CREATE TABLE Transactions (TransactionGUID nvarchar(50) NOT NULL PRIMARY KEY, ContactGUID nvarchar(50), [Date] datetime, DocNo nvarchar(30),
 Type nvarchar(20), Subtotal money, VAT money, Total money)
CREATE TABLE InvoiceNumbers (InvoiceNo int NOT NULL, ReceiptNo int NOT NULL)
CREATE TABLE Diary (DiaryGUID nvarchar(50) NOT NULL PRIMARY KEY, ContactGUID nvarchar(50), ApptDate datetime, ApptWith nvarchar(100),
 Subject nvarchar(100), Notes nvarchar(max), CellNumber nvarchar(30), ReminderDate datetime, Message nvarchar(160),
 Sent bit NOT NULL DEFAULT 0, Pick bit NOT NULL DEFAULT 0)
CREATE TABLE Documents (DocumentGUID nvarchar(50) NOT NULL PRIMARY KEY, ContactGUID nvarchar(50), InteractionGUID nvarchar(50),
 Description nvarchar(200), Path nvarchar(260))
CREATE TABLE ContactGroups (CGroupID int IDENTITY PRIMARY KEY, ContactGUID nvarchar(50), Description nvarchar(100))
CREATE TABLE Categories (CatID int IDENTITY PRIMARY KEY, Description nvarchar(100))
CREATE TABLE Groups (GroupID int IDENTITY PRIMARY KEY, CatID int, Description nvarchar(100))
CREATE TABLE SMSInbox (SMSID int IDENTITY PRIMARY KEY, Number nvarchar(30), Message nvarchar(1000), SMSDate datetime)
CREATE TABLE SentItems (ID int IDENTITY PRIMARY KEY, Recipient nvarchar(100), Address nvarchar(100), Message nvarchar(2000),
 SMSDate datetime, DeliverDate datetime, Type nvarchar(10))
CREATE TABLE Templates (TemplateID int IDENTITY PRIMARY KEY, Description nvarchar(100), Message nvarchar(1000))
CREATE TABLE MessageBankCategories (CategoryGUID uniqueidentifier NOT NULL PRIMARY KEY, CategoryName nvarchar(100))
CREATE TABLE MessageBank (MessageGUID uniqueidentifier NOT NULL PRIMARY KEY, CategoryGUID uniqueidentifier, SeqNo int, Message nvarchar(1000))
CREATE TABLE RepeatingMessages (MessageGUID uniqueidentifier NOT NULL DEFAULT NEWID() PRIMARY KEY, ContactGUID uniqueidentifier,
 Tag bit NOT NULL DEFAULT 0, Name nvarchar(100) DEFAULT '', Subject nvarchar(100) DEFAULT '', Period int DEFAULT 28,
 NextDate datetime, Message nvarchar(160) DEFAULT '', CellNo nvarchar(30) DEFAULT '')
CREATE TABLE Users (UserGUID uniqueidentifier NOT NULL PRIMARY KEY, LoginName nvarchar(50), Password nvarchar(255), Permissions nvarchar(255))
CREATE TABLE LOGS (LogID int IDENTITY PRIMARY KEY, EntryTime datetime, UserName nvarchar(50), Command nvarchar(max))
GO
-- 1 when the month and day of @DOB fall in [@From, @To], whatever the years; a range over New Year wraps.
CREATE FUNCTION dbo.Birthday (@DOB datetime, @From datetime, @To datetime) RETURNS bit AS
BEGIN
 IF @DOB IS NULL RETURN 0
 DECLARE @d int, @f int, @t int
 SET @d = MONTH(@DOB) * 100 + DAY(@DOB)
 SET @f = MONTH(@From) * 100 + DAY(@From)
 SET @t = MONTH(@To) * 100 + DAY(@To)
 IF @f <= @t RETURN CASE WHEN @d BETWEEN @f AND @t THEN 1 ELSE 0 END
 RETURN CASE WHEN @d >= @f OR @d <= @t THEN 1 ELSE 0 END
END
GO
-- Seed rows, only into empty tables. The user admin has the password "master" and every privilege;
-- Password and Permissions are C_Crypto.Encrypt output.
IF NOT EXISTS (SELECT * FROM InvoiceNumbers) INSERT INTO InvoiceNumbers (InvoiceNo, ReceiptNo) VALUES (0, 0)
IF NOT EXISTS (SELECT * FROM Users) INSERT INTO Users (UserGUID, LoginName, Password, Permissions) VALUES ('0752bfab-2cac-42c3-8f9c-9fedf136746a', 'admin',
 'HqEprJvyffmyVF7q3cwKqA==',
 'VtYXK+ElY0Tgtlf5N21xY+UD4/dwjIlxt8mb4UntGaKKe8iSPtP1OG32zz+Mjj/h7X5zUji9x1UzvZFPOMAhId0x0pusmVYG1Mqi2IYiDBOBZ68nK9PVfRVF/zDOcvPFydfsscqdECelRrRH4wcZpg==')
IF NOT EXISTS (SELECT * FROM Codes) INSERT INTO Codes (CodeGUID, Category, Description) VALUES
 ('2fab6dd1-00f0-4681-9896-ec2cf41a53d5', 0, 'English'), ('e3731db7-df52-426f-9a05-47c5a518589d', 0, 'Afrikaans'),
 ('bdb6853a-9902-4df9-8d34-acfec047b515', 1, 'Single'), ('ef873370-6d02-46d9-989c-60fd8e242599', 1, 'Married'),
 ('2a2523a3-844d-4fc6-b601-a617920d3143', 2, 'Mr'), ('8533815d-b04a-4413-b934-74feda7f00d7', 2, 'Mrs'), ('c88418d1-3c2f-4139-aae1-0422241a6e17', 2, 'Ms'),
 ('5678f46f-b5a4-4bdd-a7db-0ab79a82962f', 3, 'Consultation'), ('dd6645bd-7243-468d-8432-906e00ec378b', 3, 'Telephone call'),
 ('fad4ffe8-5ede-4b09-bc01-bbbf7f90e99d', 4, 'None')
GO
