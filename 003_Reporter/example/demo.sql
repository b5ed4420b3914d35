-- Demonstration database for Reporter's example: codes kept as FendaLia keeps them, a few people and one rqry view.
CREATE DATABASE ReporterDemo
GO
USE ReporterDemo
GO
-- Category 0 languages, 2 titles, as in FendaLia.
CREATE TABLE Codes (CodeGUID uniqueidentifier NOT NULL PRIMARY KEY, Category int NOT NULL, Description nvarchar(100))
CREATE TABLE People (PersonID int IDENTITY(1,1) PRIMARY KEY, Surname nvarchar(100), FirstName nvarchar(100),
 Title uniqueidentifier, DOB datetime, Joined datetime, Balance money)
GO
CREATE VIEW rqryPeople AS
 SELECT p.Surname, p.FirstName, t.Description AS Title, p.DOB, p.Joined, p.Balance
 FROM People p LEFT OUTER JOIN Codes t ON t.CodeGUID = p.Title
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
INSERT INTO Codes (CodeGUID, Category, Description) VALUES
 ('2fab6dd1-00f0-4681-9896-ec2cf41a53d5', 0, 'English'), ('e3731db7-df52-426f-9a05-47c5a518589d', 0, 'Afrikaans'),
 ('2a2523a3-844d-4fc6-b601-a617920d3143', 2, 'Mr'), ('8533815d-b04a-4413-b934-74feda7f00d7', 2, 'Mrs'),
 ('c88418d1-3c2f-4139-aae1-0422241a6e17', 2, 'Ms'), ('6b1f6c1e-5d0e-4b8a-9f57-2f1d0c3e7a41', 2, 'Dr')
INSERT INTO People (Surname, FirstName, Title, DOB, Joined, Balance) VALUES
 ('O''Brien', 'Sean', '2a2523a3-844d-4fc6-b601-a617920d3143', '14 Mar 1981', '02 Jan 2020', 120.50),
 ('Botha', 'Anna', '8533815d-b04a-4413-b934-74feda7f00d7', '28 Feb 1975', '15 Jun 2018', -40),
 ('Naidoo', 'Priya', '6b1f6c1e-5d0e-4b8a-9f57-2f1d0c3e7a41', '03 Dec 1990', '01 Mar 2024', 0),
 ('Smith', 'John', '2a2523a3-844d-4fc6-b601-a617920d3143', '20 Mar 1962', '30 Sep 2015', 310),
 ('Dlamini', 'Thandi', 'c88418d1-3c2f-4139-aae1-0422241a6e17', NULL, '11 Nov 2022', 75.25)
GO
