-- The database EHS_MAP as the program finds it before its first upgrade (Mdl_Setting_Update_Master):
-- the upgrade blocks add Setting, M_BGN, M_Ejare.Code_M_Noe, M_Ejare_D.Date_TJ, the user limits
-- and the foreign keys of M_Tablo and M_Ejare to the lookups. Run by the SQL Server stand-in's script mode.

-- Board types; BackColor is the marker colour as a signed ARGB int (Color.ToArgb).
CREATE TABLE M_Noe (
    Code_M_Noe smallint NOT NULL,
    Name_M_Noe nvarchar(100) NOT NULL,
    BackColor int NOT NULL,
    CONSTRAINT PK_M_Noe PRIMARY KEY (Code_M_Noe)
)
GO

-- Owners
CREATE TABLE M_Malek (
    Code_M_Malek smallint NOT NULL,
    Name_M_Malek nvarchar(100) NOT NULL,
    CONSTRAINT PK_M_Malek PRIMARY KEY (Code_M_Malek)
)
GO

-- Regions
CREATE TABLE M_Mantaghe (
    Code_M_Mantaghe smallint NOT NULL,
    Name_M_Mantaghe nvarchar(100) NOT NULL,
    CONSTRAINT PK_M_Mantaghe PRIMARY KEY (Code_M_Mantaghe)
)
GO

-- Streets
CREATE TABLE M_ADD (
    Code_M_ADD smallint NOT NULL,
    Name_M_ADD nvarchar(100) NOT NULL,
    CONSTRAINT PK_M_ADD PRIMARY KEY (Code_M_ADD)
)
GO

-- Users. Column order is the positional insert of frm_M_User (the upgrades add IS_M,
-- Code_M_Mantaghe, IS_Noe, Code_M_Noe after BGN). ID_S: the password under PasEncript,
-- compared by Mdl_UserCheck and read back as column 3. EN_H: ten permission digits (Noe_User_Level).
-- PLW: digits 8 and 9 are the edit and delete flags. EN_R: a copy of the digits, read by nobody.
CREATE TABLE User_Setting (
    Code_User int NOT NULL,
    Name_User nvarchar(100) NOT NULL,
    Pass varchar(200) NULL,
    ID_S varchar(200) NULL,
    EN_H varchar(50) NOT NULL,
    PLW varchar(50) NULL,
    EN_R varchar(50) NULL,
    BGN int NULL,
    CONSTRAINT PK_User_Setting PRIMARY KEY (Code_User)
)
GO

-- Boards. Column order is the positional insert of frm_M_Tablo and its reads by position.
-- BGN (1 active, 2 archived) and Code_User become NOT NULL in the 1389/11/01 and 1390/01/24 upgrades.
CREATE TABLE M_Tablo (
    Code_T int NOT NULL,
    Code_M_Noe smallint NOT NULL,
    Code_M_Malek smallint NOT NULL,
    Code_M_Mantaghe smallint NOT NULL,
    Code_M_ADD smallint NOT NULL,
    Matn nvarchar(500) NOT NULL,
    Tol int NOT NULL,
    Arz int NOT NULL,
    BGN smallint NULL,
    Code_User int NULL,
    CONSTRAINT PK_M_Tablo PRIMARY KEY (Code_T)
)
GO

-- Customers. Column order is the positional insert of frm_M_Moshtary.
CREATE TABLE M_Moshtary (
    Code_MS int NOT NULL,
    Name_MS nvarchar(100) NOT NULL,
    Fame_MS nvarchar(100) NULL,
    Tel_MS nvarchar(50) NULL,
    Mobile nvarchar(50) NULL,
    Matn nvarchar(500) NULL,
    BGN int NULL,
    CONSTRAINT PK_M_Moshtary PRIMARY KEY (Code_MS)
)
GO

-- Orders. Dates are Persian text yyyy/mm/dd. A customer with orders can't be deleted.
CREATE TABLE M_Ejare (
    Code_E int NOT NULL,
    Date_E varchar(10) NOT NULL,
    Serial nvarchar(50) NULL,
    Code_MS int NOT NULL,
    Date_Start varchar(10) NOT NULL,
    Date_End varchar(10) NOT NULL,
    NUM_E int NULL,
    Matn nvarchar(500) NULL,
    Code_User int NULL,
    BGN int NULL,
    PIC image NULL,
    CONSTRAINT PK_M_Ejare PRIMARY KEY (Code_E),
    CONSTRAINT FK_M_Ejare_M_Moshtary FOREIGN KEY (Code_MS) REFERENCES M_Moshtary (Code_MS)
)
GO

-- The boards of an order. A board in an order can't be deleted; the order's rows go before it.
CREATE TABLE M_Ejare_D (
    ID_FF int IDENTITY(1,1) NOT NULL,
    Code_E int NOT NULL,
    Code_T int NOT NULL,
    CONSTRAINT PK_M_Ejare_D PRIMARY KEY (ID_FF),
    CONSTRAINT FK_M_Ejare_D_M_Ejare FOREIGN KEY (Code_E) REFERENCES M_Ejare (Code_E),
    CONSTRAINT FK_M_Ejare_D_M_Tablo FOREIGN KEY (Code_T) REFERENCES M_Tablo (Code_T)
)
GO

-- Calendar occasions: Noe_STG 0 Persian, 1 Hijri; Date_STG mm/dd; Noe_Tatil 0 holiday, 1 occasion.
CREATE TABLE ST_Taghvim (
    ID_STG int IDENTITY(1,1) NOT NULL,
    Noe_STG int NOT NULL,
    Date_STG varchar(10) NOT NULL,
    Noe_Tatil int NOT NULL,
    Matn nvarchar(200) NOT NULL,
    Name_Noe_STG nvarchar(50) NULL,
    Name_Noe_Tatil nvarchar(50) NULL,
    CONSTRAINT PK_ST_Taghvim PRIMARY KEY (ID_STG)
)
GO

-- A user's shortcut buttons (MdlsShorcut); cColor is a Win32 colour.
CREATE TABLE User_ShortCut (
    Code_User int NOT NULL,
    USH_Name varchar(50) NOT NULL,
    cWidth int NULL,
    cHeight int NULL,
    cTop int NULL,
    cLeft int NULL,
    cColor int NULL,
    HotKey nvarchar(50) NULL,
    Caption nvarchar(100) NULL,
    Operation nvarchar(100) NULL,
    CONSTRAINT PK_User_ShortCut PRIMARY KEY (Code_User, USH_Name)
)
GO

-- Drops the view or table named @Name, also a #temp table of the calling connection
-- (the report views of frm_M_Report and frm_M_E_Report, the board list of frm_M_Ejare).
CREATE PROCEDURE Del_Filde @Name nvarchar(200) AS
IF EXISTS (SELECT * FROM dbo.sysobjects WHERE id = object_id(@Name) AND xtype = 'V') EXEC ('DROP VIEW ' + @Name)
IF EXISTS (SELECT * FROM dbo.sysobjects WHERE id = object_id(@Name) AND xtype = 'U') EXEC ('DROP TABLE ' + @Name)
IF object_id('tempdb..' + @Name) IS NOT NULL EXEC ('DROP TABLE ' + @Name)
GO

-- The first user: code 1, password 1234 (ID_S is its encryption under PasEncript), every permission.
INSERT INTO User_Setting (Code_User, Name_User, Pass, ID_S, EN_H, PLW, EN_R, BGN) VALUES (1, N'مدير', '', 'EEC434D78AF6DA91', '1111111111', '1111111111', '1111111111', 1)
GO
