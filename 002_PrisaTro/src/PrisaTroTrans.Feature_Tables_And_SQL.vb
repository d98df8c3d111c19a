' Schema maintenance routines that bring an OLE DB database, either SQL Server or Access, up to
' the table and column layout the rest of the class works with. Each routine builds DDL and DML
' text and hands it, one statement at a time, to ExecuteSQL, which opens a fresh connection from
' BuildSQLConnectionString for every call. Failures are caught into an error string that the
' routines read only once, after a query, so the scripts can be rerun: a CREATE or ALTER ... ADD
' that hits an existing object simply fails, and each added column is followed by an UPDATE that
' fills only its NULLs. Backend differences (NVARCHAR versus VARCHAR, AUTOINCREMENT versus
' IDENTITY, DATE versus DATETIME) are chosen from the M_MS_Access_Database and M_MS_Sql_Database
' flags, which must be set before any routine runs.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Newtonsoft.Json
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Adds the KOT display and acceptance switches to FI_StationMaster, creates FI_KOT_MONITOR_LOG
    ''' and then extends it step by step. The CREATE comes before the ALTERs, so a new database gets
    ''' the base table and then every later column, while an existing one skips the failed CREATE
    ''' and picks up only the columns it lacks.
    ''' </summary>
    Private Sub UPDATE_KOT_MONITOR_SYSTEM()
        Dim pSQL As String = ""
        Dim pError As String = ""
        ' The ALTER ... ADD has no DEFAULT, so the UPDATE after it sets 'No' only on rows that
        ' exist at that moment; rows inserted later without this column still hold NULL.
        pSQL = "alter table FI_StationMaster ADD KOT_DISPLAY_REQUIRED VARCHAR(3)"
        ExecuteSQL(pSQL, pError)
        pSQL = "UPDATE FI_StationMaster SET KOT_DISPLAY_REQUIRED='No' where KOT_DISPLAY_REQUIRED is null"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_StationMaster ADD KOT_DISPLAY_REQUIRED_AT VARCHAR(10)"
        ExecuteSQL(pSQL, pError)
        pSQL = "UPDATE FI_StationMaster SET KOT_DISPLAY_REQUIRED_AT='Primary' where KOT_DISPLAY_REQUIRED_AT is null"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_StationMaster ADD KOT_FOOD_ACCEPTANCE_REQUIRED VARCHAR(3)"
        ExecuteSQL(pSQL, pError)
        pSQL = "UPDATE FI_StationMaster SET KOT_FOOD_ACCEPTANCE_REQUIRED='No' where KOT_FOOD_ACCEPTANCE_REQUIRED is null"
        ExecuteSQL(pSQL, pError)
        pSQL = "create table FI_KOT_MONITOR_LOG ("
        pSQL += " Ref_No INT"
        pSQL += ",Display_Station_ID int "
        pSQL += ",Giisftr_Header_ID  int "
        pSQL += ",giisftr_detail_ID int"
        pSQL += ",ItemID int"
        pSQL += ",item_cd varchar(40)"
        pSQL += ",Qty decimal(18,4)"
        pSQL += ",item_desc varchar(200)"
        pSQL += ",kot_no int"
        pSQL += ",kot_datetime datetime"
        pSQL += ",kot_station_id int"
        pSQL += ",kot_station_name varchar(60)"
        pSQL += ",prepared_station_id int"
        pSQL += ",prepared_station_name varchar(60)"
        pSQL += ",prepared_datetime datetime"
        pSQL += ",prepared_status  int"
        pSQL += ",accepted_station_id int"
        pSQL += ",accepted_station_name varchar(60)"
        pSQL += ",accepted_user_id int"
        ' Column names such as acceptede_user_name and accpted_status are what the table really
        ' gets, so any query against it must use exactly this spelling.
        pSQL += ",acceptede_user_name varchar(60)"
        pSQL += ",accpted_status int"
        pSQL += ",accepted_datetime datetime"
        pSQL += ",CustomerID INT"
        pSQL += ",PARTY_NM VARCHAR(100)"
        pSQL += ",D_C_P_REF_NO VARCHAR(60)"
        pSQL += ",OrderType INT"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)
        ' Three columns are added in one ALTER, so if any one of them already exists the whole
        ' statement fails and none is added; the three backfills below then run against whatever
        ' columns exist.
        pSQL = "alter table FI_KOT_MONITOR_LOG add ComboID int,ComboName varchar(60),Giisftr_Record_No int "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_KOT_MONITOR_LOG set ComboID=0 where ComboID is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_KOT_MONITOR_LOG set ComboName=' ' where ComboName is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_KOT_MONITOR_LOG set Giisftr_Record_No=0 where Giisftr_Record_No is null "
        ExecuteSQL(pSQL, pError)
        ' Process_Status and Process_DateTime get no backfill, so existing log rows keep NULL in
        ' both.
        pSQL = "ALTER TABLE FI_KOT_MONITOR_LOG add Process_Status varchar(1),Process_DateTime datetime"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_ITMMAST ADD KOT_Display_At_Station_ID INT"
        ExecuteSQL(pSQL, pError)
        pSQL = "UPDATE FI_ITMMAST SET KOT_Display_At_Station_ID = 0 WHERE KOT_Display_At_Station_ID IS NULL"
        ExecuteSQL(pSQL, pError)
        ' Changing to nvarchar keeps the text and makes the column Unicode; rerunning it on a
        ' column that is already nvarchar(200) leaves it as it is.
        pSQL = "alter table FI_KOT_MONITOR_LOG alter column item_desc nvarchar(200) "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_KOT_MONITOR_LOG ADD  BAR_CODE_NON_BAR_CODE varchar(5) "
        ExecuteSQL(pSQL, pError)
        pSQL = "UPDATE FI_KOT_MONITOR_LOG SET BAR_CODE_NON_BAR_CODE='B' WHERE BAR_CODE_NON_BAR_CODE IS NULL "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_KOT_MONITOR_LOG alter column PARTY_NM nvarchar(100) "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_KOT_MONITOR_LOG alter column D_C_P_REF_NO nvarchar(60) "
        ExecuteSQL(pSQL, pError)
        ' Allow_KOT_Void_Time goes on the item master, not on the log table; existing items get 0.
        pSQL = "alter table fi_itmmast add Allow_KOT_Void_Time int"
        ExecuteSQL(pSQL, pError)
        pSQL = "update fi_itmmast set Allow_KOT_Void_Time =0 where Allow_KOT_Void_Time is null"
        ExecuteSQL(pSQL, pError)
    End Sub

    ''' <summary>
    ''' Creates the offer master and transaction tables, empty structural copies of the transaction
    ''' table for deleted and history rows, and extends FI_PAY_REC_OTHERS with reference, customer
    ''' and VAT columns.
    ''' </summary>
    Private Sub UPDATE_ISSUE_COUPON_SYSTEM()
        Dim pSQL As String = ""
        Dim pError As String = ""
        Dim dsTemp As New DataSet
        pSQL = "create table FI_MONTHLY_OFFER_MASTER ("
        pSQL += " Ref_No INT not null"
        pSQL += ",Loc_code varchar(40) not null"
        ' Access gets VARCHAR and SQL Server NVARCHAR for FOOD_NAME; the same switch is repeated
        ' for the transaction table so both tables store the name the same way.
        If M_MS_Access_Database = True Then
            pSQL += ",FOOD_NAME VARCHAR(60) "
        Else
            pSQL += ",FOOD_NAME NVARCHAR(60) "
        End If
        pSQL += ",Amount  decimal(18,3) "
        pSQL += ",Active_InActive  varchar(10)"
        pSQL += ",Constraint PKMONTHLY_OFFER_MASTER Primary key(ref_no,loc_code)"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)
        ' The unique index is on FOOD_NAME alone while the key is (ref_no, loc_code), so a food
        ' name can exist only once across all locations, and inserting the same name for a second
        ' location fails.
        pSQL = "create unique index IDX_FI_MONTHLY_OFFER_MASTER_FOOD_NAME ON FI_MONTHLY_OFFER_MASTER(FOOD_NAME)"
        ExecuteSQL(pSQL, pError)
        pSQL = "create table FI_MONTHLY_OFFER_TRANS ("
        pSQL += " RecordID INT not null"
        pSQL += ",Loc_code varchar(40) not null"
        pSQL += ",Food_Ref_No int"
        If M_MS_Access_Database = True Then
            pSQL += ",FOOD_NAME VARCHAR(60) "
        Else
            pSQL += ",FOOD_NAME NVARCHAR(60) "
        End If
        pSQL += ",Ref_Code varchar(15) not null"
        pSQL += ",CustomerID int"
        pSQL += ",From_Dt datetime "
        pSQL += ",To_Dt datetime"
        pSQL += ",Amount decimal(18,3) "
        pSQL += ",Constraint PK_FI_MONTHLY_OFFER_TRANS Primary key(RecordID,loc_code)"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Entry_Date datetime "
        ExecuteSQL(pSQL, pError)
        ' Entry_Date is backfilled from From_Dt, so an older row whose offer started on a given
        ' day reports that day as its entry date.
        pSQL = "update FI_MONTHLY_OFFER_TRANS set Entry_Date=From_Dt   where Entry_Date is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Deleted int "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_MONTHLY_OFFER_TRANS set Deleted=0  where Deleted is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Cashier_Process_ID int"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_MONTHLY_OFFER_TRANS set Cashier_Process_ID= 0   where Cashier_Process_ID is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_PAY_REC_OTHERS add Payment_Code int"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS set Payment_Code=1   where Payment_Code is null "
        ExecuteSQL(pSQL, pError)
        ' This branch tests M_MS_Sql_Database, not M_MS_Access_Database; whenever that flag is
        ' False, including when neither flag is set, Ref_Code is created as plain varchar.
        If M_MS_Sql_Database = True Then
            pSQL = "alter table FI_PAY_REC_OTHERS add Ref_Code nvarchar(100)"
        Else
            pSQL = "alter table FI_PAY_REC_OTHERS add Ref_Code varchar(100)"
        End If
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS set Ref_Code=' '   where Ref_Code is null "
        ExecuteSQL(pSQL, pError)

        ' On a table made by the CREATE above Ref_Code already exists and this ADD fails. On an
        ' older table it is added nullable, and the NOT NULL change that follows succeeds only if
        ' no row holds NULL there, since nothing fills it in between; the index is created either
        ' way.
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Ref_Code varchar(15)  "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS alter column Ref_Code varchar(15) not null"
        ExecuteSQL(pSQL, pError)
        pSQL = "create index IDX_FI_MONTHLY_OFFER_TRANS_Ref_Code ON FI_MONTHLY_OFFER_TRANS(Ref_Code)"
        ExecuteSQL(pSQL, pError)

        ' WHERE 1=-1 is never true, so SELECT INTO creates the table with the current columns and
        ' no rows, copying column definitions but not the primary key or indexes. Once the copy
        ' exists this statement fails on every later run, which is why each column added to the
        ' main table afterwards is also added to the _HS and _DELETED tables below.
        pSQL = "select * into FI_MONTHLY_OFFER_TRANS_DELETED from FI_MONTHLY_OFFER_TRANS WHERE 1=-1"
        ExecuteSQL(pSQL, pError)
        pSQL = "select * into FI_MONTHLY_OFFER_TRANS_HS from FI_MONTHLY_OFFER_TRANS WHERE 1=-1"
        ExecuteSQL(pSQL, pError)


        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Rec_Amount decimal(18,3)"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS add Remarks varchar(100)"
        ExecuteSQL(pSQL, pError)
        ' The column is first added as varchar(100) and then altered to nvarchar(250), so a new
        ' table and an older one both end up with the wider Unicode type; the same pair is applied
        ' to both copies.
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS alter column Remarks nvarchar(250)"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_HS add Rec_Amount decimal(18,3)"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_HS add Remarks varchar(100)"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_HS alter column Remarks nvarchar(250)"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_DELETED add Rec_Amount decimal(18,3)"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_DELETED add Remarks varchar(100)"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_DELETED alter column Remarks nvarchar(250)"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_PAY_REC_OTHERS add MONTHLY_OFFER_TRANS_Record_ID int"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_PAY_REC_OTHERS add CustomerID int"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS  set CustomerID = 0 where CustomerID is null"
        ExecuteSQL(pSQL, pError)

        pSQL = "update FI_PAY_REC_OTHERS set MONTHLY_OFFER_TRANS_Record_ID=0 where MONTHLY_OFFER_TRANS_Record_ID is null"
        ExecuteSQL(pSQL, pError)


        pSQL = "alter table  FI_MONTHLY_OFFER_TRANS add Bill_Amt_Without_Disc decimal(18,3) "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table  FI_MONTHLY_OFFER_TRANS add Disc_Amt decimal(18,3) "
        ExecuteSQL(pSQL, pError)

        ' Backfilling keeps Bill_Amt_Without_Disc minus Disc_Amt equal to Amount for older rows: a
        ' row with Amount 50.000 gets 50.000 without discount and a discount of 0. Only the main
        ' table is backfilled; the _HS and _DELETED columns added below stay NULL on their
        ' existing rows.
        pSQL = "update FI_MONTHLY_OFFER_TRANS set Bill_Amt_Without_Disc = Amount where Bill_Amt_Without_Disc is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_MONTHLY_OFFER_TRANS set Disc_Amt = 0 where Disc_Amt is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_HS add Bill_Amt_Without_Disc decimal(18,3) "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_HS add Disc_Amt decimal(18,3) "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_DELETED add Bill_Amt_Without_Disc decimal(18,3) "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_MONTHLY_OFFER_TRANS_DELETED add Disc_Amt decimal(18,3) "
        ExecuteSQL(pSQL, pError)

        ' Amount_WOVAT and VAT_Amount are float, unlike the decimal(18,3) amounts in the offer
        ' tables. The backfill treats every older payment as carrying no VAT: Amount 105 gives
        ' Amount_WOVAT 105 and VAT_Amount 0, so the two still sum to Amount.
        pSQL = "alter table FI_PAY_REC_OTHERS add Amount_WOVAT float"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_PAY_REC_OTHERS add VAT_Amount float"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS set VAT_Amount =0 where VAT_Amount is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS set Amount_WOVAT = Amount where Amount_WOVAT is null "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_PAY_REC_OTHERS add TRN VARCHAR(15)"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_PAY_REC_OTHERS set TRN ='' where TRN is null "
        ExecuteSQL(pSQL, pError)

    End Sub
    ''' <summary>
    ''' Seeds Curr_Deno_Mast with eleven values from 1000 down to 0.25, one insert per value.
    ''' Nothing here looks for rows already in the table, so each run sends all eleven inserts
    ''' whatever the table holds, and any failure is ignored as in the other routines.
    ''' </summary>
    Private Sub Curr_Deno_Mast_UAE()
        Dim pSQL As String = ""
        Dim pError As String = ""
        Dim dsTemp As New DataSet

        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(1000) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(500) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(200) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(100) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(50) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(20) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(10) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(5) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(1) "
        ExecuteSQL(pSQL, pError)
        ' The fractional values are numeric literals, so Curr_Notes needs a type that keeps
        ' decimals for 0.5 and 0.25 to be stored as written.
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(0.5) "
        ExecuteSQL(pSQL, pError)
        pSQL = "insert into Curr_Deno_Mast(Curr_Notes) values(0.25) "
        ExecuteSQL(pSQL, pError)
    End Sub
    ''' <summary>
    ''' Creates FI_App_Settings with every field as varchar(40) and adds shop open and close times
    ''' to FI_Company_MASTER.
    ''' </summary>
    Private Sub Update_Appointment_Schedule_Setting()
        Dim pSQL As String = ""
        Dim pError As String = ""
        Dim dsTemp As New DataSet

        pSQL = "create table FI_App_Settings ("
        pSQL += " StartTime varchar(40) "
        pSQL += ",EndTime varchar(40) "
        pSQL += ",Mature_Attend_Color varchar(40) "
        pSQL += ",Mature_UnAttend_Color varchar(40) "
        pSQL += ",UnMature_Color varchar(40) "
        pSQL += ")"
        ExecuteSQL(pSQL, pError)

        pSQL = "Alter table FI_Company_MASTER add Shop_Open_Time varchar(10),Shop_Close_Time varchar(10)"
        ExecuteSQL(pSQL, pError)

        ' Times are stored as 'HH:mm' text, so comparing them as strings works only with the
        ' zero-padded 24-hour form used here: '08:00' sorts before '23:00', but '8:00' would sort
        ' after it.
        pSQL = "update FI_Company_MASTER set Shop_Open_Time='08:00' where Shop_Open_Time is null"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Company_MASTER set Shop_Close_Time='23:00' where Shop_Close_Time is null"
        ExecuteSQL(pSQL, pError)


    End Sub
    ''' <summary>
    ''' Builds the group, location, item and item-location tables with their keys and links, seeds a
    ''' root group and one location, adds the price columns to both item tables, and rebuilds the
    ''' item history table from the current item layout when that table is empty.
    ''' </summary>
    Public Sub Update_Menu_and_Location_Tables()
        Dim pSQL As String = ""
        Dim pError As String = ""
        pSQL = "CREATE TABLE FI_GRP_MASTER("
        pSQL += " GRP_CD VARCHAR(30) NOT NULL"
        pSQL += ",GRP_SNAME VARCHAR(50) NOT NULL"
        pSQL += ",GRP_NAME	VARCHAR(50) NOT NULL"
        pSQL += ",GROUP_YN	VARCHAR(1)"
        pSQL += ",FOR_GRP_CD VARCHAR(5)"
        pSQL += ",LEVEL_TEXT VARCHAR(200)"
        ' Auto_Number is filled by the database, AUTOINCREMENT on Access and INT IDENTITY on SQL
        ' Server, which is why the seeding insert below leaves it out.
        If M_MS_Access_Database = True Then
            pSQL += ",Auto_Number AUTOINCREMENT"
        Else
            pSQL += ",Auto_Number INT IDENTITY"
        End If
        pSQL += ",Auto_Date datetime "
        pSQL += ")"
        ExecuteSQL(pSQL, pError)

        ' The key is added by a separate ALTER rather than inside the CREATE; on a rerun both the
        ' CREATE and this ALTER fail because the table and key already exist.
        pSQL = "alter table FI_GRP_MASTER add constraint PK_FI_GRP_MASTER_GRP_CODE primary key(GRP_CD)"
        ExecuteSQL(pSQL, pError)
        pSQL = "CREATE UNIQUE INDEX IDX_FI_GRP_MASTER_SNAME ON FI_GRP_MASTER(GRP_SNAME)"
        ExecuteSQL(pSQL, pError)
        pSQL = "CREATE UNIQUE INDEX IDX_FI_GRP_MASTER_NAME ON FI_GRP_MASTER(GRP_NAME)"
        ExecuteSQL(pSQL, pError)

        'Primary
        pSQL = "INSERT INTO FI_GRP_MASTER(GRP_CD,GRP_SNAME"
        pSQL += ",GRP_NAME,GROUP_YN,FOR_GRP_CD,LEVEL_TEXT"
        pSQL += ")"

        ' The root group is its own parent: FOR_GRP_CD and LEVEL_TEXT are both its own code
        ' '00001'. GRP_CD is the key, so this insert fails on every run after the first.
        pSQL += "VALUES('00001','PRIMARY'"
        pSQL += ",'PRIMARY','Y','00001'"
        pSQL += ",'00001')"
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_GRP_MASTER add Order_By int"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_GRP_MASTER set Order_By=99 where Order_By is null "
        ExecuteSQL(pSQL, pError)


        ' These item-master ALTERs run before FI_Itmmast is created further down, so they take
        ' effect only where the table already exists; the CREATE below does not include Order_By,
        ' BarCode, Single_Inventory_Item or item_cost.
        pSQL = "alter table FI_ITMMAST add Order_By int,BarCode varchar(25)"
        ExecuteSQL(pSQL, pError)
        pSQL = "update fi_itmmast set Order_By=999 where Order_By is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update fi_itmmast set BarCode='' where BarCode is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table fi_itmmast add Single_Inventory_Item varchar(5)"
        ExecuteSQL(pSQL, pError)
        pSQL = "update fi_itmmast set Single_Inventory_Item='No' where Single_Inventory_Item is null"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table fi_itmmast add item_cost float"
        ExecuteSQL(pSQL, pError)
        pSQL = "update fi_itmmast set item_cost=0 where item_cost is null"
        ExecuteSQL(pSQL, pError)

        pSQL = "CREATE TABLE FI_LOC_MASTER("
        pSQL += " LOC_CODE VARCHAR(10) NOT NULL"
        pSQL += ",LOC_SNAME VARCHAR(40) NOT NULL"
        pSQL += ",LOC_NAME VARCHAR(40) NOT NULL"
        pSQL += ",GROUP_YN VARCHAR(1) NOT NULL"
        pSQL += ",FOR_GRP_CD VARCHAR(10) NOT NULL"
        pSQL += ",LEVEL_TEXT VARCHAR(200) NOT NULL"
        pSQL += ",ADDRESS1 VARCHAR(40) "
        pSQL += ",ADDRESS2 VARCHAR(40) "
        pSQL += ",PHONE_NO VARCHAR(40) "
        pSQL += ",FAX_NO VARCHAR(40) "
        pSQL += ",Auto_Date datetime "
        If M_MS_Access_Database = True Then
            pSQL += ",[No] AUTOINCREMENT "
        Else
            pSQL += ",[No] INT IDENTITY "
        End If
        pSQL += ",Constraint PK_FI_LOC_MASTER Primary key(LOC_CODE)"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)

        pSQL = "CREATE UNIQUE INDEX INX_FI_LOC_MASTER_SNAME ON FI_LOC_MASTER(LOC_SNAME)"
        ExecuteSQL(pSQL, pError)
        pSQL = "CREATE UNIQUE INDEX INX_FI_LOC_MASTER_NAME ON FI_LOC_MASTER(LOC_NAME)"
        ExecuteSQL(pSQL, pError)

        'Item table
        pSQL = "create table FI_Itmmast ( "
        pSQL += " ITEM_CD VARCHAR(35) NOT NULL"
        pSQL += ",ITEM_DESC VARCHAR(100)"
        pSQL += ",UNIT VARCHAR(20)"
        pSQL += ",Rate FLOAT"
        pSQL += ",SALE_PRICE FLOAT"
        pSQL += ",USER_NAME VARCHAR(40)"
        pSQL += ",ACTIVE_INACTIVE CHAR(1)"
        pSQL += ",INV_NONINV CHAR(1)"
        pSQL += ",TYPE_OF_ITEM VARCHAR(30)"
        pSQL += ",fIX_DISCOUNT_PER FLOAT "
        pSQL += ",fIX_DISCOUNT_AMT FLOAT"
        pSQL += ",BAR_CODE_NON_BAR_CODE CHAR(1)"
        pSQL += ",ALLOW_CHANGE_RATE CHAR(1)"
        pSQL += ",KITCHEN_NO float"
        pSQL += ",GRP_CD CHAR(50)"
        pSQL += ",VAT_PERCENTAGE FLOAT"
        pSQL += ",SER_PERCENTAGE FLOAT"
        pSQL += ",SER_APPLICABLE VARCHAR(10)"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_Itmmast add constraint PK_FI_Itmmast_ITEM_CD primary key(ITEM_CD)"
        ExecuteSQL(pSQL, pError)

        'ITEM LOCATION
        pSQL = "create table FI_Itmmast_location ( "
        pSQL += " ITEM_CD VARCHAR(35) NOT NULL"
        pSQL += ",LOC_CODE CHAR(15) NOT NULL"
        pSQL += ",SALE_PRICE FLOAT"
        pSQL += ",ACTIVE_INACTIVE CHAR(1)"
        pSQL += ",Kitchen_No FLOAT"
        pSQL += ")"
        ExecuteSQL(pSQL, pError)
        pSQL = "alter table FI_Itmmast_location add constraint PK_FI_Itmmast_location_ITEM_CD_LOC_CODE primary key(ITEM_CD,LOC_CODE)"
        ExecuteSQL(pSQL, pError)
        ' A REFERENCES clause with no column list points at the referenced table's primary key, so
        ' these foreign keys need the keys on FI_ITMMAST and FI_LOC_MASTER to exist first, which
        ' the order above provides.
        pSQL = "Alter table FI_Itmmast_location ADD Constraint FK_FI_ITMMAST_LOCATION_ITEM_CD FOREIGN KEY(ITEM_CD) REFERENCES FI_ITMMAST"
        ExecuteSQL(pSQL, pError)
        pSQL = "Alter table FI_Itmmast_location ADD Constraint FK_FI_ITMMAST_LOCATION_LOC_CODE FOREIGN KEY(LOC_CODE) REFERENCES FI_LOC_MASTER"
        ExecuteSQL(pSQL, pError)
        pSQL = "Alter table FI_Itmmast ADD Constraint FK_FI_ITMMAST_GRP_CODE FOREIGN KEY(GRP_CD) REFERENCES FI_GRP_MASTER"
        ExecuteSQL(pSQL, pError)

        pSQL = "INSERT INTO FI_LOC_MASTER(LOC_CODE,LOC_SNAME"
        pSQL += ",LOC_NAME,GROUP_YN,FOR_GRP_CD"
        pSQL += ",LEVEL_TEXT,ADDRESS1,ADDRESS2) "
        ' LEVEL_TEXT '0000200001' is the location's own code '00002' followed by its FOR_GRP_CD
        ' '00001'. LOC_CODE is the key, so later runs fail on this insert and leave the row
        ' unchanged.
        pSQL += " VALUES('00002','RAFFA','RAFFA'"
        pSQL += ",'N','00001','0000200001','','')"
        ExecuteSQL(pSQL, pError)

        ' Each price is added twice, once on the item master and once per item and location, and
        ' both are zeroed where NULL; keep the pairs together when another price column is added.
        pSQL = "alter table FI_ITMMAST ADD Dine_IN_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Dine_IN_Price=0 where Dine_IN_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Dine_IN_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Dine_IN_Price=0 where Dine_IN_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_ITMMAST ADD Counter_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Counter_Price=0 where Counter_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Counter_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Counter_Price=0 where Counter_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_ITMMAST ADD Delivery_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Delivery_Price=0 where Delivery_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Delivery_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Delivery_Price=0 where Delivery_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_ITMMAST ADD Corporate_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Corporate_Price=0 where Corporate_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Corporate_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Corporate_Price=0 where Corporate_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_ITMMAST ADD Drive_Through_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Drive_Through_Price=0 where Drive_Through_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Drive_Through_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Drive_Through_Price=0 where Drive_Through_Price is null  "
        ExecuteSQL(pSQL, pError)


        pSQL = "alter table FI_ITMMAST ADD Staff_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Staff_Price=0 where Staff_Price is null  "
        ExecuteSQL(pSQL, pError)

        pSQL = "alter table FI_Itmmast_location ADD Staff_Price float "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_Itmmast_location set Staff_Price=0 where Staff_Price is null  "
        ExecuteSQL(pSQL, pError)

        ' Make_Time and the columns that follow are added to the item master only, with no
        ' location counterpart.
        pSQL = "alter table FI_ITMMAST ADD Make_Time int "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Make_Time=0 where Make_Time is null  "
        ExecuteSQL(pSQL, pError)


        pSQL = "alter table FI_ITMMAST ADD Service_Provider_Require varchar(3) "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Service_Provider_Require='No' where Service_Provider_Require is null  "
        ExecuteSQL(pSQL, pError)


        ' Both columns are added in one statement, so if either already exists neither is added by
        ' it.
        pSQL = "alter table FI_ITMMAST add Handle_Inventory int,Inventory_Item_Code varchar(40)"
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Handle_Inventory=0 where Handle_Inventory is null "
        ExecuteSQL(pSQL, pError)
        pSQL = "update FI_ITMMAST set Inventory_Item_Code='' where Inventory_Item_Code is null "
        ExecuteSQL(pSQL, pError)


        Dim dsTemp As New DataSet
        ' Probes the history table: when the query runs without error and finds no rows, the table
        ' is dropped so the SELECT INTO below rebuilds it with the item master's current columns.
        ' A table holding rows is kept, the SELECT INTO then fails on it, and its columns are not
        ' refreshed.
        pSQL = "select top 1 item_cd from FI_ITMMAST_HS "
        dsTemp = GetDataSet(pSQL, pError, "")
        If pError.Trim = "" Then
            If dsTemp.Tables(0).Rows.Count = 0 Then
                pSQL = "drop table FI_ITMMAST_HS "
                ExecuteSQL(pSQL, pError)
            End If
        End If
        pSQL = "select * into  FI_ITMMAST_HS FROM FI_ITMMAST WHERE 1=-1"
        ExecuteSQL(pSQL, pError)
        ' Removes the [ID] column that SELECT INTO copies over when FI_ITMMAST has one; when it
        ' does not, this statement just fails.
        pSQL = "alter table FI_ITMMAST_HS drop column [ID] "
        ExecuteSQL(pSQL, pError)
        ' The HS_ columns belong to the history table only and are not copied from the master; the
        ' date pair uses DATE on Access and DATETIME on SQL Server. On a kept table that already
        ' has them, the whole ALTER fails.
        pSQL = "alter table FI_ITMMAST_HS add  "
        pSQL += "  HS_Action_No float"
        pSQL += " ,HS_Action_Mode char(20)"
        pSQL += " ,HS_Computer_Name char(40)"
        pSQL += " ,HS_Computer_IP char(15)"
        pSQL += " ,HS_Computer_MAC_ID char(25)"
        pSQL += " ,HS_Window_User_Name char(40)"
        pSQL += " ,HS_IXBEVO_User_Name char(40)"
        If M_MS_Access_Database = True Then
            pSQL += " ,HS_TRANS_CLIENTPC_DATE DATE"
            pSQL += " ,HS_TRANS_DEFAULT_DATE DATE"
        Else
            pSQL += " ,HS_TRANS_CLIENTPC_DATE DATETIME"
            pSQL += " ,HS_TRANS_DEFAULT_DATE DATETIME"
        End If
        ExecuteSQL(pSQL, pError)
    End Sub
    ''' <summary>
    ''' Returns the OLE DB connection string for the backend M_MS_Access_Database selects;
    ''' ExecuteSQL calls it for every statement, so the server, database, user and password globals
    ''' must be set before the first schema routine runs. With no declared return type the function
    ''' returns Object holding the string.
    ''' </summary>
    Private Function BuildSQLConnectionString()

        If M_MS_Access_Database = False Then 'SQL Server Database
            ' Assigning ConnectionString makes the builder parse the text, so a server, database,
            ' user or password value holding ';' or '=' is read as extra keywords or raises an
            ' error, whereas the Access branch passes its password through Add, which quotes it.
            Dim sb = New OleDbConnectionStringBuilder()
            If M_SQL_Password = "POLICY002" Then
            End If
            ' ExecuteSQL opens an OleDbConnection, so the SQL Server string names the SQLOLEDB
            ' provider. The connect timeout is left at the provider default.
            sb.ConnectionString = "Provider=SQLOLEDB;Server=" + M_IXBEVO_SQL_SERVER_NAME + "; Database=" + M_IXBEVO_SQL_DB_NAME + "; User ID=" + M_SQL_User + ";Password=" + M_SQL_Password + ";Min Pool size=50;Packet Size=32767"
            Return sb.ConnectionString
        Else
            Dim sb = New OleDbConnectionStringBuilder()
            ' Access uses the Jet 4.0 provider, with the file path as Data Source and the database
            ' password under its Jet-specific keyword.
            sb.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
            sb.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            sb.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
            Return sb.ConnectionString
        End If
    End Function
    ''' <summary>
    ''' Builds the same pair of strings, but the SQL Server form uses Data Source and Initial
    ''' Catalog with no Provider and no pool or packet settings; an OleDbConnection requires a
    ''' Provider keyword, so only the Access form here can replace BuildSQLConnectionString in
    ''' ExecuteSQL.
    ''' </summary>
    Private Function BuildSQLConnectionString_NEW()

        If M_MS_Access_Database = False Then 'SQL Server Database
            Dim sb = New OleDbConnectionStringBuilder()
            sb.ConnectionString = "Data Source=" + M_IXBEVO_SQL_SERVER_NAME + ";Initial Catalog=" + M_IXBEVO_SQL_DB_NAME + ";User ID=" + M_SQL_User + ";Password=" + M_SQL_Password
            Return sb.ConnectionString
        Else
            Dim sb = New OleDbConnectionStringBuilder()
            sb.ConnectionString = "Data Source=" + M_IXBEVO_DB_Path_For_access
            sb.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            sb.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
            Return sb.ConnectionString
        End If
    End Function
    ''' <summary>
    ''' Runs one non-query statement on its own connection and reports failure only through X_Error,
    ''' which it clears first, so the caller sees the outcome of this call alone. Opening and
    ''' executing both sit inside the Try, so a bad connection string, an unreachable server and a
    ''' rejected statement all end up as the exception message.
    ''' </summary>
    Private Function ExecuteSQL(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""

        Dim MyConnection As OleDbConnection
        MyConnection = New OleDbConnection(BuildSQLConnectionString())
        Try
            MyConnection.Open()
            Dim mOleDBCommand As OleDbCommand
            mOleDBCommand = New OleDbCommand(pSQl, MyConnection)
            ' CommandTimeout is in seconds, so a long ALTER or UPDATE on a large table can run up
            ' to 200 seconds before it is reported as an error.
            mOleDBCommand.CommandTimeout = 200
            mOleDBCommand.ExecuteNonQuery()
            mOleDBCommand.Dispose()
        Catch ex As Exception
            X_Error = ex.Message
        End Try
        ' Close and Dispose sit after the Try, so they run whether the statement succeeded or its
        ' exception was caught; closing a connection that never opened does nothing.
        MyConnection.Close()
        MyConnection.Dispose()
    End Function
    ''' <summary>
    ''' Runs a statement on the class-level mOleDBCommand instead of opening a connection, so that
    ''' command's connection must already be open; like ExecuteSQL it clears X_Error first and puts
    ''' any exception message in it.
    ''' </summary>
    Private Function ExecuteSQL_Current_Session_OLD_07_02_2021(ByVal pSQl As String, ByRef X_Error As String) As Integer
        X_Error = ""
        Try
            mOleDBCommand.CommandText = pSQl
            mOleDBCommand.ExecuteNonQuery()
        Catch ex As Exception
            X_Error = ex.Message
        End Try
    End Function
End Class
