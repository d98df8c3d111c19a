-- Schema of a new store database: the tables the program reads and writes but that its own
-- update routines (StartUp_Update, PrisaTroTrans.Startup_Update, M_Proc_Update_Database_001,
-- Update_Database, CommonUpdate_IXBEVO_AND_TMATSHOSP, Update_Menu_and_Location_Tables,
-- CreateIndex) do not create on SQL Server, with the columns the code uses, the one company
-- row a first start needs and the back-office masters' base rows. The update routines create every other table at the first start and
-- add their later columns with ALTER TABLE ADD, so those columns are left out here.
-- Batches are separated by GO lines.

-- ---------------------------------------------------------------------------------------------
-- Company. Update_Database copies COMPANY_MASTER into FI_Company_MASTER (SELECT * INTO), so this
-- table carries every column that is read from FI_Company_MASTER; the routines that add them to
-- FI_Company_MASTER may run before the copy exists. The row holds the defaults those routines
-- write where a value is null. 003 reads COMPANY_MASTER_LOCAL (its own layout) and
-- COMPANY_MASTER.Decimal_Point.
-- ---------------------------------------------------------------------------------------------
CREATE TABLE COMPANY_MASTER (
    LOC_CODE varchar(10) NOT NULL PRIMARY KEY,
    LOC_NAME varchar(50),
    COMP_NAME nvarchar(100),
    COMP_ADDL1 nvarchar(100),
    COMP_ADDL2 nvarchar(100),
    COMP_ADDL3 nvarchar(100),
    COMP_CITY nvarchar(50),
    COMP_STATE nvarchar(50),
    COMP_COUNTRY nvarchar(50),
    COMP_PHONE varchar(50),
    COMP_FAX varchar(50),
    COMP_EMAIL varchar(100),
    PO_BOX_NO varchar(50),
    Decimal_Point int,
    DateFormat varchar(30),
    Decimals int,
    Qty_Decimal int,
    Rate_Decimal int,
    comp_tag varchar(70),
    Code_Req_IN_Receipt varchar(3),
    Stock_Deduction_RealTime varchar(3),
    MCB varchar(6),
    RSDB_Type varchar(10),
    RMAccess_File varchar(100),
    RServer_Name varchar(50),
    RServer_PWD varchar(50),
    RServer_PWD_POLICY varchar(50),
    RSDB_Name varchar(50),
    RServer_SQL_USER varchar(50),
    Tax_Option_Required varchar(5),
    Item_Desc_Char_Length int,
    Item_Desc_Char_Length_KOT int,
    KOT_With_Code varchar(3),
    KOT_Combo_Name_Required varchar(3),
    Gmail_ID varchar(50),
    Fix_Discount_Per decimal(18,3),
    Sp_Bosnia_Printing varchar(5),
    Duplicate_Printing_Allow varchar(5),
    CashierName_In_ReceiptP varchar(5),
    CDSR varchar(1),
    Return_Remark_Y_N varchar(1),
    Corporate_Rate_To_Default_Rate varchar(3),
    Negative_Stock_Allowed varchar(3),
    POP_UP_Required_For_Min_Stk_Lev varchar(3),
    KOT_REQUIRED varchar(5),
    Deno_REQUIRED varchar(5),
    Bill_Receipt_Print_Style varchar(15),
    ZeroValueRequired varchar(5),
    Second_Language varchar(50),
    Type_Of_Business varchar(20),
    TAX_Country varchar(50),
    item_button_height int,
    item_button_width int,
    item_total_in_Frame int,
    item_per_row int,
    Group_Button_Height int,
    invoice_pre_fix varchar(10),
    Invoice_Sub_Fix varchar(10),
    invoice_length int,
    Credit_Card_Detail_Required varchar(5),
    Credit_Card_Approve_Code_Required varchar(5),
    KOT_Print_OnTheSpot varchar(3),
    TAX_Per decimal(18,3),
    Shop_Open_Time varchar(10),
    Shop_Close_Time varchar(10),
    Main_Button_Color_ARGB varchar(50),
    ExcelFile_Store_Required_AF_CashOut varchar(3),
    Void_Item_BF_Save_Required_In_Sale_Summary varchar(3),
    Cloud_Server_Name varchar(50),
    Cloud_DB_Name varchar(50),
    Cloud_DB_User_Name varchar(50),
    Cloud_DB_Pwd varchar(50),
    API_Ref_No varchar(50)
)
GO
INSERT INTO COMPANY_MASTER (LOC_CODE, LOC_NAME, COMP_NAME, COMP_ADDL1, COMP_ADDL2, COMP_ADDL3,
    COMP_CITY, COMP_STATE, COMP_COUNTRY, COMP_PHONE, COMP_FAX, COMP_EMAIL, PO_BOX_NO, Decimal_Point,
    DateFormat, Decimals, Qty_Decimal, Rate_Decimal, comp_tag, Code_Req_IN_Receipt,
    Stock_Deduction_RealTime, MCB, RSDB_Type, RMAccess_File, RServer_Name, RServer_PWD,
    RServer_PWD_POLICY, RSDB_Name, RServer_SQL_USER, Tax_Option_Required, Item_Desc_Char_Length,
    Item_Desc_Char_Length_KOT, KOT_With_Code, KOT_Combo_Name_Required, Gmail_ID,
    Sp_Bosnia_Printing, Duplicate_Printing_Allow, CashierName_In_ReceiptP, CDSR, Return_Remark_Y_N,
    Corporate_Rate_To_Default_Rate, Negative_Stock_Allowed, POP_UP_Required_For_Min_Stk_Lev,
    KOT_REQUIRED, Deno_REQUIRED, Bill_Receipt_Print_Style, ZeroValueRequired, Second_Language,
    Type_Of_Business, TAX_Country, item_button_height, item_button_width, item_total_in_Frame,
    item_per_row, Group_Button_Height, invoice_pre_fix, Invoice_Sub_Fix, invoice_length,
    Credit_Card_Detail_Required, Credit_Card_Approve_Code_Required, KOT_Print_OnTheSpot, TAX_Per,
    Shop_Open_Time, Shop_Close_Time, Main_Button_Color_ARGB, ExcelFile_Store_Required_AF_CashOut,
    Void_Item_BF_Save_Required_In_Sale_Summary)
VALUES ('00002', 'MAIN', N'Demo Restaurant', N'', N'', N'',
    N'', N'', N'', '', '', '', '', 2,
    'dd/MM/yyyy', 2, 0, 2, '', 'No',
    'No', 'LOCAL', 'SQL', '', '', '',
    '', '', 'sa', 'Yes', 20,
    20, 'No', 'No', '',
    'Yes', 'Yes', 'Yes', '0', '1',
    'Yes', 'Yes', 'No',
    'Yes', 'No', 'ItemSummary', 'No', 'Arabic',
    'Restaurant', 'NA', 0, 0, 0,
    0, 53, '', '', 0,
    'No', 'No', 'Yes', 0,
    '08:00', '23:00', '255,75,0,130', 'No',
    'Yes')
GO
CREATE TABLE COMPANY_MASTER_LOCAL (
    COMP_CODE varchar(10) NOT NULL PRIMARY KEY,
    Accounting_Yr varchar(10),
    comp_nAME nvarchar(100),
    COMP_ADD1 nvarchar(100),
    COMP_ADD2 nvarchar(100),
    COMP_ADD3 nvarchar(100),
    comp_country nvarchar(50),
    COMP_POBOX_NO varchar(50),
    COMP_PHONENO varchar(50),
    COMP_FAXNO varchar(50),
    comp_email varchar(100),
    Company_Tag varchar(70),
    Curr_Code varchar(10),
    Curr_Name varchar(50),
    From_Dt datetime,
    To_Dt datetime,
    HELP_FROM_DT datetime,
    HELP_TO_DT datetime
)
GO
INSERT INTO COMPANY_MASTER_LOCAL (COMP_CODE, Accounting_Yr, comp_nAME, COMP_ADD1, COMP_ADD2, COMP_ADD3,
    comp_country, COMP_POBOX_NO, COMP_PHONENO, COMP_FAXNO, comp_email, Company_Tag, Curr_Code,
    Curr_Name, From_Dt, To_Dt, HELP_FROM_DT, HELP_TO_DT)
VALUES ('0001', '2026', N'Demo Restaurant', N'', N'', N'',
    N'', '', '', '', '', '', '',
    '', '2026-01-01', '2030-12-31', '2026-01-01', '2030-12-31')
GO

-- ---------------------------------------------------------------------------------------------
-- Bills. FI_giishead_SETTLED and FI_GIISFTR_SETTLED are made from these (SELECT * INTO ... WHERE
-- 1 = -1) in Update_Payment_Module, before CommonUpdate_IXBEVO_AND_TMATSHOSP adds TRN and the
-- Rate_WOT / TAX1_RAmt / TAX2_RAmt / Rate_WTT columns, and no routine adds those, Cashier_ID or
-- Cashier_Name to the SETTLED copies; the settle inserts name them all, so they are here from
-- the start, as are the three totals StartUp_Update adds (the copy may be made before it runs).
-- The key on REF_NO is left to the program's routines (Update_Database, Create_Relation).
-- ---------------------------------------------------------------------------------------------
CREATE TABLE FI_giishead (
    REF_NO int NOT NULL,
    REF_DATE datetime,
    PARTY_CD varchar(40),
    Party_Detail_Party_cd varchar(40),
    Discount_Amount decimal(18,3),
    TOTAL_VALUE decimal(18,3),
    CLEARED_AMOUNT decimal(18,3),
    Type varchar(10),
    Sale_Person varchar(40),
    USER_NAME varchar(40),
    PAY_TYPE varchar(20),
    BuyerPo_Date datetime,
    Default_Entered_Date datetime,
    Item_Enter_Y_N varchar(10),
    Shift_no int,
    Ref_Time varchar(20),
    Ser_Tax_Per decimal(18,3),
    Ser_Tax_Amt decimal(18,3),
    BILL_PAD_NO varchar(40),
    Print_Invoice varchar(10),
    Print_Seq_No int,
    IXBEVO_REF_NO varchar(40),
    Cashier_ID int,
    Cashier_Name varchar(100),
    Gross_Amount float,
    Tax_Amount float,
    Net_Amount float,
    TRN varchar(15)
)
GO
CREATE TABLE FI_giisftr (
    REF_NO int NOT NULL,
    Record_No int NOT NULL,
    ITEM_CD varchar(30),
    ItemID int,
    item_desc nvarchar(100),
    FTR_REF_DATE datetime,
    FTR_REF_TIME varchar(20),
    QTY decimal(18,3),
    UNIT varchar(20),
    Rate decimal(18,3),
    LOCATION varchar(40),
    Type varchar(10),
    PARTY_CD varchar(40),
    Printed_Y_N varchar(10),
    Default_Entered_Date datetime,
    Shift_no int,
    Tax01_Per decimal(18,3),
    Tax02_Per decimal(18,3),
    Order_Priority int,
    Gender varchar(10),
    Chair int,
    ComboID int,
    Avg_Cost decimal(18,3),
    Rate_WOT decimal(18,3),
    TAX1_RAmt decimal(18,3),
    TAX2_RAmt decimal(18,3),
    Rate_WTT decimal(18,3),
    PRIMARY KEY (REF_NO, Record_No)
)
GO
CREATE TABLE FI_giisftr_RM_CONSUMPTION (
    POS_LOC_CODE varchar(40),
    POS_REF_NO int,
    POS_RECORD_NO int,
    POS_ITEM_CD varchar(30),
    POS_QTY decimal(18,3),
    ITEM_CD varchar(30),
    QTY decimal(18,3),
    IXBEVO_REF_NO varchar(40),
    Raw_Avg_Cost decimal(18,3)
)
GO
CREATE TABLE FI_PAY_REC_OTHERS (
    Record_ID int NOT NULL,
    Cashier_ID int,
    Record_ID_FI_Cashier_ID int,
    Cashier_Name varchar(100),
    Cashier_Process_date datetime,
    Server_DateTime datetime,
    Amount decimal(18,3),
    Pay_To nvarchar(100),
    Pay_Notes nvarchar(250),
    PaymentMode varchar(40)
)
GO
CREATE TABLE FI_Account_Transactions (
    Record_ID int NOT NULL PRIMARY KEY,
    loc_code varchar(40),
    Ref_Date datetime,
    ServerEntry_Date datetime,
    Ref_Time_Current varchar(20),
    Org_Doc_Ref_No int,
    Cashier_ID int,
    Customer_ID int,
    Record_ID_FI_Cashier_ID int,
    Cashier_Name varchar(100),
    Amount decimal(18,3),
    Debit_Credit varchar(10),
    Caller_Type int,
    Ttype_CD varchar(10),
    Type varchar(10),
    System_Remark nvarchar(250),
    User_Remark nvarchar(250)
)
GO

-- Tables whose CREATE in the update routines uses types SQL Server does not have (Long, memo,
-- AUTOINCREMENT), written here with the same columns in T-SQL types. FI_Payment and its counter
-- FI_PAYMENT_LAST_NO, made by Update_Database (Update_Payment_Module), are here as well because
-- 004's StartUp_Update adds Entry_Date to FI_Payment before Update_Database runs.
CREATE TABLE FI_Payment (
    LOC_CODE varchar(30) NOT NULL,
    Payment_ID int NOT NULL PRIMARY KEY,
    Payment_Date datetime,
    Cashier_log_ID int NOT NULL,
    Invoice_ID int NOT NULL,
    Payment_Code int NOT NULL,
    FC_Amount_Tendered float NOT NULL,
    Currency_Conversion float NOT NULL,
    BC_Amount_Tendered float NOT NULL,
    BC_AmountPaid float NOT NULL
)
GO
CREATE TABLE FI_PAYMENT_LAST_NO (
    LAST_NO int
)
GO
CREATE TABLE FI_Pend_Events (
    Event_ID float,
    Event_Subject varchar(100),
    Event_Detail text
)
GO
CREATE TABLE FI_GRP_MASTER (
    GRP_CD varchar(30) NOT NULL PRIMARY KEY,
    GRP_SNAME varchar(50) NOT NULL,
    GRP_NAME varchar(50) NOT NULL,
    GROUP_YN varchar(1),
    FOR_GRP_CD varchar(5),
    LEVEL_TEXT varchar(200),
    Customer_Profit_Percentage decimal(18,3),
    Auto_Number int IDENTITY(1,1),
    Auto_Date datetime
)
GO
CREATE TABLE FI_LOC_MASTER (
    LOC_CODE varchar(10) NOT NULL PRIMARY KEY,
    LOC_SNAME varchar(40) NOT NULL,
    LOC_NAME varchar(40) NOT NULL,
    GROUP_YN varchar(1) NOT NULL,
    FOR_GRP_CD varchar(10) NOT NULL,
    LEVEL_TEXT varchar(200) NOT NULL,
    ADDRESS1 varchar(40),
    ADDRESS2 varchar(40),
    PHONE_NO varchar(40),
    FAX_NO varchar(40),
    Auto_Date datetime
)
GO

-- Update_Database makes FI_Staff_Master as an empty copy of FI_Driver_Master before
-- CommonUpdate_IXBEVO_AND_TMATSHOSP adds Auth_Code to FI_Driver_Master, so the copy never gets the
-- Auth_Code column the staff master writes; written here with the copy's other columns.
CREATE TABLE FI_Staff_Master (
    Loc_code varchar(30) NOT NULL,
    Code int NOT NULL PRIMARY KEY,
    Staff_Name varchar(100) NOT NULL,
    Mobile_No varchar(20),
    Active_InActive varchar(8),
    Auth_Code varchar(20)
)
GO

-- ---------------------------------------------------------------------------------------------
-- Menu, offers and settings tables of the POS that no routine creates.
-- ---------------------------------------------------------------------------------------------
CREATE TABLE FI_ITMMAST_LINK_IXBEVO_ITMMAST (
    ITEM_CD varchar(35) NOT NULL,
    IXBEVO_ITEM_CD varchar(30) NOT NULL,
    CONVERSION_FACTOR decimal(18,5),
    Deduct_BOM_Y_N varchar(10),
    PRIMARY KEY (ITEM_CD, IXBEVO_ITEM_CD)
)
GO
CREATE TABLE FI_Combo_Items_Relation (
    ComboID int NOT NULL,
    ItemID int NOT NULL,
    Step_No int,
    Qty decimal(18,3),
    OrderBy int
)
GO
CREATE TABLE BuyGetScheme_Header (
    Loc_code varchar(40) NOT NULL,
    SchemeID int NOT NULL,
    SchemeName nvarchar(100),
    From_Dt datetime,
    To_Dt datetime,
    Status varchar(10),
    C_user_ID int,
    C_user_Name varchar(100),
    Buy_Qty decimal(18,3),
    Get_Qty decimal(18,3),
    Free_Rate_Method varchar(20),
    PRIMARY KEY (Loc_code, SchemeID)
)
GO
CREATE TABLE BuyGetScheme_Detail (
    Loc_code varchar(40) NOT NULL,
    SchemeID int NOT NULL,
    ItemID int NOT NULL
)
GO
CREATE TABLE FG_Report_Coumn_Not_Required (
    user_id int,
    report_name varchar(100),
    column_name varchar(100)
)
GO
CREATE TABLE tbl_Combo_Parameter (
    para_code varchar(10),
    para_name varchar(50)
)
GO
-- The location link: one row per POS location, the back-office codes its postings go to.
CREATE TABLE FI_POS_LOC_TO_IXBEVO_LOC_LINK (
    Pos_Loc_Code varchar(10) NOT NULL PRIMARY KEY,
    Ixbevo_Loc_Code varchar(10),
    Sale_Template_Code varchar(10),
    Sale_Return_Template_Code varchar(10),
    Receipt_Template_Code varchar(10),
    FI_Sale_Template_Code varchar(10),
    Party_Cd varchar(40),
    Credit_to varchar(40),
    Debit_to varchar(40),
    Deposite_Bank_code varchar(40),
    curr_code varchar(10),
    Conv_Fac decimal(18,5),
    COST_CODE varchar(10),
    Branch_code varchar(10),
    SalePer_Id int,
    Item_Cd varchar(40),
    PAY01 varchar(40),
    PAY02 varchar(40),
    PAY03 varchar(40),
    PAY04 varchar(40),
    PAY05 varchar(40),
    PAY06 varchar(40),
    PAY07 varchar(40),
    Item_Consumption varchar(10),
    Generate_Sale_Invoice varchar(10)
)
GO
CREATE TABLE POS_LOC_TO_IXBEVO_LOC_LINK (
    Pos_Loc_Code varchar(10) NOT NULL PRIMARY KEY,
    Branch_code varchar(10),
    COST_CODE varchar(10),
    Receipt_Template_Code varchar(10)
)
GO
CREATE TABLE FI_Payment_Method_Master_SERVER (
    Code int NOT NULL PRIMARY KEY,
    IXBEVO_PARTY_CD varchar(40)
)
GO

-- ---------------------------------------------------------------------------------------------
-- Back office (the accounts and stock the POS posts to, 003 Transactions): masters, documents,
-- stock and accounts. The document tables D_GIISHEAD / D_GIISFTR are copied into GIISHEAD /
-- GIISFTR by INSERT ... SELECT, so each pair has the same columns. The _HS history tables are
-- copies of their table with the HS_ columns Insert_InTo_History_Header / _Detail write, made the
-- way the update routines make FI_ITMMAST_HS.
-- ---------------------------------------------------------------------------------------------
CREATE TABLE usermast (
    user_name varchar(40) NOT NULL PRIMARY KEY,
    PASS_WORD varchar(40),
    user_desc nvarchar(100),
    Discount_PassWord_Required varchar(10),
    Sale_Price_Right varchar(10)
)
GO
CREATE TABLE tbl_pr_menu_User_Access (
    Menu_Name varchar(100) NOT NULL,
    User_Name varchar(40) NOT NULL,
    Rights_level varchar(20),
    C_User varchar(40),
    C_Date datetime,
    PRIMARY KEY (Menu_Name, User_Name)
)
GO
CREATE TABLE USER_TRANSACTION_LOCATION_REQUIRED (
    username varchar(40),
    LOC_SNAME_ST_FROM varchar(40),
    LOC_SNAME_ST_TO varchar(40)
)
GO
CREATE TABLE CompanyPara (
    Para_No int NOT NULL PRIMARY KEY,
    para_Desc nvarchar(150),
    PARA_SET varchar(50),
    Remark nvarchar(150)
)
GO
CREATE TABLE RefNoRecord (
    Type varchar(10) NOT NULL PRIMARY KEY,
    Document_Type varchar(50),
    Trancation_Type varchar(50),
    Number_Type varchar(10),
    Last_No varchar(40),
    Transfers varchar(10),
    Location_List varchar(200)
)
GO
CREATE TABLE loc_master (
    LOC_CODE varchar(10) NOT NULL PRIMARY KEY,
    LOC_SNAME varchar(40),
    LOC_NAME varchar(100),
    GROUP_YN varchar(10),
    FOR_GRP_CD varchar(10),
    LEVEL_TEXT varchar(200)
)
GO
CREATE TABLE COSTCENTER_MASTER (
    COST_CODE varchar(10) NOT NULL PRIMARY KEY,
    COST_SNAME varchar(40),
    COST_NAME varchar(100),
    GROUP_YN varchar(10)
)
GO
CREATE TABLE TBL_BRANCH_MASTER (
    BRANCH_CODE varchar(10) NOT NULL PRIMARY KEY,
    BRANCH_SNAME varchar(40),
    GROUP_YN varchar(10)
)
GO
CREATE TABLE CurrencyMast (
    Currency_Short_Name varchar(10) NOT NULL PRIMARY KEY,
    Conv_Factor decimal(18,5)
)
GO
CREATE TABLE UNIT_MASTER (
    UNIT_CODE varchar(20) NOT NULL PRIMARY KEY,
    UNIT_NAME varchar(50),
    C_USER varchar(40)
)
GO
CREATE TABLE Item_Unit_Conversion (
    Item_code varchar(30),
    Sub_Unit_Code varchar(20),
    Conversion decimal(18,5)
)
GO
CREATE TABLE COLLECTION_MASTER (
    Code varchar(10) NOT NULL PRIMARY KEY,
    Sname varchar(40)
)
GO
CREATE TABLE Cust_Grp_Mast (
    grp_cd varchar(10) NOT NULL PRIMARY KEY,
    grp_desc varchar(100)
)
GO
CREATE TABLE SalesExecutavieMast (
    SalePer_Id int NOT NULL PRIMARY KEY,
    SalePer_Name nvarchar(100)
)
GO
CREATE TABLE Ptmast_SalesExecutavieMast (
    SalePer_Id int
)
GO
CREATE TABLE grp_master (
    GRP_CD varchar(30) NOT NULL PRIMARY KEY,
    GRP_SNAME varchar(50),
    GRP_NAME varchar(50),
    GROUP_YN varchar(10),
    FOR_GRP_CD varchar(30),
    LEVEL_TEXT varchar(200),
    Customer_Profit_Percentage decimal(18,3),
    Delear_Profit_Percentage decimal(18,3),
    Export_To_Zen_Cart varchar(10),
    Notes nvarchar(250)
)
GO
CREATE TABLE itmmast (
    item_cd varchar(30) NOT NULL PRIMARY KEY,
    Bar_code varchar(50),
    item_desc nvarchar(100),
    Alias_01 nvarchar(100),
    Alias_02 nvarchar(100),
    Alias_03 nvarchar(100),
    Alias_04 nvarchar(100),
    Alias_05 nvarchar(100),
    Alias_06 nvarchar(100),
    Alias_07 nvarchar(100),
    Alias_08 nvarchar(100),
    Alias_09 nvarchar(100),
    Alias_10 nvarchar(100),
    grp_cd varchar(30),
    unit varchar(20),
    packing_qty decimal(18,3),
    Packing_Unit varchar(20),
    user_name varchar(40),
    Active_InActive varchar(10),
    Inv_NonInv varchar(10),
    Subtitution varchar(30),
    Model_No varchar(50),
    Super_session_to varchar(30),
    Brand_Name nvarchar(100),
    Made_in nvarchar(50),
    Vehical_Name nvarchar(100),
    Material nvarchar(100),
    type_of_Item varchar(20),
    rate decimal(18,3),
    sale_price decimal(18,3),
    sale_price2 decimal(18,3),
    sale_price3 decimal(18,3),
    [Size] varchar(50),
    Batch_Req_Y_N varchar(10),
    Collection_Code varchar(10),
    Remark_Memo_Itmmast nvarchar(500),
    Expiry_Days int,
    Rate_Change_Allow varchar(10),
    Trasnfer_To_POS_Location varchar(10),
    Restaurant_Stock_Calc_To_Item_Cd varchar(30),
    Restaurant_Item_Cd_Conv decimal(18,5),
    Restaurant_Change_Rate_Allowed varchar(10),
    Type_Of_Item_F_B_T_G varchar(10),
    Export_To_Zen_Cart varchar(10),
    TAX01 decimal(18,3),
    TAX02 decimal(18,3),
    DateModified datetime,
    AVG_COST decimal(18,3),
    SP_Inclusive_TAX varchar(10),
    Allow_Item_Name_Modification varchar(10),
    ABC varchar(10),
    XYZ varchar(10),
    MIN_STK_LEVEL decimal(18,3),
    MAX_STK_LEVEL decimal(18,3),
    cl_stk decimal(18,3),
    op_stk decimal(18,3),
    op_rate decimal(18,3),
    OP_VAL decimal(18,3),
    GI_QTY_MM decimal(18,3),
    GI_VAL_MM decimal(18,3),
    IS_QTY_MM decimal(18,3),
    IS_VAL_MM decimal(18,3),
    Item_id int,
    LOCATION varchar(40)
)
GO
CREATE TABLE TBL_STKITEMS (
    ITEM_CD varchar(30) NOT NULL,
    LOC_CODE varchar(10) NOT NULL,
    trasfer_item_to_loc_y_n varchar(10),
    OP_RATE decimal(18,3),
    OP_RATE_BACKUP decimal(18,3),
    OP_STOCK decimal(18,3),
    OP_STOCK_BACKUP decimal(18,3),
    OP_VALUE decimal(18,3),
    SELL_PR1 decimal(18,3),
    SELL_PR2 decimal(18,3),
    SELL_PR3 decimal(18,3),
    MIN_STK_LEV decimal(18,3),
    MAX_STK_LEV decimal(18,3),
    RE_ORDER_LEV decimal(18,3),
    RE_ORDER_QTY decimal(18,3),
    AVG_COST decimal(18,3),
    ABC varchar(10),
    XYZ varchar(10),
    C_USER varchar(40),
    CL_STK decimal(18,3),
    GI_QTY_MM decimal(18,3),
    GI_VAL_MM decimal(18,3),
    IS_QTY_MM decimal(18,3),
    IS_VAL_MM decimal(18,3),
    PRIMARY KEY (ITEM_CD, LOC_CODE)
)
GO
CREATE TABLE Bommast (
    for_item varchar(30),
    item_cd varchar(30),
    std_qty decimal(18,5)
)
GO
CREATE TABLE Stock_Adjustment (
    doc_no varchar(40),
    doc_date datetime,
    item_cd varchar(30),
    Loc_Code varchar(10),
    Phy_Avl_Qty decimal(18,3)
)
GO
CREATE TABLE Adjustment_Header (
    doc_no varchar(40),
    INV_REF_NO varchar(40)
)
GO
CREATE TABLE ptmast (
    party_cd varchar(40) NOT NULL PRIMARY KEY,
    party_nm nvarchar(100),
    Alias_Name nvarchar(100),
    po_box_no varchar(50),
    addl1 nvarchar(100),
    addl2 nvarchar(100),
    addl3 nvarchar(100),
    city nvarchar(50),
    state nvarchar(50),
    country nvarchar(50),
    contact_person nvarchar(100),
    Cust_Grp_Code varchar(10),
    res_phone varchar(50),
    off_phone varchar(50),
    fax_no varchar(50),
    email_no varchar(100),
    mobile_no varchar(50),
    acc_type varchar(10),
    Ref_Code_Given_By_Cust varchar(50),
    excise_no varchar(50),
    cst_no varchar(50),
    GST_NO varchar(50),
    payterm_cd int,
    CODE_GEN_BY varchar(10),
    op_val decimal(18,3),
    USER_NAME varchar(40),
    Due_Period_Days int,
    Credit_Limit decimal(18,3),
    Active_InActive varchar(10),
    common varchar(10),
    Branch_Code varchar(10),
    Sale_Executive_ID int,
    Credit_Days_Lock varchar(10),
    Hidden varchar(10),
    curr_code varchar(10),
    Supplier_Code_No varchar(50),
    Opening_Bal_Refresh varchar(10),
    PUR_SALE_TTYPE varchar(10),
    Remark nvarchar(250)
)
GO
CREATE TABLE acccodemast (
    acc_code varchar(40) NOT NULL PRIMARY KEY,
    acc_code_desc nvarchar(100),
    OP_BAL_VAL decimal(18,3),
    DEBIT_MM_VAL decimal(18,3) DEFAULT 0,
    CREDIT_MM_VAL decimal(18,3) DEFAULT 0,
    CL_BAL_VAL decimal(18,3) DEFAULT 0,
    type_group_vendor varchar(10),
    hidden varchar(10),
    ORIGINAL_SYSTEM_AC varchar(10)
)
GO
CREATE TABLE acccoderela (
    acc_code varchar(40) NOT NULL,
    for_acc_code varchar(40),
    level_text varchar(250)
)
GO
CREATE TABLE GIISOtherExpanse (
    ACC_CODE varchar(40)
)
GO
CREATE TABLE d_giishead (
    TTYPE_CD varchar(10) NOT NULL,
    REF_NO varchar(40) NOT NULL,
    REF_DATE datetime,
    Party_Ref_no varchar(50),
    Party_Ref_Date datetime,
    Due_Date datetime,
    PARTY_CD varchar(40),
    DEBIT_CREDIT_TO varchar(40),
    ISSUE_CD varchar(40),
    DEPT_Cd varchar(40),
    Currency_Short_Name varchar(10),
    Curr_Conv_Fac decimal(18,5),
    Discount decimal(18,3),
    Discount_Amount decimal(18,3),
    REMARK nvarchar(250),
    EXTR_RATE_MULTIPAL decimal(18,5),
    Due_Period_Days int,
    TOTAL_VALUE decimal(18,3),
    PAY_CASH_BANK_AMOUNT decimal(18,3),
    Total_Value_Basic_Currency decimal(18,3),
    OP_DATE datetime,
    CLEARED_AMOUNT decimal(18,3),
    RETURN_AMOUNT decimal(18,3),
    TYPE varchar(10),
    SalePer_Id int,
    TABLE_NO varchar(20),
    NOS_PERSON int,
    USER_NAME varchar(40),
    Exporter_Ref varchar(100),
    BuyerPo_And_Date varchar(100),
    Other_Ref varchar(100),
    Vessel_Fllight_No varchar(100),
    Port_Of_Loading varchar(100),
    Port_Of_Discharge varchar(100),
    Final_Destination varchar(100),
    Country_Origin_Goods varchar(100),
    Country_Final_Destination varchar(100),
    Other_Charge varchar(100),
    BILL_OF_LAD_NO varchar(100),
    TERMS_OF_PAYMENT varchar(100),
    PAY_TYPE varchar(20),
    cash_party_nm nvarchar(100),
    post varchar(10),
    Posted_Date datetime,
    Pay_Cash_Bank varchar(40),
    Marco varchar(40),
    Branch_code varchar(10),
    Billed_Ref_Ag_DO varchar(40),
    OPTICAL_REGULAR varchar(10),
    Cost_Center_Code varchar(10),
    Sale_Exe_Comm_Amt decimal(18,3),
    Sale_Exe_Comm_Per decimal(18,3),
    Sale_Exe_Debit_Cd varchar(40),
    Sale_Exe_Credit_Cd varchar(40),
    PRINT_DISCOUNT_Y_N varchar(10),
    BuyerPo_Date varchar(40),
    Courier_code varchar(40),
    Courier_Consignee_No varchar(50),
    GST_AMT decimal(18,3),
    GST_AMT_SETTLE decimal(18,3),
    VAT_OPTION varchar(20),
    W_R varchar(10),
    current_date_time datetime,
    ST_Status_Y_F_N varchar(10),
    PRIMARY KEY (TTYPE_CD, REF_NO)
)
GO
SELECT * INTO GIISHEAD FROM d_giishead WHERE 1 = -1
GO
CREATE TABLE D_GIISFTR (
    TTYPE_CD varchar(10) NOT NULL,
    REF_NO varchar(40) NOT NULL,
    Record_No int NOT NULL,
    ITEM_CD varchar(30),
    item_desc nvarchar(100),
    Loc_Code varchar(10),
    LOCATION varchar(40),
    PARTY_CD varchar(40),
    FTR_REF_DATE datetime,
    Branch_code varchar(10),
    TYPE varchar(10),
    ENTERED_QTY decimal(18,3),
    UNIT_CONV_FAC decimal(18,5),
    QTY decimal(18,3),
    UNIT varchar(20),
    CURRENCY_RATE decimal(18,5),
    ENTERED_RATE decimal(18,3),
    RATE decimal(18,3),
    AVG_COST decimal(18,3),
    LANDED_COST decimal(18,3),
    OVERHEAD_COST_FACTOR decimal(18,5),
    Packing_Qty decimal(18,3),
    RETURNED_QTY decimal(18,3),
    OP_DATE datetime,
    RET_REF_BILL_NO varchar(40),
    Ret_Record_No int,
    Ret_ttype_cd varchar(10),
    KOT_NO varchar(40),
    Remark_Memo_Giisftr nvarchar(500),
    QUOTATION_REF_NO varchar(40),
    Bar_code_no varchar(50),
    Bar_code_Sale_price decimal(18,3),
    Bar_code_Unit varchar(20),
    Bar_code_Unit_Factor decimal(18,5),
    Billed_Qty decimal(18,3),
    Billed_Ref_Ag_DO varchar(40),
    DO_ITEM_SRNO varchar(40),
    OPTICAL_REGULAR varchar(10),
    Total_Ctn_Qty decimal(18,3),
    Total_Loose_Qty decimal(18,3),
    Revd_Qty decimal(18,3),
    tr_qty decimal(18,3),
    Disc_Per decimal(18,3),
    Disc_Amt decimal(18,3),
    Profit_Margin_Per decimal(18,3),
    Batch_No varchar(50),
    Mfg_Date datetime,
    Exp_Date datetime,
    SALE_PRICE_WITHOUT_VAT decimal(18,3),
    VAT_PERCENTAGE decimal(18,3),
    VAT_RATE decimal(18,3),
    SP_INCLUSIVE_VAT varchar(10),
    Type_Of_Item varchar(20),
    TAX03_PER decimal(18,3),
    TAX03_AMT decimal(18,3),
    TAX04_PER decimal(18,3),
    TAX04_AMT decimal(18,3),
    TAX05_PER decimal(18,3),
    TAX05_AMT decimal(18,3),
    TAX06_PER decimal(18,3),
    TAX06_AMT decimal(18,3),
    TAX07_PER decimal(18,3),
    TAX07_AMT decimal(18,3),
    TAX08_PER decimal(18,3),
    TAX08_AMT decimal(18,3),
    debit_credit varchar(10),
    ST_I_O varchar(10),
    current_date_time datetime,
    PRIMARY KEY (TTYPE_CD, REF_NO, Record_No)
)
GO
SELECT * INTO GIISFTR FROM D_GIISFTR WHERE 1 = -1
GO
CREATE TABLE QtnDetail (
    REF_NO varchar(40),
    Record_No int,
    item_cd varchar(30),
    SENT_QTY decimal(18,3)
)
GO
CREATE TABLE Account_Transactions (
    TTYPE_CD varchar(10),
    ref_no varchar(40),
    ref_date datetime,
    Cheque_date datetime,
    Party_ref_No varchar(50),
    acc_code varchar(40),
    amount decimal(18,3),
    Remark nvarchar(250),
    Remark_02 nvarchar(250),
    debit_credit varchar(10),
    type varchar(10),
    Ref_Acc_Code varchar(40),
    Allocated_Amount decimal(18,3),
    Cost_Center_Code varchar(10),
    Branch_Code varchar(10),
    Serial_No int IDENTITY(1,1),
    Record_Serial_No int
)
GO
CREATE TABLE ReceiptAllocation (
    REF_NO varchar(40),
    BILL_REF_NO varchar(40),
    TTYPE_CD varchar(10),
    Bill_TTYPE_CD varchar(10),
    PARTY_CD varchar(40),
    AMOUNT decimal(18,3),
    Discount_Amt decimal(18,3),
    Debit_Credit varchar(10),
    Tty_Code varchar(10),
    Allocated_Date datetime,
    Serial_No int
)
GO
CREATE TABLE PAYMENTRECEIPTHEAD (
    TTY_CODE varchar(10) NOT NULL,
    REF_NO varchar(40) NOT NULL,
    REF_DATE datetime,
    PARTY_CD varchar(40),
    TOTAL_AMOUNT decimal(18,3),
    Remark nvarchar(250),
    USER_NAME varchar(40),
    DISCOUNT_AMT decimal(18,3),
    post varchar(10),
    Posted_Date datetime,
    Branch_Code varchar(10),
    PRIMARY KEY (TTY_CODE, REF_NO)
)
GO
CREATE TABLE PAYMENTRECEIPTFTR (
    TTY_CODE varchar(10),
    REF_NO varchar(40),
    Record_No int,
    MODE_OF_PAYMENT varchar(20),
    CHEQUE_NO varchar(50),
    CHEQUE_DATE datetime,
    PAYMENT_AMOUNT decimal(18,3),
    Remark nvarchar(250),
    CONCERN_BILL_NO varchar(40),
    PDC varchar(10),
    PDC_CLEAR varchar(10),
    Discount_Amt decimal(18,3),
    Debit_Credit varchar(10)
)
GO
CREATE TABLE POS_FI_Receipt_Advance (
    loc_code varchar(10),
    counter_no varchar(20),
    Doc_no varchar(40),
    Party_cd varchar(40),
    Total_Amount decimal(18,3),
    IXBEVO_RECEIPT_NO varchar(40)
)
GO
CREATE TABLE SmartReports (
    SendOrder int,
    ReportName varchar(100),
    EmailSubject nvarchar(250),
    SendTO varchar(250),
    Greeting nvarchar(250),
    ReportTitle nvarchar(250),
    CC varchar(250),
    BCC varchar(250),
    Action_Module varchar(100),
    Report_Format varchar(20),
    DB_TYPE varchar(20),
    DB_NAME_OR_PATH varchar(250),
    SERVER_NAME varchar(100),
    COMP_NAME nvarchar(100),
    COMP_DETAIL1 nvarchar(250),
    COMP_DETAIL2 nvarchar(250)
)
GO
CREATE TABLE SockRequestMaster (
    Request varchar(100)
)
GO
CREATE TABLE ThinkChatUsers (
    UserName varchar(40) NOT NULL PRIMARY KEY,
    StatusID int,
    Note nvarchar(250),
    Msg nvarchar(500),
    LastUpdated datetime,
    LastUser varchar(40),
    LastDevice varchar(100)
)
GO
CREATE TABLE ThinkChatRequests (
    [From] varchar(40),
    [To] varchar(40),
    PickedUp int DEFAULT 0,
    DatePicked datetime
)
GO
CREATE TABLE ThinkChatMessage (
    [ID] int IDENTITY(1,1) PRIMARY KEY,
    [From] varchar(40),
    [To] varchar(40),
    [Message] nvarchar(1000),
    ToStatusID varchar(10),
    SentOn datetime,
    FromDevice varchar(100)
)
GO

-- Base rows of the back-office masters, the ones the back office's own jobs read before a user
-- can add any: the owner as a back-office user (003 Check_User_Login: the owner's first name,
-- with the empty password the back office passes); store, cost centre and branch COMMON, currency
-- DHS, the numbering of the four documents the POS configuration offers, sale executive Default,
-- customer group COMMON and ledger group CREDITORS, under which the purchase screen creates its
-- suppliers; and the sale, purchase and purchase return accounts the POS configuration lists by
-- their level text (00030 sales, 00032 purchases). The codes are those the program uses:
-- the location link's defaults (CommonUpdate_IXBEVO_AND_TMATSHOSP), the supplier group of
-- FrmSupplierMast_BACKOFFICE, 003's sale and delivery templates. Balances start at 0.
-- The store stands under the root location 00001, the primary group 003's location master
-- (M_Proc_Transaction_LOC_MASTER) takes as the default parent, written as the root item group is
-- (its own parent, its code as its level text); the store's level text is written as the accounts' below.
INSERT INTO usermast (user_name, PASS_WORD) VALUES ('Administrator', '')
GO
INSERT INTO loc_master (loc_code, loc_sname, loc_name, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) VALUES ('00001', 'PRIMARY', 'PRIMARY', 'Y', '00001', '00001')
GO
INSERT INTO loc_master (loc_code, loc_sname, loc_name, GROUP_YN, FOR_GRP_CD, LEVEL_TEXT) VALUES ('00002', 'MAIN', 'MAIN STORE', 'N', '00001', '00001-00002')
GO
INSERT INTO COSTCENTER_MASTER (COST_CODE, COST_SNAME, COST_NAME, GROUP_YN) VALUES ('00002', 'MAIN', 'MAIN', 'N')
GO
INSERT INTO TBL_BRANCH_MASTER (BRANCH_CODE, BRANCH_SNAME, GROUP_YN) VALUES ('00002', 'COMMON', 'N')
GO
INSERT INTO CurrencyMast (Currency_Short_Name, Conv_Factor) VALUES ('DHS', 1)
GO
INSERT INTO RefNoRecord (Type, Document_Type, Trancation_Type, Number_Type, Last_No, Transfers) VALUES ('DO', 'Delivery Order', 'Delivery Order', 'Auto', 'DO000000', 'No')
GO
INSERT INTO RefNoRecord (Type, Document_Type, Trancation_Type, Number_Type, Last_No, Transfers) VALUES ('S', 'Sale', 'Sale', 'Auto', 'SI000000', 'No')
GO
INSERT INTO RefNoRecord (Type, Document_Type, Trancation_Type, Number_Type, Last_No, Transfers) VALUES ('P', 'Purchase', 'Purchase', 'Auto', 'PI000000', 'No')
GO
INSERT INTO RefNoRecord (Type, Document_Type, Trancation_Type, Number_Type, Last_No, Transfers) VALUES ('PR', 'Purchase Return', 'Purchase Return', 'Auto', 'PR000000', 'No')
GO
INSERT INTO SalesExecutavieMast (SalePer_Id, SalePer_Name) VALUES (1, 'Default')
GO
INSERT INTO Cust_Grp_Mast (grp_cd, grp_desc) VALUES ('1', 'COMMON')
GO
INSERT INTO acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, type_group_vendor) VALUES ('00023', 'CREDITORS', 0, 'G')
GO
INSERT INTO acccoderela (acc_code, level_text) VALUES ('00023', '00023')
GO
INSERT INTO acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, type_group_vendor) VALUES ('00043', 'Cash Sales', 0, 'V')
GO
INSERT INTO acccoderela (acc_code, for_acc_code, level_text) VALUES ('00043', '00030', '00030-00043')
GO
INSERT INTO ptmast (party_cd, party_nm, acc_type, Active_InActive) VALUES ('00043', 'Cash Sales', 'GENERAL', 'A')
GO
INSERT INTO acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, type_group_vendor) VALUES ('00041', 'PURCHASE', 0, 'V')
GO
INSERT INTO acccoderela (acc_code, for_acc_code, level_text) VALUES ('00041', '00032', '00032-00041')
GO
INSERT INTO ptmast (party_cd, party_nm, acc_type, Active_InActive) VALUES ('00041', 'PURCHASE', 'GENERAL', 'A')
GO
INSERT INTO acccodemast (acc_code, acc_code_desc, OP_BAL_VAL, type_group_vendor) VALUES ('00047', 'PURCHASE RETURN', 0, 'V')
GO
INSERT INTO acccoderela (acc_code, for_acc_code, level_text) VALUES ('00047', '00032', '00032-00047')
GO
INSERT INTO ptmast (party_cd, party_nm, acc_type, Active_InActive) VALUES ('00047', 'PURCHASE RETURN', 'GENERAL', 'A')
GO

-- Print designs. Update_Database creates FI_BILL_FORMAT_DESIGN (skipped, as here it exists) and
-- copies it to FI_RECEIPT_FORMAT_DESIGN and FI_KOT_FOMAT_DESIGN (SELECT * INTO), but no routine
-- adds the option columns that the design forms and the printing write and read, so the table
-- carries them from the start and the copies take them.
CREATE TABLE FI_BILL_FORMAT_DESIGN (
    F_NAME nvarchar(120) NOT NULL,
    F_TEXT nvarchar(512),
    F_LEFT float,
    F_TOP float,
    F_FONT_NAME nvarchar(60),
    F_FONT_SIZE float,
    F_FONT_ALIGN varchar(40),
    F_FONT_BOLD_Y_N varchar(10),
    F_FONT_COLOR varchar(50),
    F_REPORT_PART varchar(50),
    F_VISIBLE varchar(40),
    LTOL_TAX varchar(10),
    Line_Gap float,
    Amt_WO_TAX_For_In_Method varchar(10),
    TAX_BreakUp_Requred varchar(10),
    KOT_No_Required varchar(10),
    CONSTRAINT PK_FI_BILL_FORMAT_DESIGN_F_NAME PRIMARY KEY(F_NAME)
)
GO

-- History tables: a copy of each table the history inserts name, plus the HS_ columns.
SELECT * INTO GIISHEAD_HS FROM GIISHEAD WHERE 1 = -1
GO
SELECT * INTO GIISFTR_HS FROM GIISFTR WHERE 1 = -1
GO
SELECT * INTO acccodemast_HS FROM acccodemast WHERE 1 = -1
GO
SELECT * INTO ACCCODERELA_HS FROM acccoderela WHERE 1 = -1
GO
SELECT * INTO ptmast_HS FROM ptmast WHERE 1 = -1
GO
SELECT * INTO PAYMENTRECEIPTHEAD_HS FROM PAYMENTRECEIPTHEAD WHERE 1 = -1
GO
SELECT * INTO PAYMENTRECEIPTFTR_HS FROM PAYMENTRECEIPTFTR WHERE 1 = -1
GO
SELECT * INTO FI_ITMMAST_LINK_IXBEVO_ITMMAST_HS FROM FI_ITMMAST_LINK_IXBEVO_ITMMAST WHERE 1 = -1
GO
SELECT * INTO BuyGetScheme_Header_HS FROM BuyGetScheme_Header WHERE 1 = -1
GO
SELECT * INTO BuyGetScheme_Detail_HS FROM BuyGetScheme_Detail WHERE 1 = -1
GO
ALTER TABLE GIISHEAD_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE GIISFTR_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE acccodemast_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE ACCCODERELA_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE ptmast_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE PAYMENTRECEIPTHEAD_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE PAYMENTRECEIPTFTR_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE FI_ITMMAST_LINK_IXBEVO_ITMMAST_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE BuyGetScheme_Header_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
ALTER TABLE BuyGetScheme_Detail_HS ADD HS_Action_No float, HS_Action_Mode char(20), HS_Computer_Name char(40), HS_Computer_IP char(15), HS_Computer_MAC_ID char(25), HS_Window_User_Name char(40), HS_IXBEVO_User_Name char(40), HS_TRANS_CLIENTPC_DATE datetime, HS_TRANS_DEFAULT_DATE datetime
GO
