' Brings the store database's tables, columns, default values and seed rows up to the layout the
' rest of the program reads, and does so on every start. It also offers a small message-box
' helper. StartUp_Update works through a long fixed sequence of steps. Each step builds a SQL
' string, mostly in M_Sql_String, and runs it through GetDataSet for a probe select or through
' ExecuteSQL for a change, with the error text coming back in the local M_Value. A failed probe
' leads to a create or an add, and an add that already ran fails and is ignored, so a rerun leaves
' stored data alone. Along the way it restores this station's open cashier into M_Cashier_ID,
' rebuilds the KeyBoard_Keys rows from scratch, seeds MODE_MASTER and calls several helper
' routines between the steps.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Management
Imports System.Drawing.Printing
Imports System.IO
Imports System.Math
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Web.Mail
Imports System.Globalization.CultureInfo
Partial Module Main
    '-----------------------------------------------------------------------------------------------------
    '===================================================================================================== 

    Public Function StartUp_Update() As Boolean

        ' Brings the store database up to the current layout on every start, so every step must be
        ' safe to rerun. Creating a table or adding a column fails once it exists and is skipped.
        ' Each default is written only to rows where the column is still null, so values already
        ' set are kept. A new step must follow the same rule. A step that reads, fills or drops a
        ' column must come after the step that adds it.
        Dim I As Integer
        ' Holds each statement in turn and is overwritten before every call. The email settings
        ' block further down builds its SQL in General_Variables.M_Sql_String instead.
        Dim M_Sql_String As String = ""
        Dim M_Sql_String_1 As String = ""
        Dim M_Sql_String_2 As String = ""
        ' Reassigned by every GetDataSet probe, so a row count read from it always belongs to the
        ' select just before it and never to an earlier step.
        Dim M_Table_Data_Set As New DataSet
        ' Passed to GetDataSet and ExecuteSQL on every call. After a probe select, a non-blank
        ' value is taken here to mean the queried table or column is missing and must be created.
        Dim M_Value As String = ""
        '.................................................................
        Dim PosKeyTop As Short = 0
        ' Despite its name, this holds the offset of the current run of keys: 0, 47, 94 and 141
        ' for the four runs, because each new run adds PosKeyTextWidth + 1 = 47.
        Dim PosKeyLeft As Short = 0
        Dim PosKeyHeight As Short = 0
        Dim PosKeyWidth As Short = 0
        ' Key pitch along a run, minus 2. The step code adds the 2 back for a plain key, and a
        ' wide key adds it once for each column it covers, so Caps steps by 56 * 2 + 4 = 116,
        ' which is two pitches of 58.
        Dim PosKeyGap As Short = 56    '-- Used at Keyboard Left
        Dim PosKeyTextHeight As Short = 0
        ' Written as the xWidth of every ordinary key. Wide keys take a multiple of it plus the
        ' gaps they cover, so Caps and Enter are 56 * 2 + 2 = 114 wide and Space is 56 * 4 + 6 =
        ' 230.
        Dim PosKeyTextGap As Short = 56 '-- Used at Keyboard Left
        ' Layout numbers, worked. Each key is stored 56 wide (PosKeyTextGap) and 46 high
        ' (PosKeyTextWidth). Within one run the next key starts 56 + 2 = 58 further on (PosKeyGap
        ' + 2). A new run starts 46 + 1 = 47 further on.
        Dim PosKeyTextWidth As Short = 46
        Dim PosKey_ID As Short = 0
        ' Every step of this routine depends on this line. A statement that fails because its
        ' table, column, index or key row already exists is skipped, and the next step runs. That
        ' is what lets the whole routine run again on every startup. Runtime errors are not raised
        ' to the caller either. Apart from the dialog for the Kill Cashier Login History table, no
        ' failure in this routine is shown to the user.
        On Error Resume Next
        '..............................................................................
        M_Sql_String = "select * from FI_Server_Details"
        ' Selecting every column only tests whether the table can be read. The rows that come back
        ' are not used.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        ' Probe select: the table is created only when reading it fails.
        If M_Value.Trim <> "" Then
            ' All five columns are nullable varchar(50), so the seed row below can leave four of
            ' them blank.
            M_Sql_String = "create table FI_Server_Details ( "
            M_Sql_String = M_Sql_String & " Server_Name varchar(50)"
            M_Sql_String = M_Sql_String & ",DB_Name varchar(50)"
            M_Sql_String = M_Sql_String & ",DB_Password varchar(50)"
            M_Sql_String = M_Sql_String & ",DB_Type varchar(50)"
            M_Sql_String = M_Sql_String & ",Access_File varchar(50)"
            M_Sql_String = M_Sql_String & ")"
            ' The error text from this create is not checked. The routine goes straight on to the
            ' seed check that follows.
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '..................................................................
        M_Sql_String = "select Server_Name FROM FI_Server_Details "
        ' Tables(0) is read without first checking M_Value. If that read raises an error, On Error
        ' Resume Next carries on with the first line inside the If, so the seed insert is still
        ' tried.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        ' Seeds a single LOCAL row only when the table is empty, so an existing server setting is
        ' never overwritten.
        If M_Table_Data_Set.Tables(0).Rows.Count = 0 Then
            ' Only Server_Name gets a value here. DB_Name, DB_Password, DB_Type and Access_File
            ' are all written blank.
            M_Sql_String = "insert into FI_Server_Details(Server_Name,DB_Name,DB_Password,DB_Type,Access_File) values("
            M_Sql_String = M_Sql_String & "'LOCAL'"
            M_Sql_String = M_Sql_String & ",''"
            M_Sql_String = M_Sql_String & ",''"
            M_Sql_String = M_Sql_String & ",''"
            M_Sql_String = M_Sql_String & ",''"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '............ For Unique ID to Item Master started
        Call Add_ItemID()
        '----
        M_Sql_String = "alter table FI_Itmmast add "
        ' Added bare, with no default. Its zero fill comes in the price block below, which must
        ' stay after this add.
        M_Sql_String = M_Sql_String & " Staff_Price float"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Zero-fills the price columns at each start. This also covers rows inserted since the
        ' last start without a price, so later readers meet 0 and not null.
        M_Sql_String = "update FI_Itmmast set Dine_IN_Price=0 where Dine_IN_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Itmmast set Counter_Price=0 where Counter_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Itmmast set Delivery_Price=0 where Delivery_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Itmmast set Corporate_Sale_Price=0 where Corporate_Sale_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Itmmast set Drive_Through_Price=0 where Drive_Through_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Needs the Staff_Price column added a few lines up. Placed before that add, it would fail
        ' on a first run and leave the new column null until the next start.
        M_Sql_String = "update FI_Itmmast set Staff_Price=0 where Staff_Price is null  "
        ExecuteSQL(M_Sql_String, M_Value)

        ' Runs on every start. After the first successful drop it fails and is skipped. Whatever
        ' HH_Price held is lost with the column.
        M_Sql_String = "alter table FI_Itmmast drop column HH_Price "
        ExecuteSQL(M_Sql_String, M_Value)
        ' varchar(15) limits a stored product mode to 15 characters. The backfill below gives
        ' older items Single.
        M_Sql_String = "alter table FI_Itmmast add Product_Mode varchar(15) "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Items that predate the column are treated as Single.
        M_Sql_String = "update FI_Itmmast set Product_Mode='Single' where Product_Mode is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        '-
        M_Sql_String = "ALTER TABLE FI_GRP_MASTER ADD GRP_SNAME_SL VARCHAR(100)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Blank, not null, for the second-language group names, so string reads need no null
        ' check.
        M_Sql_String = "UPDATE  FI_GRP_MASTER SET GRP_SNAME_SL='' WHERE GRP_SNAME_SL IS NULL "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "ALTER TABLE FI_Itmmast ADD ITEM_DESC_SL VARCHAR(100)"
        ' Adds the second-language item description at 100 characters, the same width as the group
        ' name. The blank backfill on the next line depends on this add.
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "UPDATE  FI_Itmmast SET ITEM_DESC_SL='' WHERE ITEM_DESC_SL IS NULL "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        '--------------------------------------------17-08-2011
        M_Sql_String = "SELECT TOP 1 P1 FROM FI_ITMMAST "
        ' TOP 1 keeps the probe to a single row. Only whether the select raises an error matters
        ' here, not what it returns.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        ' P1 stands for all five columns. They are added in one statement, so if P1 can be read,
        ' P2 to P5 are taken as present too.
        If M_Value.Trim <> "" Then
            ' The five zero backfills sit inside the If, so they run only on the start that adds
            ' the columns. Later starts skip them and any stored values are kept.
            M_Sql_String = "Alter table FI_Itmmast ADD P1 INT,P2 INT,P3 INT,P4 INT,P5 INT"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "UPDATE FI_Itmmast SET P1=0 WHERE P1 IS NULL"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "UPDATE FI_Itmmast SET P2=0 WHERE P2 IS NULL"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "UPDATE FI_Itmmast SET P3=0 WHERE P3 IS NULL"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "UPDATE FI_Itmmast SET P4=0 WHERE P4 IS NULL"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "UPDATE FI_Itmmast SET P5=0 WHERE P5 IS NULL"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '----------------------------------- FI_TABLE_GROUP_MASTER added 10-Jan-2012
        ' Keeps only the current location's table groups: rows for any other LOC_CODE are deleted
        ' on every start. It runs before the seed below, so the seed check sees only this
        ' location's rows.
        M_Sql_String = "DELETE FROM FI_TABLE_GROUP_MASTER WHERE LOC_CODE <> '" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "select * from FI_TABLE_GROUP_MASTER where TABLE_GRP_CD=1 "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        ' Group 1 is seeded for the current location only when no row with TABLE_GRP_CD 1 exists.
        If M_Table_Data_Set.Tables(0).Rows.Count = 0 Then
            M_Sql_String = "insert into  FI_TABLE_GROUP_MASTER("
            M_Sql_String = M_Sql_String & "loc_code"
            M_Sql_String = M_Sql_String & ",TABLE_GRP_CD"
            M_Sql_String = M_Sql_String & ",TABLE_GRP_NAME"
            M_Sql_String = M_Sql_String & ",Status) values("
            ' Single quotes in LOC_CODE are doubled so the SQL literal stays intact.
            M_Sql_String = M_Sql_String & "'" & Replace(M_Company_Data.LOC_CODE, "'", "''") & "'"
            M_Sql_String = M_Sql_String & ",1"
            M_Sql_String = M_Sql_String & ",'Main Dine-In Room'"
            M_Sql_String = M_Sql_String & ",'Active'"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '-----------------
        M_Sql_String = "select PoleDisplayCommPort_Setting from FI_StationMaster "
        ' Same probe pattern: the column is added and defaulted only when selecting it fails.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            ' Reached only after the probe fails, so the default below can never overwrite a port
            ' setting that is already stored.
            M_Sql_String = "alter table FI_StationMaster add  PoleDisplayCommPort_Setting varchar(50)"
            ExecuteSQL(M_Sql_String, M_Value)
            ' Serial port settings in the usual form of baud rate, parity, data bits and stop
            ' bits.
            M_Sql_String = "update FI_StationMaster set PoleDisplayCommPort_Setting='9600,n,8,1' where PoleDisplayCommPort_Setting is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '----------------------------------------------------------
        '----------- 20-12-2011
        M_Sql_String = "alter table FI_StationMaster add PLU_WEIGHT_START INT"
        ExecuteSQL(M_Sql_String, M_Value)
        ' PLU_WEIGHT_START, PLU_WEIGHT_LENGTH, PLU_RATE_START and PLU_RATE_LENGTH all default to 0
        ' for stations that have no value. Each backfill follows its own add.
        M_Sql_String = "update FI_StationMaster set PLU_WEIGHT_START=0 where PLU_WEIGHT_START is null"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_StationMaster add PLU_WEIGHT_LENGTH INT"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set PLU_WEIGHT_LENGTH=0 where PLU_WEIGHT_LENGTH is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '--- 19-12-2011
        M_Sql_String = "alter table FI_StationMaster add PLU_RATE_START INT"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set PLU_RATE_START=0 where PLU_RATE_START is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Three-character flag. Stations with no value get No.
        M_Sql_String = "alter table FI_StationMaster add Customer_Default_Blank_Screen varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set Customer_Default_Blank_Screen='No' where Customer_Default_Blank_Screen is null"
        ExecuteSQL(M_Sql_String, M_Value)


        ' PLU_RATE_LENGTH is added after the blank-screen flag and apart from PLU_RATE_START. The
        ' order does not matter, because each default only needs to follow its own add.
        M_Sql_String = "alter table FI_StationMaster add PLU_RATE_LENGTH INT"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set PLU_RATE_LENGTH=0 where PLU_RATE_LENGTH is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '------------------------------------------------------------------------------------------
        M_Sql_String = "alter table FI_StationMaster add Bill_Details_Position varchar(10)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Bill_Details_Position holds up to ten characters. Stations with no value get Right.
        M_Sql_String = "update FI_StationMaster set Bill_Details_Position='Right' where Bill_Details_Position is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '-------
        M_Sql_String = "alter table FI_StationMaster add  KOT_Printing_Pending_Alert_Required varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Three-character flag that defaults to Yes for stations with no value.
        M_Sql_String = "update FI_StationMaster set KOT_Printing_Pending_Alert_Required='Yes' where KOT_Printing_Pending_Alert_Required is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Unlike the plain adds above, this one is guarded by a probe. The Design default is
        ' written only on the start that adds the column.
        M_Sql_String = "select Bill_Print_Format from FI_StationMaster "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Bill_Print_Format varchar(10)"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "update FI_StationMaster set Bill_Print_Format='Design' where Bill_Print_Format is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '------
        M_Sql_String = "select Receipt_Print_Format from FI_StationMaster "
        ' The receipt format uses the same probe-then-add steps, and the same Design default, as
        ' the bill format above.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Receipt_Print_Format varchar(10)"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "update FI_StationMaster set Receipt_Print_Format='Design' where Receipt_Print_Format is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '------------------------------------------------------------------------------------------
        '----- 20-3-2012
        M_Sql_String = "select Counter_PrintCopy from FI_StationMaster "
        ' Copy counts are ints. The bill copy counts for Counter and Delivery start at 0.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Counter_PrintCopy int"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "update FI_StationMaster set Counter_PrintCopy= 0 where Counter_PrintCopy is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '---------------------------------------------------------
        M_Sql_String = "select Delivery_PrintCopy from FI_StationMaster "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Delivery_PrintCopy int"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "update FI_StationMaster set Delivery_PrintCopy= 0 where Delivery_PrintCopy is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '-----
        M_Sql_String = "select Counter_PrintCopy_RECEIPT from FI_StationMaster "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Counter_PrintCopy_RECEIPT int"
            ExecuteSQL(M_Sql_String, M_Value)
            ' Receipt copy counts default to 1. The Counter and Delivery bill copy counts above
            ' default to 0.
            M_Sql_String = "update FI_StationMaster set Counter_PrintCopy_RECEIPT= 1 where Counter_PrintCopy_RECEIPT is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '--
        '---------------------------------------------------------
        M_Sql_String = "select Delivery_PrintCopy_RECEIPT from FI_StationMaster "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "alter table FI_StationMaster add  Delivery_PrintCopy_RECEIPT int"
            ExecuteSQL(M_Sql_String, M_Value)
            M_Sql_String = "update FI_StationMaster set Delivery_PrintCopy_RECEIPT= 1 where Delivery_PrintCopy_RECEIPT is null"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '--
        M_Sql_String = "alter table FI_StationMaster add Dine_IN_PrintCopy_RECEIPT int"
        ExecuteSQL(M_Sql_String, M_Value)
        ' The Dine-IN receipt count is added without a probe, but it takes the same default of 1
        ' as the Counter and Delivery receipt counts.
        M_Sql_String = "update FI_StationMaster set Dine_IN_PrintCopy_RECEIPT = 1 where Dine_IN_PrintCopy_RECEIPT is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '-- 06-08-2012
        M_Sql_String = "alter table FI_StationMaster add Numbers_Of_Counter int"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Only rows with no value take the default, so a count already set per station is kept.
        M_Sql_String = "update FI_StationMaster set Numbers_Of_Counter = 36 where Numbers_Of_Counter is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '-----------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------
        M_Cashier_ID = 0
        ' Both values are cleared before the lookup. So when no session is open, or the log table
        ' has just been created, nothing from earlier in the run is carried over.
        M_Cashier_Name = ""
        ' An open session is a row for this station whose Cashier_OUT_Datetime is still null. If
        ' the select fails, the log table is taken as missing and created, and no cashier is
        ' restored.
        M_Sql_String = "select User_ID from FI_Cashier_IN_OUT_Log where StationID=" & M_FI_StationMaster.StationID & " and Cashier_OUT_Datetime is null"
        ' StationID is joined in as a bare number, so M_FI_StationMaster must already hold this
        ' station's row. Otherwise the lookup runs against whatever StationID holds at the time.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            ' The new table has eight columns and Record_ID as its primary key. It starts empty,
            ' so no open session is found and M_Cashier_ID stays 0.
            M_Sql_String = "create table FI_Cashier_IN_OUT_Log("
            M_Sql_String = M_Sql_String & " Record_ID int"       ' Automatic Number
            M_Sql_String = M_Sql_String & ",User_ID int"         ' Login User ID No.
            M_Sql_String = M_Sql_String & ",StationID int"
            M_Sql_String = M_Sql_String & ",Cashier_IN_Datetime datetime"
            M_Sql_String = M_Sql_String & ",Cashier_IN_Amount float"
            M_Sql_String = M_Sql_String & ",Cashier_OUT_ID int"
            M_Sql_String = M_Sql_String & ",Cashier_OUT_Datetime datetime"
            M_Sql_String = M_Sql_String & ",Cashier_OUT_Amount float"
            M_Sql_String = M_Sql_String & ",constraint PK_FI_Cashier_IN_OUT_R_Id primary key(Record_ID)"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        Else
            ' Only the first returned row is used. The query has no ORDER BY, so when a station
            ' has several open sessions, which one is restored is not fixed. M_Cashier_Name stays
            ' blank here.
            If M_Table_Data_Set.Tables(0).Rows.Count > 0 Then
                M_Cashier_ID = M_Table_Data_Set.Tables(0).Rows(0).Item("User_ID").ToString.Trim
            End If
        End If
        '-
        M_Sql_String = "select top 1 StationId  from FI_StationLogIN_OutRecord"
        ' TOP 1 keeps this existence probe to one row. The rows returned are not read.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            ' Four columns: a station ID and name, a Mode text of up to 20 characters and the
            ' Loginout datetime.
            M_Sql_String = "Create table FI_StationLogIN_OutRecord(StationId int,StationName varchar(60),Mode varchar(20),Loginout datetime)"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '-
        M_Sql_String = "select Gross_Amount,Tax_Amount,Net_Amount from FI_giishead "
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            ' The three amount columns are probed together and added in one statement. Their zero
            ' defaults are applied further down, on every start.
            M_Sql_String = "alter table FI_giishead add "

            M_Sql_String = M_Sql_String & " Gross_Amount float"
            M_Sql_String = M_Sql_String & ",Tax_Amount float"
            M_Sql_String = M_Sql_String & ",Net_Amount float"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        ' Stations with no value get a fixed starting timestamp. It is written as a text literal,
        ' which the database converts when it runs the update.
        M_Sql_String = "alter table FI_StationMaster add POS_Updated_Version_DateTime datetime"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set POS_Updated_Version_DateTime='01-Jan-2014' where POS_Updated_Version_DateTime is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' StockDisplay_BO is a ten-character flag that defaults to No.
        M_Sql_String = "alter table FI_StationMaster add StockDisplay_BO varchar(10)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_StationMaster set StockDisplay_BO='No' where StockDisplay_BO is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '- 18-04-2014
        M_Sql_String = "Alter table FI_Company_MASTER add DateFormat varchar(30)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' The date pattern is stored as text. Company rows without one get dd/MM/yyyy.
        M_Sql_String = "update FI_Company_MASTER set DateFormat='dd/MM/yyyy' where DateFormat is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Alter table FI_Company_MASTER add Item_Desc_Char_Length int"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Five-character flag that defaults to Yes for company rows with no value.
        M_Sql_String = "Alter table FI_Company_MASTER add Tax_Option_Required varchar(5)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Company_MASTER set Tax_Option_Required='Yes' where Tax_Option_Required is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Defaults the column added further up. It only needs to run after that add, not next to
        ' it.
        M_Sql_String = "update FI_Company_MASTER set Item_Desc_Char_Length=20 where Item_Desc_Char_Length is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' The KOT description length takes the same default of 20 as the plain description length.
        M_Sql_String = "Alter table FI_Company_MASTER add Item_Desc_Char_Length_KOT int"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Company_MASTER set Item_Desc_Char_Length_KOT=20 where Item_Desc_Char_Length_KOT is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "Alter table FI_Company_MASTER add comp_tag varchar(70)"
        ExecuteSQL(M_Sql_String, M_Value)

        ' comp_tag is a 70-character text column that starts blank, not null.
        M_Sql_String = "UPDATE FI_Company_MASTER SET comp_tag='' WHERE comp_tag IS NULL "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "alter table FI_Company_MASTER add Code_Req_IN_Receipt varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Code_Req_IN_Receipt defaults to No for company rows with no value.
        M_Sql_String = "update FI_Company_MASTER  set Code_Req_IN_Receipt='No' where Code_Req_IN_Receipt is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "Alter table FI_Company_MASTER add Decimals INT"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Decimals defaults to 2 for company rows with no value.
        M_Sql_String = "UPDATE FI_Company_MASTER SET Decimals=2 WHERE Decimals IS NULL "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "Alter table FI_Company_MASTER add Stock_Deduction_RealTime Varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Stock_Deduction_RealTime defaults to No for company rows with no value.
        M_Sql_String = "UPDATE FI_Company_MASTER SET Stock_Deduction_RealTime='No' WHERE Stock_Deduction_RealTime IS NULL "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "Alter table FI_Company_MASTER add MCB Varchar(6)"
        ' Six characters is enough for LOCAL, CLIENT or SERVER, the three values that the cashier
        ' and shift routines in this module compare MCB against.
        ExecuteSQL(M_Sql_String, M_Value)

        ' MCB defaults to LOCAL, and the user rights cleanup further down depends on that value.
        M_Sql_String = "UPDATE FI_Company_MASTER SET MCB='LOCAL' where MCB IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Each of the R-prefixed columns that follow is declared nullable with an explicit null,
        ' and each is backfilled right after its add: RSDB_Type with SQL, and most of the others
        ' with blank text.
        M_Sql_String = "Alter table FI_Company_MASTER add RSDB_Type Varchar(10) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RSDB_Type='SQL' where RSDB_Type IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        ' RMAccess_File is the widest of these columns, at 100 characters. It starts blank.
        M_Sql_String = "Alter table FI_Company_MASTER add RMAccess_File Varchar(100) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RMAccess_File='' where RMAccess_File IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Alter table FI_Company_MASTER add RServer_Name Varchar(50) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RServer_Name='' where RServer_Name IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Alter table FI_Company_MASTER add RServer_PWD Varchar(50) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RServer_PWD='' where RServer_PWD IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Alter table FI_Company_MASTER add RServer_PWD_POLICY Varchar(50) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RServer_PWD_POLICY='' where RServer_PWD_POLICY IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Alter table FI_Company_MASTER add RSDB_Name Varchar(50) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RSDB_Name='' where RSDB_Name IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        ' RServer_SQL_USER is the only remote field besides RSDB_Type with a non-blank default. It
        ' gets sa.
        M_Sql_String = "Alter table FI_Company_MASTER add RServer_SQL_USER Varchar(50) null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "UPDATE FI_Company_MASTER SET RServer_SQL_USER='sa' where RServer_SQL_USER IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)
        '-    
        M_Sql_String = "alter table FI_Company_MASTER add KOT_With_Code varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' KOT_With_Code and KOT_Combo_Name_Required, the next pair, are three-character flags that
        ' both default to No.
        M_Sql_String = "update FI_Company_MASTER set KOT_With_Code='No' where KOT_With_Code is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '-    
        M_Sql_String = "alter table FI_Company_MASTER add KOT_Combo_Name_Required varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Company_MASTER set KOT_Combo_Name_Required='No' where KOT_Combo_Name_Required is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "alter table FI_Company_MASTER add Gmail_ID varchar(50)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Gmail_ID holds up to 50 characters and starts blank.
        M_Sql_String = "update FI_Company_MASTER set Gmail_ID='' where Gmail_ID is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '- 30-12-2014
        M_Sql_String = "alter table FI_Caller_Master add Contact_Synchronize_Done varchar(1), Contact_Synchronize_Station_ID int ,Contact_Synchronize_Gmail_ID varchar(70),Contact_Synchronize_Date datetime "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Contact_Synchronize_Done is varchar(1), so the flag is stored as the text '0', not as a
        ' number.
        M_Sql_String = "update FI_Caller_Master set Contact_Synchronize_Done='0' where Contact_Synchronize_Done is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Caller_Master set Contact_Synchronize_Station_ID=0 where Contact_Synchronize_Station_ID is null "
        ExecuteSQL(M_Sql_String, M_Value)

        ' New columns go to both the live table and its _SETTLED copy. Keep each pair in step when
        ' adding more.
        M_Sql_String = "alter table FI_giishead_SETTLED add OrderType int"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "alter table FI_giishead add Print_Seq_Number_Bill int "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "alter table FI_giishead_SETTLED add Print_Seq_Number_Bill int "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "alter table FI_giisftr_SETTLED add OrderType int"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "alter table FI_giisftr add Print_Seq_Number int "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_giisftr_SETTLED add Print_Seq_Number int "
        ExecuteSQL(M_Sql_String, M_Value)

        ' These backfills must stay after the adds above, including the amount columns that are
        ' added only when missing.
        M_Sql_String = "update FI_GIISHEAD set Print_Seq_Number_Bill=0 where Print_Seq_Number_Bill is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GIISHEAD set Gross_Amount=0 where Gross_Amount is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GIISHEAD set Tax_Amount=0 where Tax_Amount is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GIISHEAD set Net_Amount=0 where Net_Amount is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_giishead_SETTLED set Print_Seq_Number_Bill=0 where Print_Seq_Number_Bill is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GIISFTR set Print_Seq_Number=0 where Print_Seq_Number is null"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GIISFTR_SETTLED set Print_Seq_Number=0 where Print_Seq_Number is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' The same add as further up, on the same table. Once the column exists it fails and
        ' changes nothing.
        M_Sql_String = "alter table FI_giishead_SETTLED add Print_Seq_Number_Bill int "
        ExecuteSQL(M_Sql_String, M_Value)
        '- 11-05-2015
        M_Sql_String = "alter table FI_Payment add Entry_Date datetime"
        ' Entry_Date gets no backfill, so payments from before the column existed keep null there.
        ExecuteSQL(M_Sql_String, M_Value)

        ' The settled payments table gets the same column, also with no backfill.
        M_Sql_String = "alter table FI_Payment_SETTLED add Entry_Date datetime"
        ExecuteSQL(M_Sql_String, M_Value)

        '- 10-09-2015
        M_Sql_String = "ALTER TABLE FI_giishead_SETTLED ADD Record_ID_FI_Cashier_IN_OUT_Log INT"
        ' Must come before the backfill below, which writes into this column.
        ExecuteSQL(M_Sql_String, M_Value)

        ' Copies the cashier log record ID onto settled bill headers from their settled payment,
        ' matching REF_NO to Invoice_ID. Headers that already hold an ID are left as they are.
        M_Sql_String = "UPDATE FI_giishead_SETTLED A ,FI_Payment_SETTLED B SET A.Record_ID_FI_Cashier_IN_OUT_Log = B.Record_ID_FI_Cashier_IN_OUT_Log WHERE A.REF_NO= B.Invoice_ID AND A.Record_ID_FI_Cashier_IN_OUT_Log IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        '- 20-10-2015
        M_Sql_String = "alter table FI_giishead_SETTLED add Exported_Date date"
        ' Exported_Date is typed date, not datetime, and gets no default.
        ExecuteSQL(M_Sql_String, M_Value)

        ' Must come before the settled line backfill below, which writes into this column.
        M_Sql_String = "ALTER TABLE FI_GIISFTR_SETTLED ADD Record_ID_FI_Cashier_IN_OUT_Log INT"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Same backfill for settled bill lines, from the same payment rows.
        M_Sql_String = "UPDATE FI_GIISFTR_SETTLED A ,FI_Payment_SETTLED B SET A.Record_ID_FI_Cashier_IN_OUT_Log = B.Record_ID_FI_Cashier_IN_OUT_Log WHERE A.REF_NO= B.Invoice_ID AND A.Record_ID_FI_Cashier_IN_OUT_Log IS NULL"
        ExecuteSQL(M_Sql_String, M_Value)

        '-
        PosKey_ID = 0
        ' The rows are deleted first and then the create is tried, so the layout is rebuilt on
        ' every start. On a new database the delete fails and the create succeeds. On an existing
        ' one the delete empties the table and the create fails. IDs restart at 1 each time, which
        ' only works because the table was emptied. Any change made to KeyBoard_Keys elsewhere is
        ' lost at the next start.
        M_Sql_String = "delete from KeyBoard_Keys"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Every column except ID is nullable. ID is the primary key, so two keys with the same ID
        ' cannot both be stored.
        M_Sql_String = "create table KeyBoard_Keys(ID int"
        M_Sql_String = M_Sql_String & ",xTop int"
        M_Sql_String = M_Sql_String & ",xLeft int"
        M_Sql_String = M_Sql_String & ",xWidth int"
        M_Sql_String = M_Sql_String & ",xHeight int"
        ' Ten characters fits the longest captions written here, such as Delete, Enter, Clear and
        ' Space.
        M_Sql_String = M_Sql_String & ",TextSmall varchar(10)"
        M_Sql_String = M_Sql_String & ",TextBig varchar(10)"
        ' Tags take up to 30 characters. They hold either character codes written as digits or
        ' words such as UPCOFF and UPCON.
        M_Sql_String = M_Sql_String & ",xTagSmall varchar(30) "
        M_Sql_String = M_Sql_String & ",xTagBig varchar(30) "
        M_Sql_String = M_Sql_String & ",Constraint PK_KeyBoard_Keys PRIMARY KEY(ID))"
        ' On an existing database this create fails, but the table keeps the key it was created
        ' with, so ID uniqueness still holds after the delete above.
        ExecuteSQL(M_Sql_String, M_Value)
        ' TextSmall must be unique across all keys. An insert that repeats a TextSmall is
        ' rejected, and that key is then absent from the layout.
        M_Sql_String = "create unique index IDXKeyBoard_Keys ON KeyBoard_Keys(TextSmall)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Start of the first run: both offsets are 0 and the first key gets ID 1.
        PosKeyLeft = 0
        PosKeyTop = 0
        PosKey_ID = 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Column order in the values: xTop takes PosKeyLeft and xLeft takes PosKeyTop. So within a
        ' run it is xLeft that steps by 58, and each new run raises xTop by 47. First run, at xTop
        ' 0: q at xLeft 0, w at 58, e at 116, and so on, up to 9 at 696, with IDs 1 to 13. Both
        ' tags hold the code of the uppercase letter, so q and Q share one tag.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'q','Q','" & AscW("Q") & "','" & AscW("Q") & "'"
        M_Sql_String = M_Sql_String & ")"
        ' If this insert fails, q is simply absent from the layout. The counters advance anyway,
        ' so w still gets ID 2 at xLeft 58.
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'w','W','" & AscW("W") & "','" & AscW("W") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'e','E','" & AscW("E") & "','" & AscW("E") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'r','R','" & AscW("R") & "','" & AscW("R") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'t','T','" & AscW("T") & "','" & AscW("T") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'y','Y','" & AscW("Y") & "','" & AscW("Y") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'u','U','" & AscW("U") & "','" & AscW("U") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'i','I','" & AscW("I") & "','" & AscW("I") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'o','O','" & AscW("O") & "','" & AscW("O") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' p, ID 10, sits at 9 * 58 = 522 and heads the column that Clear, Back and Delete continue
        ' below it.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'p','P','" & AscW("P") & "','" & AscW("P") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Digit keys store the code of the digit itself, and because a digit has no capital form,
        ' the small and big tags are the same.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'7','7','" & AscW("7") & "','" & AscW("7") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'8','8','" & AscW("8") & "','" & AscW("8") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'9','9','" & AscW("9") & "','" & AscW("9") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Second run: xTop becomes 0 + 46 + 1 = 47 and xLeft restarts at 0. The keys a to l,
        ' Clear, 4, 5 and 6 take IDs 14 to 26, with 6 at xLeft 696, in line with 9.
        PosKeyTop = 0
        PosKeyLeft = PosKeyLeft + PosKeyTextWidth + 1
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'a','A','" & AscW("A") & "','" & AscW("A") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'s','S','" & AscW("S") & "','" & AscW("S") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'d','D','" & AscW("D") & "','" & AscW("D") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'f','F','" & AscW("F") & "','" & AscW("F") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' g, ID 18, sits at 4 * 58 = 232, the column where Space begins in the fourth run.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'g','G','" & AscW("G") & "','" & AscW("G") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'h','H','" & AscW("H") & "','" & AscW("H") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'j','J','" & AscW("J") & "','" & AscW("J") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'k','K','" & AscW("K") & "','" & AscW("K") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'l','L','" & AscW("L") & "','" & AscW("L") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Clear stores the word Clear in all four text columns, not a character code.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'Clear','Clear','Clear','Clear'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' 4, 5 and 6 take xLeft 580, 638 and 696, the same columns as 7, 8 and 9 in the run above.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'4','4','" & AscW("4") & "','" & AscW("4") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'5','5','" & AscW("5") & "','" & AscW("5") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'6','6','" & AscW("6") & "','" & AscW("6") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Third run, at xTop 94. The keys z to m, comma, period, Back, 1, 2 and 3 take IDs 27 to
        ' 39, with 3 at xLeft 696.
        PosKeyTop = 0
        PosKeyLeft = PosKeyLeft + PosKeyTextWidth + 1
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'z','Z','" & AscW("Z") & "','" & AscW("Z") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'x','X','" & AscW("X") & "','" & AscW("X") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'c','C','" & AscW("C") & "','" & AscW("C") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'v','V','" & AscW("V") & "','" & AscW("V") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' b, ID 31, sits at 232, above the left edge of Space in the next run.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'b','B','" & AscW("B") & "','" & AscW("B") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'n','N','" & AscW("N") & "','" & AscW("N") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'m','M','" & AscW("M") & "','" & AscW("M") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Comma and period tags are the numeric values of the Keys members for those keys, not
        ' character codes like the letters and digits.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",',',',','" & CInt(Keys.Oemcomma) & "','" & CInt(Keys.Oemcomma) & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'.','.','" & CInt(Keys.OemPeriod) & "','" & CInt(Keys.OemPeriod) & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' AscW of Chr of a Keys value gives back that value, so the Back tag equals
        ' CInt(Keys.Back). Delete and Enter below follow the same rule.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'Back','Back','" & AscW(Chr(Keys.Back)) & "','" & AscW(Chr(Keys.Back)) & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' 1, 2 and 3 take xLeft 580, 638 and 696, under 4, 5 and 6.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'1','1','" & AscW("1") & "','" & AscW("1") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'2','2','" & AscW("2") & "','" & AscW("2") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'3','3','" & AscW("3") & "','" & AscW("3") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Fourth run, at xTop 141. The wide keys keep to the 58 grid so their edges line up with
        ' the columns above. Caps is 56 * 2 + 2 = 114 wide and covers two columns, 0 to 114. The
        ' next key moves on 56 * 2 + 4 = 116, so the hyphen sits at xLeft 116, under e, d and c.
        PosKeyTop = 0
        PosKeyLeft = PosKeyLeft + PosKeyTextWidth + 1
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Caps stores text tags in place of a character code, and it is the only key whose small
        ' and big tags differ.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & ((PosKeyTextGap * 2) + 2) & "," & PosKeyTextWidth & ",'Caps','Caps','UPCOFF','UPCON'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyGap * 2) + 4
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' The hyphen and underscore keys store the character itself as their tag, not its numeric
        ' code.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'-','-','-','-'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Advances by one pitch from 116 to 174, so the underscore sits under r, f and v.
        PosKeyTop = PosKeyTop + (PosKeyGap * 1) + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'_','_','_','_'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Space starts one pitch further on, at 174 + 58 = 232.
        PosKeyTop = PosKeyTop + PosKeyGap + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Space sits at xLeft 232 and is 56 * 4 + 6 = 230 wide, spanning four columns to 462. The
        ' next key moves on 56 * 4 + 8 = 232, to 464, so @ lines up with o, l and the period.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & ((PosKeyTextGap * 4) + 6) & "," & PosKeyTextWidth & ",'Space','Space','" & AscW(" ") & "','" & AscW(" ") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyGap * 4) + 8
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' The @ tags are a number literal written straight into the SQL, not derived from a
        ' character or from a Keys member as on the other keys.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'@','@','" & 98 & "','" & 98 & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyGap * 1) + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Delete lands at xLeft 522, under p, Clear and Back. The 0 key follows at 580, under 7, 4
        ' and 1.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'Delete','Delete','" & AscW(Chr(Keys.Delete)) & "','" & AscW(Chr(Keys.Delete)) & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyGap * 1) + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & PosKeyTextGap & "," & PosKeyTextWidth & ",'0','0','" & AscW("0") & "','" & AscW("0") & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyGap * 1) + 2
        PosKey_ID = PosKey_ID + 1
        M_Sql_String = "insert into KeyBoard_Keys("
        M_Sql_String = M_Sql_String & "ID,xTop,xLeft,xWidth,xHeight,TextSmall,TextBig,xTagSmall,xTagBig"
        M_Sql_String = M_Sql_String & ") values("
        ' Enter sits at xLeft 638 and is 114 wide, so it ends at 752. That is the same right edge
        ' as 9, 6 and 3 (696 + 56). No key is inserted after it, so the advance below is not used.
        M_Sql_String = M_Sql_String & PosKey_ID & "," & PosKeyLeft & "," & PosKeyTop & "," & ((PosKeyTextGap * 2) + 2) & "," & PosKeyTextWidth & ",'Enter','Enter','" & AscW(Chr(Keys.Enter)) & "','" & AscW(Chr(Keys.Enter)) & "'"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        PosKeyTop = PosKeyTop + (PosKeyTextGap * 2) + 4
        ' PosKey_ID ends at 48, one past Enter's ID of 47. Neither counter is read again in this
        ' routine.
        PosKey_ID = PosKey_ID + 1
        '..................................................................
        Call Update_CallerID_Tables()
        '--
        Call Update_Indexes()
        '--
        Call Update_Appointment_Schedule()
        '..................
        'Used at Setup Masters & Reports
        M_Sql_String = "create table MODE_MASTER("
        M_Sql_String = M_Sql_String & " MODE_CODE int"
        M_Sql_String = M_Sql_String & ",MODE_NAME varchar(100)"
        ' Status is one character. The seeds below write A, and a later step sets some modes to N.
        M_Sql_String = M_Sql_String & ",Status varchar(1)"
        ' Order_By is kept apart from MODE_CODE, so the listed order can differ from the codes.
        M_Sql_String = M_Sql_String & ",Order_By int"
        M_Sql_String = M_Sql_String & ",Remark varchar(100)"
        M_Sql_String = M_Sql_String & ",constraint PK_MODE_MASTER primary key(MODE_CODE)"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' For a MODE_MASTER created earlier without a key, MODE_CODE is made NOT NULL first,
        ' because a primary key cannot be added on a nullable column. The key is added after that.
        ' On the table created just above, both statements fail and are skipped.
        M_Sql_String = "alter table MODE_MASTER ALTER COLUMN MODE_CODE INT NOT NULL"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Alter table MODE_MASTER add constraint PK_MODE_MASTER primary key(MODE_CODE) "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Each mode is inserted by its code. Once the key exists, an insert for a code already
        ' present is rejected. So names, status and order set by the user are kept, and only
        ' missing modes are added.
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "1,'Dine-IN','A',1,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "2,'Counter','A',2,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "3,'Delivery','A',3,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "4,'Corporate Sale','A',4,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "5,'Drive Through','A',5,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Staff takes Order_By 5, the same value as Drive Through.
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "6,'Staff','A',5,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)


        ' Codes jump from 6 to 100, but Order_By 6 still places Settle right after the sale modes.
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "100,'Settle','A',6,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "101,'Cashier IN','A',7,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "102,'Cashier OUT','A',8,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "103,'Setup Masters & Reports','A',9,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "104,'Download From BackOffice','A',10,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Code 105 is seeded with a blank name.
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "105,'','A',11,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "106,'Appoint. Schedule','A',12,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "107,'Shutdown Computer','A',13,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "109,'Hide Program','A',15,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "insert into MODE_MASTER(MODE_CODE,MODE_NAME,Status,Order_By,Remark) values( "
        M_Sql_String = M_Sql_String & "999,'Exit Program','A',999,''"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        ' This block builds its SQL in General_Variables.M_Sql_String, a variable outside this
        ' routine. After StartUp_Update returns, that shared value still holds the last statement
        ' this block built.
        General_Variables.M_Sql_String = "Create table FI_SmartReports_Email_Detail("
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & "  Email_ID varchar(75) "
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & " ,Email_ID_Ref varchar(75) "
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & " ,To_Email_ID varchar(75) "
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & " ,CC_Email_ID varchar(75) "
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & " ,BCC_Email_ID varchar(75) "
        ' SMPT_Address is varchar(75), like the address columns above it.
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & " ,SMPT_Address varchar(75) "
        General_Variables.M_Sql_String = General_Variables.M_Sql_String & ")"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)


        ' Port_No and SSL are both text columns and are added in one statement.
        General_Variables.M_Sql_String = "alter table FI_SmartReports_Email_Detail add Port_No varchar(20),SSL varchar(10)"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        ' Defaults of port 25 and SSL False reach only rows where these columns are null.
        General_Variables.M_Sql_String = "update FI_SmartReports_Email_Detail set Port_No = 25 where Port_No is null "
        ' Port_No is varchar, so the number 25 is stored as its text form.
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        ' SSL stores the word False as text, not as a bit value.
        General_Variables.M_Sql_String = "update FI_SmartReports_Email_Detail set SSL = 'False' where SSL is null "
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)


        ' The closing report flag and the consolidated summary flag below both default to No for
        ' rows with no value.
        General_Variables.M_Sql_String = "alter table FI_SmartReports_Email_Detail add Send_Closing_Report varchar(3)"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        General_Variables.M_Sql_String = "update FI_SmartReports_Email_Detail set Send_Closing_Report = 'No' where Send_Closing_Report is null "
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        '----------------------------------------------------------------------------
        General_Variables.M_Sql_String = "alter table FI_SmartReports_Email_Detail add Send_Consolidated_Summary varchar(3)"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        General_Variables.M_Sql_String = "update FI_SmartReports_Email_Detail set Send_Consolidated_Summary = 'No' where Send_Consolidated_Summary is null "
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        ' Event_ID is a float, and Event_Detail uses the memo type for long text.
        General_Variables.M_Sql_String = "create table FI_Pend_Events(Event_ID float,Event_Subject varchar(100),Event_Detail memo)"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)

        ' Widens Event_Subject beyond the 100 characters it is created with.
        General_Variables.M_Sql_String = "alter table FI_Pend_Events alter column Event_Subject varchar(255)"
        ExecuteSQL(General_Variables.M_Sql_String, M_Value)
        '----------------------------------------------------------------------------
        M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER DROP COLUMN pcompany_tag"
        ' pcompany_tag is removed together with whatever it held. Later starts find no such column
        ' and change nothing.
        ExecuteSQL(M_Sql_String, M_Value)

        If M_MS_Sql_Database = True Then
            ' DECIMAL(18,3) on SQL Server and float otherwise. The same split is used for Qty and
            ' Rate further down.
            M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER ADD Fix_Discount_Per DECIMAL(18,3)"
        Else
            M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER ADD Fix_Discount_Per float"
        End If
        ExecuteSQL(M_Sql_String, M_Value)
        ' company_tag is dropped here. comp_tag, added further up, is a different column and is
        ' kept.
        M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER DROP COLUMN company_tag"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Holds a user, a station, a C_name text of up to 100 characters and a Click_DT date. This
        ' routine adds no rows to it.
        M_Sql_String = "create table FI_C_001(user_id int,user_name varchar(40),Station_ID int,Station_Name varchar(60),C_name varchar(100),Click_DT date)"
        ExecuteSQL(M_Sql_String, M_Value)
        '----------------------------------------------------------------------------
        M_Sql_String = "ALTER TABLE FI_GIISFTR ADD Org_Rate float"
        ExecuteSQL(M_Sql_String, M_Value)
        ' Existing lines get Org_Rate equal to Rate, so lines from before the column existed show
        ' no change of rate.
        M_Sql_String = "update FI_GIISFTR set Org_Rate = Rate where org_Rate is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Settled lines get the same column and the same copy of Rate.
        M_Sql_String = "ALTER TABLE FI_GIISFTR_SETTLED ADD Org_Rate float"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_GIISFTR_SETTLED set Org_Rate = Rate where org_Rate is null"
        ExecuteSQL(M_Sql_String, M_Value)
        '----------------------------------------------------------------------------
        If M_Company_Data.MCB = "LOCAL" Then
            ' Runs only when MCB is exactly "LOCAL", which is the default set further up. It then
            ' deletes user rights for every other location. The comparison is case-sensitive and
            ' the value is not trimmed.
            M_Sql_String = "delete from FI_User_Rights_Master where loc_code<>'" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '----------------------------------------------------------------------------
        M_Sql_String = "SELECT P_X FROM FI_Logo_Picture_Printing"
        ' A table that exists without P_X also fails this probe. The create inside the If then
        ' fails, because the table name is already taken.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            ' The default logo box, at 50,0 and 100 by 100, is seeded only when the table is
            ' created. Later changes to it are kept. The footer and KOT logo tables below follow
            ' the same rule.
            M_Sql_String = "create table FI_Logo_Picture_Printing("
            M_Sql_String = M_Sql_String & " P_X INT"
            M_Sql_String = M_Sql_String & ",P_Y INT"
            M_Sql_String = M_Sql_String & ",P_WIDTH INT"
            M_Sql_String = M_Sql_String & ",P_HEIGHT INT"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
            '-
            M_Sql_String = "INSERT INTO FI_Logo_Picture_Printing("
            M_Sql_String = M_Sql_String & " P_X "
            M_Sql_String = M_Sql_String & ",P_Y "
            M_Sql_String = M_Sql_String & ",P_WIDTH "
            M_Sql_String = M_Sql_String & ",P_HEIGHT "
            M_Sql_String = M_Sql_String & ") VALUES("
            M_Sql_String = M_Sql_String & " 50"
            M_Sql_String = M_Sql_String & ",0"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '-
        M_Sql_String = "SELECT P_X FROM FI_Logo_Footer_Picture_Printing"
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "create table FI_Logo_Footer_Picture_Printing("
            M_Sql_String = M_Sql_String & " P_X INT"
            M_Sql_String = M_Sql_String & ",P_Y INT"
            M_Sql_String = M_Sql_String & ",P_WIDTH INT"
            M_Sql_String = M_Sql_String & ",P_HEIGHT INT"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
            '-
            M_Sql_String = "INSERT INTO FI_Logo_Footer_Picture_Printing("
            M_Sql_String = M_Sql_String & " P_X "
            M_Sql_String = M_Sql_String & ",P_Y "
            M_Sql_String = M_Sql_String & ",P_WIDTH "
            M_Sql_String = M_Sql_String & ",P_HEIGHT "
            M_Sql_String = M_Sql_String & ") VALUES("
            M_Sql_String = M_Sql_String & " 50"
            M_Sql_String = M_Sql_String & ",0"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '----00000----
        M_Sql_String = "SELECT P_X FROM FI_Logo_Picture_Printing_KOT"
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        If M_Value.Trim <> "" Then
            M_Sql_String = "create table FI_Logo_Picture_Printing_KOT("
            M_Sql_String = M_Sql_String & " P_X INT"
            M_Sql_String = M_Sql_String & ",P_Y INT"
            M_Sql_String = M_Sql_String & ",P_WIDTH INT"
            M_Sql_String = M_Sql_String & ",P_HEIGHT INT"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
            '-
            M_Sql_String = "INSERT INTO FI_Logo_Picture_Printing_KOT("
            M_Sql_String = M_Sql_String & " P_X "
            M_Sql_String = M_Sql_String & ",P_Y "
            M_Sql_String = M_Sql_String & ",P_WIDTH "
            M_Sql_String = M_Sql_String & ",P_HEIGHT "
            M_Sql_String = M_Sql_String & ") VALUES("
            M_Sql_String = M_Sql_String & " 50"
            M_Sql_String = M_Sql_String & ",0"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ",100"
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '---
        M_Sql_String = "SELECT F_NAME  FROM FI_KOT_FOMAT_DESIGN WHERE F_TEXT='BILL NO' AND F_NAME='TXT_KOT_NO'"
        ' The probe looks only for the exact pair of BILL NO in F_TEXT and TXT_KOT_NO in F_NAME,
        ' so other fields captioned BILL NO are left alone.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", True)
        ' Renames the caption of the KOT number field from BILL NO to KOT NO. Once it has run, the
        ' check finds no row and nothing more happens.
        If M_Table_Data_Set.Tables(0).Rows.Count > 0 Then
            '-
            M_Sql_String = "UPDATE FI_KOT_FOMAT_DESIGN SET  F_TEXT='KOT NO' WHERE F_TEXT='BILL NO' AND F_NAME='TXT_KOT_NO'"
            ExecuteSQL(M_Sql_String, M_Value)
        End If
        '--
        '---00----
        M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER ADD Sp_Bosnia_Printing VARCHAR(5)"
        ' Sp_Bosnia_Printing, Duplicate_Printing_Allow and CashierName_In_ReceiptP are
        ' five-character flags that all default to Yes.
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_COMPANY_MASTER set Sp_Bosnia_Printing='Yes' where Sp_Bosnia_Printing is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        '---
        M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER ADD Duplicate_Printing_Allow VARCHAR(5)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_COMPANY_MASTER set Duplicate_Printing_Allow='Yes' where Duplicate_Printing_Allow is null  "
        ExecuteSQL(M_Sql_String, M_Value)
        '---
        M_Sql_String = "ALTER TABLE FI_COMPANY_MASTER ADD CashierName_In_ReceiptP VARCHAR(5)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_COMPANY_MASTER set CashierName_In_ReceiptP='Yes' where CashierName_In_ReceiptP is null  "
        ExecuteSQL(M_Sql_String, M_Value)

        Call Create_Table_Food_Dept()

        Call Update_SMS_Management()

        ' CDSR is one character and defaults to the text '0'.
        M_Sql_String = "Alter table FI_Company_MASTER add CDSR varchar(1)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Company_MASTER set  CDSR='0' where CDSR is null "
        ExecuteSQL(M_Sql_String, M_Value)

        ' Return_Remark_Y_N is one character and defaults to the text '1'.
        M_Sql_String = "Alter table FI_Company_MASTER add Return_Remark_Y_N varchar(1)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Company_MASTER set  Return_Remark_Y_N='1' where Return_Remark_Y_N is null "
        ExecuteSQL(M_Sql_String, M_Value)

        '-
        M_Sql_String = "select * into FI_Combine_Invoice from FI_Split_Invoice where 1=-1"
        ' WHERE 1=-1 is never true, so this copies FI_Split_Invoice's columns into a new, empty
        ' table. Once FI_Combine_Invoice exists the statement fails, so columns added to
        ' FI_Split_Invoice later are not carried across.
        ExecuteSQL(M_Sql_String, M_Value)
        Call M_Proc_Create_unique_guid_For_Table("FI_Split_Invoice")

        '-
        M_Sql_String = "alter table FI_Combine_Invoice alter column Event_DateTime datetime"
        ' Sets the type of the copied Event_DateTime column to datetime. The backfill below reads
        ' this column.
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "alter table FI_Combine_Invoice add Invoice_date datetime"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Must follow the type change above. Existing rows take Invoice_date from Event_DateTime.
        M_Sql_String = "update FI_Combine_Invoice set Invoice_date= Event_DateTime where Invoice_date is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Detail rows link to invoices through Old_Ref_No and, once it is added below, New_Ref_No.
        M_Sql_String = "create table FI_Combine_Invoice_Detail ("
        M_Sql_String = M_Sql_String & " Old_Ref_No int"
        M_Sql_String = M_Sql_String & ",ItemID int"
        M_Sql_String = M_Sql_String & ",item_desc varchar(254)"
        If M_MS_Sql_Database Then
            M_Sql_String = M_Sql_String & ",Qty decimal(18,3)"
            M_Sql_String = M_Sql_String & ",Rate decimal(18,3)"
            M_Sql_String = M_Sql_String & ",KOTNO int"
        Else
            M_Sql_String = M_Sql_String & ",Qty float"
            M_Sql_String = M_Sql_String & ",Rate float"
            M_Sql_String = M_Sql_String & ",KOTNO int"
        End If
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        Call M_Proc_Create_unique_guid_For_Table("FI_Combine_Invoice")

        '-
        M_Sql_String = "alter table FI_Combine_Invoice_Detail add Event_Date_Time datetime "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Rows still lacking Event_Date_Time get the time of this startup, not the time of their
        ' own event. hh together with tt gives the 12-hour clock with AM or PM. Without tt,
        ' afternoon times would read as morning.
        M_Sql_String = "update FI_Combine_Invoice_Detail set Event_Date_Time='" & Format(Now(), "dd-MMM-yyyy hh:mm:ss tt") & "'  where Event_Date_Time is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "alter table FI_Combine_Invoice_Detail add New_Ref_No int "
        ExecuteSQL(M_Sql_String, M_Value)
        ' New_Ref_No defaults to 0 for detail rows written before the column existed.
        M_Sql_String = "update FI_Combine_Invoice_Detail set New_Ref_No=0  where New_Ref_No is null "
        ExecuteSQL(M_Sql_String, M_Value)

        '-- 30-11-2019
        M_Sql_String = "alter table FI_Combine_Invoice_Detail add User_ID int "
        ExecuteSQL(M_Sql_String, M_Value)
        ' Older detail rows get User_ID 0 here and a blank User_Name two statements later.
        M_Sql_String = "update FI_Combine_Invoice_Detail set User_ID=0  where User_ID is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_Combine_Invoice_Detail add User_Name varchar(60) "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "update FI_Combine_Invoice_Detail set User_Name=''  where User_Name is null "
        ExecuteSQL(M_Sql_String, M_Value)
        Call M_Proc_Create_unique_guid_For_Table("FI_Combine_Invoice_Detail")

        '--Kill Cashier Login History 10-01-2020
        M_Sql_String = "SELECT TOP 1 Record_ID from FI_Kill_Cashier_Login_History "
        ' The last GetDataSet argument is False in this probe, where the other probes in this
        ' routine pass True.
        M_Table_Data_Set = GetDataSet(M_Sql_String, M_Value, "", False)
        If M_Value.Trim <> "" Then
            ' Record_ID is a plain int with no key, so this table does not enforce one row per
            ' record.
            M_Sql_String = "create table FI_Kill_Cashier_Login_History("

            M_Sql_String = M_Sql_String & "Record_ID int"
            M_Sql_String = M_Sql_String & ",User_ID int"
            M_Sql_String = M_Sql_String & ",User_Name VARCHAR(60)"
            M_Sql_String = M_Sql_String & ",StationID int"
            M_Sql_String = M_Sql_String & ",Station_Name VARCHAR(80)"
            M_Sql_String = M_Sql_String & ",Kill_By_Station_ID int"
            M_Sql_String = M_Sql_String & ",Kill_By_Station_Name varchar(60)"
            M_Sql_String = M_Sql_String & ",Kill_By_User_ID int"
            M_Sql_String = M_Sql_String & ",Kill_By_User_Name varchar(50)"
            ' Access gets a date column here; other databases get DateTime.
            If M_MS_Access_Database Then
                M_Sql_String = M_Sql_String & ",Kill_DateTime date"
            Else
                M_Sql_String = M_Sql_String & ",Kill_DateTime DateTime"

            End If
            M_Sql_String = M_Sql_String & ")"
            ExecuteSQL(M_Sql_String, M_Value)
            ' The one failure in this routine shown to the user: the error text from creating this
            ' table is displayed.
            If M_Value.Trim <> "" Then
                ' The answer from this YesNo dialog is not read, so either button leads to the
                ' same next step.
                Dim Frm_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, M_Value, "YesNo", True, 0, True)
                Frm_MsgBox.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                Frm_MsgBox.Dispose()
            End If
        End If
        ' Runs whether the create above happened, succeeded or failed.
        Call M_Proc_Create_unique_guid_For_Table("FI_Kill_Cashier_Login_History")
        '-- 05-02-2015
        Call M_Proc_Create_unique_guid_For_Table("KOT_PUNCH_RECORDS")
        '--
        '- 04-10-2020
        M_Sql_String = "select * into FI_Table_Change from FI_Split_Invoice where 1=-1"
        ' Same empty-copy step as for FI_Combine_Invoice: WHERE 1=-1 copies FI_Split_Invoice's
        ' columns and no rows, and it does so only on the start that creates the table.
        ExecuteSQL(M_Sql_String, M_Value)

        ' The two ref columns are dropped from the copy. On later starts both drops fail, because
        ' the columns are already gone.
        M_Sql_String = "alter table FI_Table_Change drop column Old_Ref_No "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_Table_Change drop column New_Ref_No "
        ExecuteSQL(M_Sql_String, M_Value)

        ' Invoice_No is a float, and the old and new table numbers are text of up to 60 characters
        ' each.
        M_Sql_String = "alter table FI_Table_Change add Invoice_No float"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_Table_Change add Old_Table_No varchar(60)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "alter table FI_Table_Change add New_Table_No varchar(60)"
        ExecuteSQL(M_Sql_String, M_Value)
        ' OrderType gets no default here.
        M_Sql_String = "alter table FI_Table_Change add OrderType int"
        ExecuteSQL(M_Sql_String, M_Value)

        ' The same retyping of the copied Event_DateTime column as on FI_Combine_Invoice.
        M_Sql_String = "alter table FI_Table_Change alter column Event_DateTime datetime"
        ExecuteSQL(M_Sql_String, M_Value)


        Call M_Proc_Create_unique_guid_For_Table("FI_Table_Change")

        '--
        M_Sql_String = "update mode_master set status='N' where mode_code in (5,6)"
        ' Runs on every start, after the mode seeds. So modes 5 and 6, Drive Through and Staff,
        ' are set back to N each time, even if someone has marked them A in the meantime.
        ExecuteSQL(M_Sql_String, M_Value)
        '---
        '-28-10-2020
        M_Sql_String = "ALTER TABLE FI_GRP_MASTER ADD Font_Size float"
        ' Font_Size is a float, which lets the backfill below store a fractional size.
        ExecuteSQL(M_Sql_String, M_Value)
        ' Existing groups get a font size of 8.5.
        M_Sql_String = "update FI_GRP_MASTER set Font_Size=8.5 where Font_Size is null "
        ExecuteSQL(M_Sql_String, M_Value)

        '-20-02-2021
        M_Sql_String = "alter table FI_Payment_Method_Master add Allowed_Mode_To varchar(25)"
        ' Allowed_Mode_To holds up to 25 characters and starts blank.
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Payment_Method_Master set Allowed_Mode_To='' where Allowed_Mode_To is null"
        ExecuteSQL(M_Sql_String, M_Value)

        '-25-03-2021
        M_Sql_String = "alter table FI_Table_Master add IOT int"
        ' IOT is an int that starts at 0 for existing tables.
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Table_Master set IOT =0 where IOT is null"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Defaults to Yes for company rows with no value.
        M_Sql_String = "alter table fi_Company_Master add Corporate_Rate_To_Default_Rate varchar(3)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update fi_Company_Master set Corporate_Rate_To_Default_Rate='Yes' where Corporate_Rate_To_Default_Rate is null "
        ExecuteSQL(M_Sql_String, M_Value)

        '-25-05-2021
        M_Sql_String = "alter table FI_StationMaster add  Last_Selected_Language int"
        ' Stations with no value get language 1.
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_StationMaster set Last_Selected_Language = 1 where Last_Selected_Language is null "
        ExecuteSQL(M_Sql_String, M_Value)

        '-11-08-2021
        M_Sql_String = "Create table Kitchen_Master_Station("
        ' One row per location, station and printer, as enforced by the composite primary key.
        M_Sql_String = M_Sql_String & " loc_code varchar(50) not null"
        M_Sql_String = M_Sql_String & ",Station_ID int not null"
        M_Sql_String = M_Sql_String & ",Printer_Name varchar(50) not null"
        ' Shared_Printer_Name is required but sits outside the key, so each location, station and
        ' printer row holds exactly one shared name.
        M_Sql_String = M_Sql_String & ",Shared_Printer_Name varchar(50) not null"
        M_Sql_String = M_Sql_String & " ,constraint PK_Kitchen_Master_Station primary key(loc_code,Station_ID,Printer_Name)"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Negative_Stock_Allowed defaults to Yes, while POP_UP_Required_For_Min_Stk_Lev, added
        ' just below, defaults to No.
        M_Sql_String = "alter table fi_company_master add Negative_Stock_Allowed varchar(3) "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update fi_company_master set Negative_Stock_Allowed='Yes' where Negative_Stock_Allowed is null  "
        ExecuteSQL(M_Sql_String, M_Value)

        '---
        M_Sql_String = "alter table fi_company_master add POP_UP_Required_For_Min_Stk_Lev varchar(3) "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update fi_company_master set POP_UP_Required_For_Min_Stk_Lev='No' where POP_UP_Required_For_Min_Stk_Lev is null  "
        ExecuteSQL(M_Sql_String, M_Value)


        '- 02-01-2021
        Call VersionHistory()

        'Import File
        M_Sql_String = "create table FI_Third_Party_Card_Master ("
        ' Card types are keyed by Card_Type_No, and each has a required name of up to 25
        ' characters.
        M_Sql_String = M_Sql_String & " Card_Type_No int not null"
        M_Sql_String = M_Sql_String & ",Card_Type_Name varchar(25) not null"
        M_Sql_String = M_Sql_String & " Constraint PK_FI_Third_Party_Card_Master primary key(Card_Type_No)"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        ' The same card number may appear under different card types and callers, because the key
        ' covers all three columns.
        M_Sql_String = "create table FI_Third_Party_Card_Detail ("
        M_Sql_String = M_Sql_String & " Card_No varchar(25) not null"
        M_Sql_String = M_Sql_String & ",Card_Type_No int not null"
        M_Sql_String = M_Sql_String & ",Caller_ID int not null"
        M_Sql_String = M_Sql_String & ",Expiry_dt datetime"        'optional
        M_Sql_String = M_Sql_String & ",constraint PK_FI_Third_Party_Card_Detail Primary key(Card_No,Card_Type_No,Caller_ID)"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)

        ' Active_InActive is a one-character flag. Existing payment methods get '1'.
        M_Sql_String = "alter table  FI_Payment_Method_Master add Active_InActive char(1)"
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_Payment_Method_Master set Active_InActive='1' where Active_InActive is null "
        ExecuteSQL(M_Sql_String, M_Value)

        ' Group Status holds up to 10 characters. Existing groups get Active.
        M_Sql_String = "alter table FI_GRP_MASTER add Status varchar(10) "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "update FI_GRP_MASTER set Status='Active' where Status is null"
        ExecuteSQL(M_Sql_String, M_Value)


        '--
        M_Sql_String = "alter table FI_StationMaster add Allow_1 char(1),Allow_2 char(1),Allow_3 char(1),Allow_4 char(1),Allow_5 char(1),Allow_6 char(1),Allow_7 char(1)"
        ' Seven one-character flags are added in one statement, and each is then filled with '1'
        ' by its own update below.
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Allow_1='1' where Allow_1 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_2='1' where Allow_2 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_3='1' where Allow_3 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_4='1' where Allow_4 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_5='1' where Allow_5 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_6='1' where Allow_6 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_7='1' where Allow_7 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '- 07-04-2021
        M_Sql_String = "alter table FI_StationMaster add Allow_8 char(1)"
        ' Allow_8 is added on its own, after the first seven flags.
        ExecuteSQL(M_Sql_String, M_Value)

        ' Allow_8 defaults to 0, unlike Allow_1 to Allow_7 and Allow_9, which default to 1.
        M_Sql_String = "Update FI_StationMaster set Allow_8='0' where Allow_8 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '- 11-01-2023
        M_Sql_String = "alter table FI_StationMaster add Allow_9 char(1)"
        ExecuteSQL(M_Sql_String, M_Value)
        M_Sql_String = "Update FI_StationMaster set Allow_9='1' where Allow_9 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "alter table FI_StationMaster add Image_Email_1 char(1),Image_Email_2 char(1),Image_Email_3 char(1),Image_Email_4 char(1),Image_Email_5 char(1),Image_Email_6 char(1)"
        ExecuteSQL(M_Sql_String, M_Value)

        ' The six image email flags all default to 0 for stations that have no value yet.
        M_Sql_String = "Update FI_StationMaster set Image_Email_1='0' where Image_Email_1 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Image_Email_2='0' where Image_Email_2 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Image_Email_3='0' where Image_Email_3 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Image_Email_4='0' where Image_Email_4 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Image_Email_5='0' where Image_Email_5 is null "
        ExecuteSQL(M_Sql_String, M_Value)

        M_Sql_String = "Update FI_StationMaster set Image_Email_6='0' where Image_Email_6 is null "
        ExecuteSQL(M_Sql_String, M_Value)
        '-
        M_Sql_String = "create table FI_Location_Department_Inventory_Handle( "
        ' One row per restaurant location, food department and item, as enforced by the composite
        ' primary key.
        M_Sql_String = M_Sql_String & " Rest_Loc_code varchar(25) not null"
        M_Sql_String = M_Sql_String & ",Food_Dept_Code int not null"
        M_Sql_String = M_Sql_String & ",itemid int not null"
        ' Ixbevo_Loc_code is required but sits outside the key, so each location, department and
        ' item row maps to exactly one value.
        M_Sql_String = M_Sql_String & ",Ixbevo_Loc_code varchar(20) not null"
        M_Sql_String = M_Sql_String & ",constraint  PK_FI_Location_Department_Inventory_Handle Primary key(Rest_Loc_code,Food_Dept_Code,itemid)"
        M_Sql_String = M_Sql_String & ")"
        ExecuteSQL(M_Sql_String, M_Value)
        Call HappyHourCreateModule()

    End Function
    '-----------------------------------------------------------------------------------------------------
    '=====================================================================================================

    ''' <summary>
    ''' The program's message box with an OK button, under its title.
    ''' </summary>
    Sub XX_Message(ByVal X_Text As String)
        ' The form is created, shown and disposed inside the With block, so no reference to it
        ' remains after the call. The blank third argument differs from the YesNo used for the
        ' Kill Cashier Login History error.
        With New MsgBoxThinkSoft(M_MsgBox_Title, X_Text, "", True, 0, True)
            ' ShowDialog blocks until the box is closed, and its result is not read.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Module
