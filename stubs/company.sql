-- The company database for the stand-in data connection (stubs/LogicADONET.vb): the schema of the
-- tables the program uses, then a small sample company. Keys are identities; text is compared
-- without regard to case, as the host's database server does.

CREATE TABLE Branch_Mst (
    Branch_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Branch_Name VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE Rpt_Cfg (
    Rpt_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Rpt_Name VARCHAR(100) COLLATE NOCASE,
    Rpt_Category VARCHAR(20) COLLATE NOCASE,
    Config_1 VARCHAR(255) COLLATE NOCASE,
    Config_2 VARCHAR(255) COLLATE NOCASE,
    General_1 VARCHAR(255) COLLATE NOCASE,
    General_2 VARCHAR(255) COLLATE NOCASE,
    Other_Info VARCHAR(255) COLLATE NOCASE,
    Number INT,
    Branch_Code INT,
    Parent_rpt_Code INT
);

CREATE TABLE bill_ser (
    Series_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Series VARCHAR(10) COLLATE NOCASE,
    Type VARCHAR(5) COLLATE NOCASE,
    Branch_Code INT,
    Visible BIT,
    Show_In_Chal_SR BIT NOT NULL DEFAULT 0,
    Stock_Trans BIT NOT NULL DEFAULT 0,
    Order_ INT,
    Number INT
);

CREATE TABLE bill_ser_fin_year (
    Series_Code INT,
    FinYear VARCHAR(10) COLLATE NOCASE,
    Number INT,
    PRIMARY KEY (Series_Code, FinYear)
);

CREATE TABLE CalculationConfig (
    Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Rpt_Code INT,
    Category_Name VARCHAR(50) COLLATE NOCASE,
    Calculation_Mode VARCHAR(50) COLLATE NOCASE,
    Default_Account INT NOT NULL DEFAULT 0
);

CREATE TABLE ser_defaults (
    Rpt_Code INT,
    Comp_Code VARCHAR(50) COLLATE NOCASE,
    Godown_Code VARCHAR(50) COLLATE NOCASE,
    Remarks_1 VARCHAR(100) COLLATE NOCASE,
    Remarks_2 VARCHAR(100) COLLATE NOCASE,
    Remarks_3 VARCHAR(100) COLLATE NOCASE,
    Default_Print_Type INT,
    Tax_Region_Code INT,
    Default_Price_List VARCHAR(50) COLLATE NOCASE,
    Cust_Codes_For_Cash_Cust VARCHAR(100) COLLATE NOCASE,
    Default_Printing_List VARCHAR(100) COLLATE NOCASE,
    Default_Account_Groups VARCHAR(100) COLLATE NOCASE,
    Profit_Settings VARCHAR(100) COLLATE NOCASE,
    Barcode_Qty_Seperator VARCHAR(5) COLLATE NOCASE,
    Default_Item_Groups VARCHAR(100) COLLATE NOCASE,
    Default_Lot_PreFix VARCHAR(20) COLLATE NOCASE,
    Default_Tax_Type_Codes VARCHAR(100) COLLATE NOCASE
);

CREATE TABLE Accounts (
    Act_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Act_Name VARCHAR(100) COLLATE NOCASE
);

CREATE TABLE Tax_Regions (
    Tax_Reg_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    Tax_Reg_Name VARCHAR(50) COLLATE NOCASE,
    GST_Type INT
);

CREATE TABLE RptColumns (
    Rpt_Columns_Code INTEGER PRIMARY KEY AUTOINCREMENT,
    RPT_CATEGORY VARCHAR(20) COLLATE NOCASE,
    DEFA_NAME VARCHAR(50) COLLATE NOCASE,
    DEFA_LEN INT,
    DEFA_DEC INT,
    Type VARCHAR(5) COLLATE NOCASE,
    Order_ INT,
    VariableColumn BIT,
    New_Order_ INT,
    Updation_Code INT,
    Alias_Defa_Name VARCHAR(50) COLLATE NOCASE,
    DE_Attributes VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE RptRequiredcolumns (
    COLUMN_CODE INTEGER PRIMARY KEY AUTOINCREMENT,
    RPT_CODE INT,
    DEFA_NAME VARCHAR(50) COLLATE NOCASE,
    DEFA_LEN INT,
    DEFA_DEC INT,
    YOUR_NAME VARCHAR(50) COLLATE NOCASE,
    YOUR_LEN INT,
    YOUR_DEC INT,
    USE_COLUMN BIT,
    ORDER_ INT,
    NEW_ORDER_ INT,
    Type VARCHAR(5) COLLATE NOCASE,
    Rpt_Columns_Code INT,
    Length_In_Grid INT,
    VariableColumn BIT,
    Ctrl_Brk_Col BIT,
    No_Of_Cols_Per_Page INT,
    Carry_Forward_Col BIT,
    Col_Print_Type INT,
    Alias_Defa_Name VARCHAR(50) COLLATE NOCASE,
    Other_Settings VARCHAR(100) COLLATE NOCASE,
    De_Attributes VARCHAR(50) COLLATE NOCASE,
    Fixed_Col BIT
);

-- The sample company. The login branch is 1, CITY BRANCH, in financial year 2026.
INSERT INTO Branch_Mst (Branch_Code, Branch_Name) VALUES (1, 'CITY BRANCH'), (2, 'TOWN BRANCH');

INSERT INTO Accounts (Act_Code, Act_Name) VALUES
    (1, 'CASH'), (2, 'SALES'), (3, 'ADD CESS CHARGE'), (4, 'EXCISE DUTY PAYABLE');

INSERT INTO Tax_Regions (Tax_Reg_Code, Tax_Reg_Name, GST_Type) VALUES
    (1, 'LOCAL GST', 1), (2, 'INTERSTATE GST', 2);

-- One source series of each kind in the login branch: sale, sale return, challan, challan return.
INSERT INTO bill_ser (Series_Code, Series, Type, Branch_Code, Visible, Show_In_Chal_SR, Order_, Number) VALUES
    (1, 'S1', 'SL', 1, 1, 0, 5, 0),
    (2, 'R1', 'SR', 1, 1, 0, 6, 0),
    (3, 'C1', 'CH', 1, 1, 0, 7, 0),
    (4, 'CR1', 'CH', 1, 1, 1, 1, 0);
INSERT INTO bill_ser_fin_year (Series_Code, FinYear, Number) VALUES
    (1, '2026', 1), (2, '2026', 1), (3, '2026', 1), (4, '2026', 1);

-- The template series whose GST calculation rows make the patch data; hidden, in the other branch.
INSERT INTO bill_ser (Series_Code, Series, Type, Branch_Code, Visible, Show_In_Chal_SR, Order_, Number) VALUES
    (5, 'LD', 'SL', 2, 0, 0, 0, 0),
    (6, 'SR', 'SR', 2, 0, 0, 0, 0),
    (7, 'SH', 'CH', 2, 0, 0, 0, 0),
    (8, 'CHR', 'CH', 2, 0, 1, 0, 0);
INSERT INTO CalculationConfig (Rpt_Code, Category_Name, Calculation_Mode, Default_Account) VALUES
    (5, 'CGST', 'SALE % ON TAXABLE', 0), (5, 'SGST', 'SALE % ON TAXABLE', 0),
    (5, 'IGST', 'SALE % ON TAXABLE', 0), (5, 'EXCISE/UNIT', 'SALE PER UNIT', 4),
    (6, 'CGST', 'RETURN % ON TAXABLE', 0), (6, 'SGST', 'RETURN % ON TAXABLE', 0),
    (6, 'IGST', 'RETURN % ON TAXABLE', 0), (6, 'EXCISE/UNIT', 'RETURN PER UNIT', 4),
    (7, 'CGST', 'CHALLAN % ON TAXABLE', 0), (7, 'SGST', 'CHALLAN % ON TAXABLE', 0),
    (7, 'IGST', 'CHALLAN % ON TAXABLE', 0), (7, 'EXCISE/UNIT', 'CHALLAN PER UNIT', 4),
    (8, 'CGST', 'CHALLAN RETURN % ON TAXABLE', 0), (8, 'SGST', 'CHALLAN RETURN % ON TAXABLE', 0),
    (8, 'IGST', 'CHALLAN RETURN % ON TAXABLE', 0), (8, 'EXCISE/UNIT', 'CHALLAN RETURN PER UNIT', 4);

-- Each source series' sale configuration (named like the series; Config_2 is 100 zeros), its
-- touch layout, the print format, and the purchase and purchase return configurations to copy
-- from (Config_1 is 200 characters with 1 or 0 at position 64).
INSERT INTO Rpt_Cfg (Rpt_Code, Rpt_Name, Rpt_Category, Config_1, Config_2, General_1, General_2, Other_Info, Number, Branch_Code, Parent_rpt_Code) VALUES
    (1, 'S1', 'SALE', 'SALE BILL', hex(zeroblob(50)), 'S1 GENERAL 1', 'S1 GENERAL 2', 'S1 OTHER', 0, 1, 0),
    (2, 'R1', 'SALE', 'SALE RETURN', hex(zeroblob(50)), 'R1 GENERAL 1', 'R1 GENERAL 2', 'R1 OTHER', 0, 1, 0),
    (3, 'C1', 'SALE', 'CHALLAN', hex(zeroblob(50)), 'C1 GENERAL 1', 'C1 GENERAL 2', 'C1 OTHER', 0, 1, 0),
    (4, 'CR1', 'SALE', 'CHALLAN RETURN', hex(zeroblob(50)), 'CR1 GENERAL 1', 'CR1 GENERAL 2', 'CR1 OTHER', 0, 1, 0),
    (5, 'S1', 'SALE-TOUCH', 'S1 TOUCH KEYS', 'S1 TOUCH LAYOUT', NULL, NULL, NULL, 0, 1, 1),
    (6, 'R1', 'SALE-TOUCH', 'R1 TOUCH KEYS', 'R1 TOUCH LAYOUT', NULL, NULL, NULL, 0, 1, 2),
    (7, 'C1', 'SALE-TOUCH', 'C1 TOUCH KEYS', 'C1 TOUCH LAYOUT', NULL, NULL, NULL, 0, 1, 3),
    (8, 'CR1', 'SALE-TOUCH', 'CR1 TOUCH KEYS', 'CR1 TOUCH LAYOUT', NULL, NULL, NULL, 0, 1, 4),
    (9, 'SALE INVOICE', 'SALE-PRIN', NULL, NULL, NULL, NULL, NULL, 0, 1, 0),
    (10, 'PURCHASE', 'PU', substr(hex(zeroblob(100)), 1, 63) || '1' || substr(hex(zeroblob(100)), 1, 136), 'PURCHASE CONFIG 2', 'PURCHASE GENERAL 1', 'PURCHASE GENERAL 2', 'PURCHASE OTHER', 0, 1, 0),
    (11, 'PURCHASE RETURN', 'PU', substr(hex(zeroblob(100)), 1, 200), 'RETURN CONFIG 2', 'RETURN GENERAL 1', 'RETURN GENERAL 2', 'RETURN OTHER', 0, 1, 0);

INSERT INTO ser_defaults (Rpt_Code, Comp_Code, Godown_Code, Remarks_1, Remarks_2, Remarks_3, Default_Print_Type, Tax_Region_Code, Default_Price_List, Cust_Codes_For_Cash_Cust, Default_Printing_List, Default_Account_Groups, Profit_Settings, Barcode_Qty_Seperator, Default_Item_Groups, Default_Lot_PreFix, Default_Tax_Type_Codes) VALUES
    (1, '1', 'MAIN', 'THANK YOU', '', '', 0, 1, 'RETAIL', '1', '', '', '', '*', '|0', 'S', ''),
    (2, '1', 'MAIN', 'RETURN', '', '', 0, 1, 'RETAIL', '1', '', '', '', '*', '|0', 'R', ''),
    (3, '1', 'MAIN', 'CHALLAN', '', '', 0, 1, 'RETAIL', '1', '', '', '', '*', '|0', 'C', ''),
    (4, '1', 'MAIN', 'CHALLAN RETURN', '', '', 0, 1, 'RETAIL', '1', '', '', '', '*', '|0', 'CR', ''),
    (10, '1', 'MAIN', 'PURCHASE', '', '', 0, 1, 'COST', '', '', '', '', '*', '|0', 'P', '');

INSERT INTO RptColumns (Rpt_Columns_Code, RPT_CATEGORY, DEFA_NAME, DEFA_LEN, DEFA_DEC, Type, Order_, VariableColumn, New_Order_, Updation_Code, Alias_Defa_Name, DE_Attributes) VALUES
    (1, 'SALE', 'ITEM', 40, 0, 'C', 1, 0, 1, 0, 'ITEM', ''),
    (2, 'SALE', 'QTY', 10, 3, 'N', 2, 0, 2, 0, 'QTY', ''),
    (3, 'PU', 'ITEM', 40, 0, 'C', 1, 0, 1, 0, 'ITEM', ''),
    (4, 'PU', 'QTY', 10, 3, 'N', 2, 0, 2, 0, 'QTY', ''),
    (5, 'PU', 'RATE', 12, 2, 'N', 3, 0, 3, 0, 'RATE', '');

INSERT INTO RptRequiredcolumns (RPT_CODE, DEFA_NAME, DEFA_LEN, DEFA_DEC, YOUR_NAME, YOUR_LEN, YOUR_DEC, USE_COLUMN, ORDER_, NEW_ORDER_, Type, Rpt_Columns_Code, Length_In_Grid, VariableColumn, Ctrl_Brk_Col, No_Of_Cols_Per_Page, Carry_Forward_Col, Col_Print_Type, Alias_Defa_Name, Other_Settings, De_Attributes, Fixed_Col) VALUES
    (1, 'ITEM', 40, 0, 'Product', 30, 0, 1, 1, 1, 'C', 1, 200, 0, 0, 1, 0, 0, 'ITEM', '', '', 1),
    (1, 'QTY', 10, 3, 'Quantity', 10, 2, 1, 2, 2, 'N', 2, 80, 0, 0, 1, 0, 0, 'QTY', '', '', 0),
    (2, 'ITEM', 40, 0, 'Product', 30, 0, 1, 1, 1, 'C', 1, 200, 0, 0, 1, 0, 0, 'ITEM', '', '', 1),
    (3, 'ITEM', 40, 0, 'Product', 30, 0, 1, 1, 1, 'C', 1, 200, 0, 0, 1, 0, 0, 'ITEM', '', '', 1),
    (4, 'ITEM', 40, 0, 'Product', 30, 0, 1, 1, 1, 'C', 1, 200, 0, 0, 1, 0, 0, 'ITEM', '', '', 1),
    (10, 'ITEM', 40, 0, 'Purchased Item', 30, 0, 1, 1, 1, 'C', 3, 200, 0, 0, 1, 0, 0, 'ITEM', '', '', 1),
    (10, 'QTY', 10, 3, 'Purchased Qty', 10, 2, 1, 2, 2, 'N', 4, 80, 0, 0, 1, 0, 0, 'QTY', '', '', 0);
