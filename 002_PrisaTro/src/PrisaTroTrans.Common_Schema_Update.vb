' Upgrades a POS database in place by sending a long, fixed sequence of create, alter, insert and
' backfill statements through ExecuteSQL and GetDataSet, and every step reuses SQLstring,
' tmpSQLstring and RsTemp. Most steps pair an ALTER ... ADD with an UPDATE that fills only NULLs.
' A repeat run therefore fails harmlessly on the add and leaves stored values alone. A few steps
' first probe with a SELECT and act only when it fails or returns no rows. Three switches pick the
' SQL: the local-or-server argument, the Access or SQL Server database flags, and the MCB text
' read from the company master. The company location read at the start is reused for several later
' defaults, and many steps rely on an earlier step having added a column or table.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Object
Imports System.Math


Partial Public Class PrisaTroTrans
    ''' <summary>
    ''' Brings an existing database up to the current layout by running schema and backfill
    ''' statements one after another. Each statement's failure text comes back in tmpSQLstring, and
    ''' the code checks it only at a few points. A step that already took effect therefore just
    ''' fails and the run carries on, which lets the routine run again on a database that is already
    ''' upgraded. Pass True for a local terminal and False for a central server. False creates the
    ''' cashier log when it is missing and adds the server-only header columns. The two values also
    ''' build different unique indexes on the check-in tables.
    ''' </summary>
    Function CommonUpdate_IXBEVO_AND_TMATSHOSP(ByVal X_For_Local_POS_Application_Update As Boolean) As Boolean
        ' Holds one statement at a time. Every step overwrites it, so the Replace-based copies
        ' further down only ever work on the text of the statement just run.
        Dim SQLstring As String = ""
        ' Receives the failure text of each ExecuteSQL or GetDataSet call and is overwritten by
        ' the next call, so a test on it only describes the call just before it. The probes rely
        ' on it being empty after a success.
        Dim tmpSQLstring As String = ""
        ' Shared by every query. Each GetDataSet assignment replaces the previous DataSet, so any
        ' row value needed later must be copied out before the next query runs.
        Dim RsTemp As DataSet = New DataSet
        ' The function value is set here and no later line in this body assigns it again, so a
        ' caller receives False whenever the function returns normally.
        CommonUpdate_IXBEVO_AND_TMATSHOSP = False
        If X_For_Local_POS_Application_Update = True Then
        Else
        End If
        'Alter table FI_Cashier_IN_OUT_Log if it has an error with constraint PK_FI_Cashier_IN_OUT_R_Id_L_CODE
        Dim Tmp_LOC_Code As String = ""
        SQLstring = "SELECT LOC_CODE FROM FI_Company_MASTER"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' Rows(0) needs FI_Company_MASTER to hold at least one row, and only the first row's code
        ' is used. The value is reused further down as the default location for callers and
        ' packages.
        Tmp_LOC_Code = RsTemp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim
        ' Probe: if this select fails (tmpSQLstring not empty), Table_Grp_cd does not exist yet.
        ' The add and the backfill then run only on that first upgrade.
        SQLstring = "select top 1 Table_Grp_cd from FI_giishead_SETTLED"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Trim makes whitespace-only text count as success. Any other text, whatever the error, is
        ' taken to mean the column is missing and leads to the add and the backfill.
        If tmpSQLstring.Trim <> "" Then
            SQLstring = "alter table FI_giishead_SETTLED add Table_Grp_cd int "
            ' The result of this ALTER is not tested directly. The GetDataSet just below
            ' overwrites tmpSQLstring, so the next test reads the outcome of the min() query
            ' instead.
            ExecuteSQL(SQLstring, tmpSQLstring)
            ' Old orderType 1 bills take the lowest table group code. This happens only when that
            ' minimum is a number above 0. A NULL minimum, as with no tables, skips it.
            SQLstring = "select min(Table_Grp_cd) from FI_Table_Master"
            RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
            ' Both fills run only when the min() query succeeded. If it failed, existing rows keep
            ' a NULL Table_Grp_cd, and a later run does not retry, because the probe above then
            ' succeeds on the column that now exists.
            If tmpSQLstring.Trim = "" Then
                ' MIN without GROUP BY always yields exactly one row, even on an empty
                ' FI_Table_Master. Rows(0) therefore exists, and the no-data case arrives as
                ' DBNull.
                If IsDBNull(RsTemp.Tables(0).Rows(0).Item(0)) = False Then
                    ' Val reads the leading numeric part of the text. A minimum of 3 gives 3 and
                    ' passes. A minimum of 0 or below leaves the orderType 1 rows to the catch-all
                    ' fill that follows.
                    If Val(RsTemp.Tables(0).Rows(0).Item(0).ToString) > 0 Then
                        ' The minimum's text goes into the statement unquoted, so it has to be
                        ' plain digits. The Val test above checks only its leading numeric part.
                        SQLstring = "update FI_giishead_SETTLED set Table_Grp_cd =" & RsTemp.Tables(0).Rows(0).Item(0).ToString & " where orderType=1"
                        ExecuteSQL(SQLstring, tmpSQLstring)
                    End If
                End If

                ' Runs after the orderType update, so it only catches rows that update left NULL.
                ' Example: with a minimum group of 3, orderType 1 rows get 3 and all other rows
                ' get 0.
                SQLstring = "update FI_giishead_SETTLED set Table_Grp_cd =0 where Table_Grp_cd is null"
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If
        End If

        ' Only the central-server run creates the cashier log when the probe below fails.
        If X_For_Local_POS_Application_Update = False Then
            SQLstring = "select User_ID from FI_Cashier_IN_OUT_Log "
            RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
            ' Any failure, not only a missing table, leads to the CREATE. If the table does exist,
            ' the CREATE then fails in turn and nothing changes.
            If tmpSQLstring.Trim <> "" Then
                ' Worked first server run on a database without the log: this creates it with the
                ' single-column key PK_FI_Cashier_IN_OUT_R_Id, and the drop below removes that key
                ' straight away. The LOC_CODE probe then fails, so the column is added, filled and
                ' made part of the composite key.
                SQLstring = "create table FI_Cashier_IN_OUT_Log("
                SQLstring += " Record_ID int"
                SQLstring += ",User_ID int"
                SQLstring += ",StationID int"
                SQLstring += ",Cashier_IN_Datetime datetime"
                SQLstring += ",Cashier_IN_Amount float"
                SQLstring += ",Cashier_OUT_ID int"
                SQLstring += ",Cashier_OUT_Datetime datetime"
                SQLstring += ",Cashier_OUT_Amount float"
                SQLstring += ",constraint PK_FI_Cashier_IN_OUT_R_Id primary key(Record_ID)"
                SQLstring += ")"
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If
        End If
        ' Dropping the single-column key runs on every pass. Once the key is gone, or if the table
        ' is missing, the failure is ignored. It has to go before the composite key on Record_ID
        ' and LOC_CODE can be added below.
        SQLstring = "alter table FI_Cashier_IN_OUT_Log drop constraint PK_FI_Cashier_IN_OUT_R_Id"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' A failing select means LOC_CODE does not exist yet. The column is then added, filled and
        ' keyed only on that first pass.
        SQLstring = "SELECT TOP 1 LOC_CODE FROM FI_Cashier_IN_OUT_Log "
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        If tmpSQLstring.Trim <> "" Then

            SQLstring = "alter table FI_Cashier_IN_OUT_Log add LOC_CODE VARCHAR(25) "
            ' The width here must match the varchar(25) in the NOT NULL change below, because that
            ' ALTER COLUMN restates the full type and would resize the column otherwise.
            ExecuteSQL(SQLstring, tmpSQLstring)
            ' M_MS_Access_Database picks the Access dialect for the backfill. Every other case,
            ' not only SQL Server, takes the UPDATE ... FROM form in the Else branch.
            If M_MS_Access_Database = True Then
                ' Access has no UPDATE ... FROM, so the join is written in its comma form. The SQL
                ' Server branch below does the same fill with UPDATE ... FROM.
                SQLstring = "UPDATE FI_Cashier_IN_OUT_Log, FI_Payment_SETTLED  SET FI_Cashier_IN_OUT_Log.LOC_CODE =FI_Payment_SETTLED.LOC_CODE"
                SQLstring += "  WHERE FI_Cashier_IN_OUT_Log.RECORD_ID = FI_Payment_SETTLED.Record_ID_FI_Cashier_IN_OUT_Log "
                ExecuteSQL(SQLstring, tmpSQLstring)
                Dim Tmp_LOC_Code1 As String = ""
                SQLstring = "SELECT LOC_CODE FROM FI_Company_MASTER"
                RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
                ' This is the same query that filled Tmp_LOC_Code at the start, so both read the
                ' first company row, and Rows(0) again needs that row to exist.
                Tmp_LOC_Code1 = RsTemp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim
                ' Log rows with no matching payment get the company's own location code, so none
                ' stays NULL on Access.
                SQLstring = "UPDATE FI_Cashier_IN_OUT_Log SET LOC_CODE='" & Tmp_LOC_Code1.Trim & "' WHERE LOC_CODE IS NULL"
                ExecuteSQL(SQLstring, tmpSQLstring)
            Else
                SQLstring = " UPDATE FI_Cashier_IN_OUT_Log "
                SQLstring += " set FI_Cashier_IN_OUT_Log.LOC_CODE = FI_Payment_SETTLED.LOC_CODE"
                SQLstring += " FROM FI_Payment_SETTLED"
                SQLstring += " WHERE FI_Cashier_IN_OUT_Log.RECORD_ID = FI_Payment_SETTLED.Record_ID_FI_Cashier_IN_OUT_Log "
                ' When several payment rows point at one log record with different LOC_CODE
                ' values, SQL Server applies one of them with no defined choice. Either way the
                ' log row ends with a single location.
                ExecuteSQL(SQLstring, tmpSQLstring)
                ' Log rows with no matching payment fall back to the company location read at the
                ' start. Example: a log record 7 with no payments gets Tmp_LOC_Code, while a
                ' record 8 paid at location 'B' keeps 'B' from the join above.
                SQLstring = "UPDATE FI_Cashier_IN_OUT_Log SET LOC_CODE='" & Tmp_LOC_Code.Trim & "' WHERE LOC_CODE IS NULL"
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If

            ' A column must be NOT NULL before it can be part of a primary key. Any row still NULL
            ' at this point makes this change fail, and the key below then fails as well.
            SQLstring = "alter table FI_Cashier_IN_OUT_Log alter column loc_code varchar(25) not null "
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' With LOC_CODE in the key, the same Record_ID may appear once per location.
            SQLstring = "alter table FI_Cashier_IN_OUT_Log add constraint PK_FI_Cashier_IN_OUT_R_Id_L_CODE PRIMARY KEY(Record_ID,LOC_CODE)"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If
        SQLstring = "alter table FI_Cashier_IN_OUT_Log add Other_Pay_Rec_Amount float"
        ' No probe guards this add, so from the second run on it fails, and only the NULL fill
        ' that follows has any effect.
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Pattern used throughout: add the column, then fill only the rows where it is NULL. A
        ' later run therefore never overwrites values already set.
        SQLstring = "update FI_Cashier_IN_OUT_Log set Other_Pay_Rec_Amount = 0 where Other_Pay_Rec_Amount is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The column is added at 60 and then widened to 100. The widen step must follow the add
        ' because it needs the column to exist. On a later run the add fails and only the widen
        ' applies.
        SQLstring = "alter table FI_giishead add Bill_Note varchar(60) null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_giishead_SETTLED add Bill_Note varchar(60) null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_giishead alter column Bill_Note varchar(100) null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_giishead_SETTLED alter column Bill_Note varchar(100) null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Company flags are stored as the text 'Yes' or 'No' in a varchar(5). Existing company
        ' rows start with KOT_REQUIRED on and, just below, with Deno_REQUIRED off.
        SQLstring = "alter table FI_Company_MASTER add KOT_REQUIRED varchar(5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update  FI_Company_MASTER set KOT_REQUIRED='Yes' where KOT_REQUIRED is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Company_MASTER add Deno_REQUIRED varchar(5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update  FI_Company_MASTER set Deno_REQUIRED='No' where Deno_REQUIRED is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Company_MASTER add loc_name varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Locations without a name show their code as the name.
        SQLstring = "update  FI_Company_MASTER set loc_name=loc_code where loc_name is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' A failing select means the denomination table is missing. It is created and seeded only
        ' on that pass, so later runs never add the seed rows again.
        SQLstring = "select top 1 * from Curr_Deno_Mast"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        If tmpSQLstring.Trim <> "" Then
            ' Curr_Notes is both the only column and the key, so each note value can be listed
            ' once. The seeding call right after expects the table to have just been created
            ' empty.
            SQLstring = "create table Curr_Deno_Mast(Curr_Notes float, constraint PK_Curr_NOTES primary key(Curr_Notes) )"
            ExecuteSQL(SQLstring, tmpSQLstring)
            Curr_Deno_Mast_UAE()
        End If
        ' Added at 100, blanked, then widened to 225. The order is the same for the OUT column
        ' below.
        SQLstring = "alter table FI_Cashier_IN_OUT_Log add Cashier_IN_Denominations varchar(100)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Blanking between the add and the widen gives rows that existed when the column appeared
        ' '' rather than NULL. Each later run also blanks any NULLs written since.
        SQLstring = "UPDATE FI_Cashier_IN_OUT_Log set Cashier_IN_Denominations='' where Cashier_IN_Denominations is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Cashier_IN_OUT_Log alter column Cashier_IN_Denominations varchar(225)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Cashier_IN_OUT_Log add Cashier_OUT_Denominations varchar(100)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "UPDATE FI_Cashier_IN_OUT_Log set Cashier_OUT_Denominations='' where Cashier_OUT_Denominations is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Cashier_IN_OUT_Log alter column Cashier_OUT_Denominations varchar(225)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Runs on every pass with no probe and restates Product_Mode as varchar(15) each time,
        ' whatever its width was before.
        SQLstring = "alter table FI_Itmmast alter column Product_Mode varchar(15) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD add CTRN INT"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Bills that existed before CTRN get 1. The fill is not limited to the first pass, so rows
        ' written later with CTRN left NULL are also set to 1 on the next run.
        SQLstring = "update FI_GIISHEAD set CTRN=1 WHERE CTRN IS NULL"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Access and SQL Server get their own type name for the timestamp column. The same split
        ' repeats for the other new tables below.
        If M_MS_Access_Database = True Then
            ' Of the four log tables created here, this is the only one not passed to
            ' M_Proc_Create_unique_guid_For_Table afterwards. None of the four declares a primary
            ' key.
            SQLstring = "create table KOT_PUNCH_RECORDS (KOT_NO INT,BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATE)"
        Else
            SQLstring = "create table KOT_PUNCH_RECORDS (KOT_NO INT,BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATETIME)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Access_Database = True Then
            SQLstring = "create table RECEIPT_REPRINT_RECORDS (BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATE)"
        Else
            SQLstring = "create table RECEIPT_REPRINT_RECORDS (BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATETIME)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Called on every run after the create attempt, whether that attempt made the table or
        ' failed because it already exists. It therefore also reaches tables created by earlier
        ' runs.
        M_Proc_Create_unique_guid_For_Table("RECEIPT_REPRINT_RECORDS")


        If M_MS_Access_Database = True Then
            SQLstring = "create table BILL_PRINT_RECORDS (BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),STATION_ID INT,STATION_NAME VARCHAR(100),DATE_AND_TIME DATE)"
        Else
            SQLstring = "create table BILL_PRINT_RECORDS (BILL_NO INT,PRINTER_NAME VARCHAR(100),COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),STATION_ID INT,STATION_NAME VARCHAR(100),DATE_AND_TIME DATETIME)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        M_Proc_Create_unique_guid_For_Table("BILL_PRINT_RECORDS")

        If M_MS_Access_Database = True Then
            SQLstring = "create table CASH_DRAWER_OPEN_HISOTRY (COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATE)"
        Else
            SQLstring = "create table CASH_DRAWER_OPEN_HISOTRY (COMP_NAME VARCHAR(50),USER_NAME VARCHAR(50),DATE_AND_TIME DATETIME)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        M_Proc_Create_unique_guid_For_Table("CASH_DRAWER_OPEN_HISOTRY")
        Update_Appointment_Schedule_Setting()
        ' The reference column goes on the open and settled detail tables with no fill, so
        ' existing lines keep NULL in it.
        SQLstring = "ALTER TABLE FI_GIISFTR ADD IXBEVO_REF_NO VARCHAR(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "ALTER TABLE FI_GIISFTR_SETTLED ADD IXBEVO_REF_NO VARCHAR(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            SQLstring = "ALTER TABLE FI_GIISFTR_RM_CONSUMPTION ADD REF_DATE DATE"
        Else
            SQLstring = "ALTER TABLE FI_GIISFTR_RM_CONSUMPTION ADD REF_DATE DATETIME"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Day and month are both 01, so the literal reads the same under day-first and month-first
        ' date settings.
        SQLstring = "UPDATE FI_GIISFTR_RM_CONSUMPTION SET REF_DATE='01/01/2000' WHERE REF_DATE IS NULL"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Server-only bill columns. A local terminal run leaves FI_GIISHEAD and FI_GIISFTR without
        ' them.
        If X_For_Local_POS_Application_Update = False Then
            ' These four header columns and the detail column below get no fill, so existing
            ' server rows hold NULL in them until other code writes them.
            SQLstring = "alter table FI_GIISHEAD ADD Imported_Server_Date DATETIME "
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISHEAD ADD Record_ID_FI_Cashier_IN_OUT_Log FLOAT"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISHEAD ADD Cashier_Settled_Date DATETIME"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISHEAD ADD Settle_DT DATETIME"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table FI_GIISFTR ADD Record_ID_FI_Cashier_IN_OUT_Log FLOAT"
            ExecuteSQL(SQLstring, tmpSQLstring)

        End If
        ' The deleted-item log has no key, so rows are told apart only by their values. The table
        ' is passed to M_Proc_Create_unique_guid_For_Table right after it is created.
        SQLstring = "create table FI_DELETED_ITEM_BF_SAVE("
        SQLstring += " LOC_CODE VARCHAR(40)"
        SQLstring += ",ITEMID FLOAT"
        SQLstring += ",ITEM_DESC VARCHAR(100)"
        SQLstring += ",QTY       FLOAT"
        SQLstring += ",RATE      FLOAT"
        SQLstring += ",USER_ID   FLOAT"
        SQLstring += ",USER_NAME VARCHAR(60)"
        ' Only the Punch_DT type depends on the engine. The rest of the column list is shared text
        ' for both.
        If M_MS_Access_Database = True Then
            SQLstring += ",Punch_DT date"
        Else
            SQLstring += ",Punch_DT datetime"
        End If

        SQLstring += ",Station_ID float"
        SQLstring += ",Station_Name varchar(100)"
        SQLstring += ",Button_Pressed varchar(100)"
        SQLstring += ",ComputerName varchar(100)"
        SQLstring += ",ComputerIP varchar(100)"
        SQLstring += ", MAC_ADDRESS varchar(100)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        M_Proc_Create_unique_guid_For_Table("FI_DELETED_ITEM_BF_SAVE")
        ' Only SQL Server moves ITEM_DESC to nvarchar. On Access the column stays as created
        ' above.
        If M_MS_Sql_Database = True Then
            SQLstring = "alter table FI_DELETED_ITEM_BF_SAVE alter column ITEM_DESC nvarchar(100)"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_CORPORATE varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' All six Credit_to_ columns get the same literal, written with a trailing space inside
        ' the quotes. The text is used exactly as given and is not interpreted here.
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_CORPORATE='00043 ' where Credit_to_CORPORATE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_DINEIN varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_DINEIN='00043 ' where Credit_to_DINEIN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)


        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_COUNTER varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_COUNTER='00043 ' where Credit_to_COUNTER is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_DELIVERY varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_DELIVERY='00043 ' where Credit_to_DELIVERY is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_STAFF varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_STAFF='00043 ' where Credit_to_STAFF is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_DRIVERTH varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_DRIVERTH='00043 ' where Credit_to_DRIVERTH is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' PAY08 to PAY15, eight columns, follow the add-then-blank pattern with ''. Each pair is
        ' independent, so one add that fails does not stop the others.
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY08 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY08='' where PAY08 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)


        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY09 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY09='' where PAY09 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY10 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY10='' where PAY10 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY11 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY11='' where PAY11 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY12 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY12='' where PAY12 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY13 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY13='' where PAY13 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY14 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY14='' where PAY14 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add PAY15 varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY15='' where PAY15 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' All four flags are added in one statement, so they appear together or not at all. The
        ' updates below only fill NULLs.
        SQLstring = "alter table FI_SmartReports_Email_Detail add Send_Cashier_Closing varchar(3),Send_Item_Summary varchar(3),Send_Deleted_Items varchar(3),Send_Service_Summary varchar(3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_SmartReports_Email_Detail set Send_Cashier_Closing ='Yes' where Send_Cashier_Closing is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_SmartReports_Email_Detail set Send_Item_Summary  ='Yes' where Send_Item_Summary  is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_SmartReports_Email_Detail set Send_Deleted_Items  ='Yes' where Send_Deleted_Items  is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_SmartReports_Email_Detail set Send_Service_Summary  ='Yes' where Send_Service_Summary  is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Access_Database = True Then
            ' Access takes memo for long text, while SQL Server gets varchar(5000).
            SQLstring = "create table FI_Finger_Print(User_ID int,FP_Data memo)"
        Else
            SQLstring = "create table FI_Finger_Print(User_ID int,FP_Data varchar(5000))"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The settled header gets the column before the open header. Each table is filled with ''
        ' right after its own add, so a failure on one table does not affect the other.
        SQLstring = "alter table  FI_GIISHEAD_SETTLED add  IXBEVO_REF_NO_SI_NO varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD_SETTLED set IXBEVO_REF_NO_SI_NO='' where IXBEVO_REF_NO_SI_NO is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table  FI_GIISHEAD add  IXBEVO_REF_NO_SI_NO varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD set IXBEVO_REF_NO_SI_NO='' where IXBEVO_REF_NO_SI_NO is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Company_MASTER add Bill_Receipt_Print_Style varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' 'ItemSummary' is 11 characters and fits the varchar(15) column.
        SQLstring = "update FI_Company_MASTER set Bill_Receipt_Print_Style='ItemSummary' where Bill_Receipt_Print_Style is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_StationMaster add Default_PassWord_Screen varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' An empty string counts as unset here as well as NULL.
        SQLstring = "update FI_StationMaster set Default_PassWord_Screen ='Key Pad' where (Default_PassWord_Screen is null or Default_PassWord_Screen='') "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Both station counters start at 0 on every station row that has them NULL, and later runs
        ' fill any NULLs written since.
        SQLstring = "alter table FI_StationMaster add MESS_MBR int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_StationMaster set MESS_MBR = 0 where MESS_MBR is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_StationMaster add MESS_RPB int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_StationMaster set MESS_RPB = 0 where MESS_RPB is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Amount is decimal(18,3), so it keeps three decimals, for example 12.345, and rounds a
        ' fourth. Debit_Credit holds a single character. Record_ID alone is the key, so IDs must
        ' be unique across all customers and transaction types.
        SQLstring = "Create table FI_TRANS_RECORDS ("
        SQLstring += " Record_ID INT"
        SQLstring += ",Ref_ID Int"
        SQLstring += ",Customer_ID INT"
        SQLstring += ",Amount decimal(18,3)"
        SQLstring += ",Debit_Credit char(1)"
        SQLstring += ",Trans_Type_ID	int"
        SQLstring += ",Trans_Type_Name varchar(50)"
        SQLstring += ",Remarks varchar(200)"
        SQLstring += ",Constraint PK_FI_TRANS_RECORDS_Recd primary key(Record_ID) "
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The check-in table carries its matching check-out's TransID and time, while the
        ' check-out table stands alone. Neither has a primary key, so uniqueness comes only from
        ' the indexes built below.
        SQLstring = "Create table User_Check_IN("
        SQLstring += " loc_code varchar(40)"
        SQLstring += ",TransID int"
        SQLstring += ",user_id int"
        SQLstring += ",user_name varchar(40)"
        SQLstring += ",StationID int"
        SQLstring += ",StationName varchar(50)"
        SQLstring += ",Check_IN_DT datetime"
        SQLstring += ",TransID_Check_OUT int"
        SQLstring += ",Check_OUT_DT datetime"
        SQLstring += ",Computer_Name varchar(50)"
        SQLstring += ",MAC_ADDRESS varchar(50)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Create table User_Check_OUT("
        SQLstring += " loc_code varchar(40)"
        SQLstring += ",TransID int"
        SQLstring += ",User_ID int"
        SQLstring += ",user_name varchar(40)"
        SQLstring += ",StationID int"
        SQLstring += ",StationName varchar(50)"
        SQLstring += ",Check_OUT_DT datetime"
        SQLstring += ",Computer_Name varchar(50)"
        SQLstring += ",MAC_ADDRESS varchar(50)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Both user_name columns are created at varchar(40) and then changed to nvarchar(60) on
        ' every run, so new and older tables end at the wider Unicode type.
        SQLstring = "alter table User_Check_IN alter column user_name nvarchar(60) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table User_Check_OUT alter column user_name nvarchar(60) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' A local terminal keeps TransID unique on its own. On the server TransID only has to be
        ' unique within a location, so the index there includes LOC_CODE.
        If X_For_Local_POS_Application_Update = True Then
            ' If rows with a repeated TransID already exist, the unique index cannot be built. The
            ' failure is ignored, and the table stays without the index.
            SQLstring = "CREATE UNIQUE INDEX IDX_User_Check_IN_01 ON User_Check_IN(TransID) "
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "CREATE UNIQUE INDEX IDX_User_Check_OUT_01 ON User_Check_OUT(TransID) "
            ExecuteSQL(SQLstring, tmpSQLstring)
        Else
            SQLstring = "CREATE UNIQUE INDEX IDX_User_Check_IN_02 ON User_Check_IN(LOC_CODE,TransID) "
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "CREATE UNIQUE INDEX IDX_User_Check_OUT_02 ON User_Check_OUT(LOC_CODE,TransID) "
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If


        ' Both counter tables start empty, with no seed row and no key. This code inserts nothing
        ' into them.
        SQLstring = "create table  FI_LAST_REF_NO_CHECK_IN (LAST_REF_NO INT)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create table  FI_LAST_REF_NO_CHECK_OUT (LAST_REF_NO INT)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_ITMMAST ADD Modifier_Exist varchar(1)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Both NULL and empty values end up as 'N'.
        SQLstring = "update FI_ITMMAST set Modifier_Exist='N' where Modifier_Exist is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_ITMMAST set Modifier_Exist='N' where Modifier_Exist=''"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The three new FI_PAY_REC_OTHERS columns get no fill, so existing rows hold NULL in them.
        SQLstring = "alter table  FI_PAY_REC_OTHERS add loc_code varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table  FI_PAY_REC_OTHERS add Station_ID int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table  FI_PAY_REC_OTHERS add Station_Name varchar(75)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Disc_Per is text of up to ten characters, not a number. Old bills on both header tables
        ' get ''.
        SQLstring = "alter table FI_GIISHEAD add Disc_Per varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD set Disc_Per='' where Disc_Per is null  "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_giishead_SETTLED add Disc_Per varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_giishead_SETTLED set Disc_Per='' where Disc_Per is null  "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_caller_master add Status int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Existing callers are set to Status 1. Callers added later with a NULL Status are set the
        ' same way on the next run.
        SQLstring = "update fi_caller_master set Status=1 where Status is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            SQLstring = "alter table fi_caller_master add Fix_Per_Discount double"
        Else
            ' decimal(8,2) holds values up to 999999.99 with two decimals. Access gets double
            ' instead.
            SQLstring = "alter table fi_caller_master add Fix_Per_Discount decimal(8,2)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_caller_master set Fix_Per_Discount=0 where Fix_Per_Discount is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_caller_master add C_date datetime"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Existing callers get the server time of this upgrade as their creation date.
        SQLstring = "update fi_caller_master set C_date='" & M_Proc_Get_Server_Date_Time() & "' where C_date is null"
        ' The date text goes inside quotes exactly as M_Proc_Get_Server_Date_Time returns it, so
        ' its format must be one the database parses. Every NULL row gets the same moment.
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_caller_master add C_UserID int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_caller_master set C_UserID = 0 where C_UserID is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_caller_master add C_UserName varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_caller_master set C_UserName ='Blank' where C_UserName is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_caller_master add POS_Loc_Code varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Existing callers get the company location read at the start.
        SQLstring = "update fi_caller_master set POS_Loc_Code ='" & Tmp_LOC_Code.Trim & "' where POS_Loc_Code is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Same empty SELECT INTO as above, making a history table shaped like the caller master.
        ' It runs after the caller columns added above, so the copy includes them. Columns added
        ' to fi_caller_master after the first run are not added to fi_caller_master_HS.
        SQLstring = "select * into  fi_caller_master_HS FROM fi_caller_master WHERE 1=-1"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' All HS_ columns are added in one statement, so they appear together or not at all.
        SQLstring = "alter table fi_caller_master_HS add  "
        SQLstring += "  HS_Action_No float"
        SQLstring += " ,HS_Action_Mode char(20)"
        SQLstring += " ,HS_Computer_Name char(40)"
        SQLstring += " ,HS_Computer_IP char(15)"
        SQLstring += " ,HS_Computer_MAC_ID char(25)"
        SQLstring += " ,HS_Window_User_Name char(40)"
        SQLstring += " ,HS_IXBEVO_User_Name char(40)"

        If M_MS_Access_Database = True Then
            ' Only the two date columns depend on the engine. The HS_ text columns are fixed-width
            ' char, so stored values are padded with spaces to their declared length.
            SQLstring += " ,HS_TRANS_CLIENTPC_DATE DATE"
            SQLstring += " ,HS_TRANS_DEFAULT_DATE DATE"
        Else
            SQLstring += " ,HS_TRANS_CLIENTPC_DATE DATETIME"
            SQLstring += " ,HS_TRANS_DEFAULT_DATE DATETIME"
        End If

        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table Fi_StationMaster add DineIN_LogOff varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update Fi_StationMaster set DineIN_LogOff='Auto' where DineIN_LogOff is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Itmmast add  Change_Name_Allow varchar(10) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Itmmast set Change_Name_Allow='No' where Change_Name_Allow is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Access_Database = True Then
            ' The settled detail gets DISCOUNT_FACTOR as decimal(10,3) on SQL Server, which holds
            ' up to 9999999.999, and as double on Access. The settled header below gets float on
            ' both engines. Neither column is filled.
            SQLstring = "alter table fi_giisftr_settled add DISCOUNT_FACTOR double"
        Else
            SQLstring = "alter table fi_giisftr_settled add DISCOUNT_FACTOR decimal(10,3)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            SQLstring = "alter table fi_giishead_settled add DISCOUNT_FACTOR float"
        Else
            SQLstring = "alter table fi_giishead_settled add DISCOUNT_FACTOR float"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "Alter table FI_Company_MASTER add ZeroValueRequired varchar(5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Unlike most fills, this one also replaces an empty string, so both '' and NULL become
        ' 'No'.
        SQLstring = "update FI_Company_MASTER set ZeroValueRequired='No' where ZeroValueRequired is null OR ZeroValueRequired=''"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Alter table FI_Company_MASTER add Second_Language varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Existing company rows get the text 'Arabic' as their second language. The value is only
        ' stored here and not used.
        SQLstring = "update FI_Company_MASTER set Second_Language='Arabic' where Second_Language is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr add "
        ' The table name sits in the shared prefix, and only the column definition depends on the
        ' engine. NVARCHAR lets SQL Server keep non-Latin remark text.
        If M_MS_Access_Database = True Then
            SQLstring += " Item_Return_Remark VARCHAR(100) null "
        Else
            SQLstring += " Item_Return_Remark NVARCHAR(100) null "
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set Item_Return_Remark='' where Item_Return_Remark is null  "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giisftr_settled add "
        If M_MS_Access_Database = True Then
            SQLstring += " Item_Return_Remark VARCHAR(100) null "
        Else
            SQLstring += " Item_Return_Remark NVARCHAR(100) null "
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set Item_Return_Remark='' where Item_Return_Remark is null  "
        ExecuteSQL(SQLstring, tmpSQLstring)
        UPDATE_KOT_MONITOR_SYSTEM()
        UPDATE_ISSUE_COUPON_SYSTEM()
        ' If no group is flagged 'N' yet, every group except code '00001' is switched to 'N'. Once
        ' any 'N' exists this step does nothing.
        SQLstring = "select top 1 grp_cd from fi_grp_master where GROUP_YN='N' order by grp_cd"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' Example: groups '00001', '00002' and '00003' all flagged 'Y' give an empty result, so
        ' '00002' and '00003' become 'N' and '00001' keeps 'Y'.
        If RsTemp.Tables(0).Rows.Count = 0 Then
            SQLstring = "update fi_grp_master set group_yn='N' where grp_cd <> '00001'"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If
        SQLstring = "alter table FI_StationMaster add Additional_Billing_Printer_COUNTER varchar(100)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' 'NA' is the literal written into both extra printer columns for stations that have no
        ' value yet.
        SQLstring = "UPDATE FI_StationMaster set Additional_Billing_Printer_COUNTER='NA' where Additional_Billing_Printer_COUNTER is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_StationMaster add Additional_Billing_Printer_DELIVERY varchar(100)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "UPDATE FI_StationMaster set Additional_Billing_Printer_DELIVERY='NA' where Additional_Billing_Printer_DELIVERY is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The security log has no key. It is handed to M_Proc_Create_unique_guid_For_Table
        ' straight after, like the other logs above.
        SQLstring = "create table FI_Security_OPEN(Loc_code varchar(50),User_ID int,User_Name varchar(60),Right_ID int,Action_DT datetime,Station_ID int,Station_Name varchar(60))"
        ExecuteSQL(SQLstring, tmpSQLstring)
        M_Proc_Create_unique_guid_For_Table("FI_Security_OPEN")
        ' A second ALTER covers a FI_Security_OPEN that already existed before these two columns
        ' were introduced.
        SQLstring = "alter table FI_Security_OPEN add Requested_User_ID int,Requested_User_Name nvarchar(60) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Security_OPEN set Requested_User_ID =0 where Requested_User_ID is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The name is filled with a single space rather than an empty string, while the ID gets 0.
        SQLstring = "update FI_Security_OPEN set Requested_User_Name =' ' where Requested_User_Name is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_company_master add Type_OF_Business varchar(20)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_company_master set Type_OF_Business='Restaurant' where Type_OF_Business is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' SQL Server only. These date columns are changed to datetime in both the open and the
        ' settled tables.
        If M_MS_Sql_Database = True Then
            ' ALTER COLUMN converts the stored values to datetime. If any value cannot convert,
            ' that change fails, the column keeps its old type and the run goes on.
            SQLstring = "alter table fi_giishead alter column ref_date datetime"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table fi_giishead_settled alter column ref_date datetime"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table fi_giisftr alter column FTR_REF_DATE datetime"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table fi_giisftr_settled alter column FTR_REF_DATE datetime"
            ExecuteSQL(SQLstring, tmpSQLstring)

        End If


        SQLstring = "alter table fi_giisftr add unique_ID varchar(40)"
        ' unique_ID is varchar(40) and starts NULL on every existing line. The backfill below then
        ' gives each such line a value.
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Every row needs a non-empty unique_id before the unique index below is built. NULL or
        ' empty values on more than one row would stop the index from being created.
        SQLstring = "select unique_id,ref_no,record_no from fi_giisftr where (unique_id is null) or (unique_id='')"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' A count of 0 skips the loop. From the second run on, only lines still lacking an ID are
        ' returned.
        If RsTemp.Tables(0).Rows.Count > 0 Then
            For pub_i As Long = 0 To RsTemp.Tables(0).Rows.Count - 1
                ' One UPDATE per row, located by ref_no and Record_no. That pair must pick out a
                ' single row. If it matches several, they all get the same ID and the index below
                ' cannot be built. Both values go into the statement unquoted, so they must be
                ' numeric.
                SQLstring = "update fi_giisftr set unique_id='" & M_Proc_Get_Unique_ID_for_fi_giisftr() & "' where ref_no=" & RsTemp.Tables(0).Rows(pub_i).Item("ref_no").ToString.Trim & " and Record_no= " & RsTemp.Tables(0).Rows(pub_i).Item("Record_no").ToString.Trim
                ' M_Proc_Get_Unique_ID_for_fi_giisftr is called once per row while the statement
                ' text is built, so each row receives the value from its own call.
                ExecuteSQL(SQLstring, tmpSQLstring)
            Next pub_i
        End If

        ' This runs only after the backfill above. From the second run on, the index already
        ' exists and the reply is expected, so it is not shown. SQL Server and Access word that
        ' reply differently, hence the two texts matched below. Any other failure is shown to the
        ' user.
        SQLstring = "create unique index IDX_U_fi_giisftr_unique_id on fi_giisftr(unique_id)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Empty text means the index was built on this run. Otherwise the wording of the message
        ' decides whether the user sees it.
        If tmpSQLstring.Trim <> "" Then
            If M_MS_Sql_Database = True Then
                ' InStr returns 0 when the phrase is absent, so the dialog appears only for
                ' failures other than an index that already exists.
                If InStr(tmpSQLstring, "There is already an index on") = 0 Then
                    ' ShowDialog blocks until the user closes the box, so the upgrade pauses here.
                    ' Dispose then frees the form, and the run carries on with the next step.
                    Dim MsgBoxDormeFen As New MsgBoxThinkSoft(M_MsgBox_Title, tmpSQLstring, "", True)
                    MsgBoxDormeFen.ShowDialog()
                    MsgBoxDormeFen.Dispose()
                End If
            Else
                If InStr(tmpSQLstring, "already has an index named") = 0 Then
                    Dim MsgBoxDormeFen As New MsgBoxThinkSoft(M_MsgBox_Title, tmpSQLstring, "", True)
                    MsgBoxDormeFen.ShowDialog()
                    MsgBoxDormeFen.Dispose()
                End If

            End If
        End If

        SQLstring = "alter table fi_giisftr_settled add unique_ID varchar(40)"
        ' The settled detail gets unique_ID with no backfill and no unique index, so its values
        ' may be NULL or repeated.
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Company_MASTER add TAX_Country varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' 'NA' matches neither country tested below. A database whose TAX_Country was only just
        ' added therefore gets no FI_TAX_NAME rows on this run.
        SQLstring = "UPDATE FI_Company_MASTER SET  TAX_Country='NA' WHERE TAX_Country IS NULL"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create table FI_TAX_NAME(TAX_TEXT VARCHAR(10),TAX_NAME VARCHAR(50))"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Tax names are seeded by country, taken from the first company row, trimmed and
        ' upper-cased. INDIA gets TAX1 and TAX2. U.A.E. gets TAX1 only and loses any TAX2 row. Any
        ' other country is left as it is. Each insert first checks for its row because FI_TAX_NAME
        ' has no key to stop duplicates.
        SQLstring = "SELECT TAX_Country FROM FI_Company_MASTER"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' The whole seeding step is skipped when reading TAX_Country fails, which includes the
        ' case where its add above also failed.
        If tmpSQLstring.Trim = "" Then
            Dim Pub_X1 As String = ""
            Pub_X1 = RsTemp.Tables(0).Rows(0).Item(0).ToString.Trim
            ' Example: a stored ' u.a.e. ' becomes 'U.A.E.' after Trim and ToUpper and takes the
            ' U.A.E. branch. 'UAE' without the dots matches neither branch and leaves the table
            ' unchanged.
            Pub_X1 = Pub_X1.ToUpper
            If Pub_X1 = "INDIA" Then
                SQLstring = "SELECT TAX_TEXT FROM  FI_TAX_NAME  WHERE TAX_TEXT='TAX1'"
                RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
                If RsTemp.Tables(0).Rows.Count = 0 Then
                    SQLstring = "INSERT INTO FI_TAX_NAME(TAX_TEXT,TAX_NAME) VALUES('TAX1','TAX1') "
                    ExecuteSQL(SQLstring, tmpSQLstring)
                End If
                SQLstring = "SELECT TAX_TEXT FROM  FI_TAX_NAME  WHERE TAX_TEXT='TAX2'"
                RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
                If RsTemp.Tables(0).Rows.Count = 0 Then
                    SQLstring = "INSERT INTO FI_TAX_NAME(TAX_TEXT,TAX_NAME) VALUES('TAX2','TAX2') "
                    ExecuteSQL(SQLstring, tmpSQLstring)
                End If
            End If
            If Pub_X1 = "U.A.E." Then
                SQLstring = "SELECT TAX_TEXT FROM  FI_TAX_NAME  WHERE TAX_TEXT='TAX1'"
                RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
                If RsTemp.Tables(0).Rows.Count = 0 Then
                    SQLstring = "INSERT INTO FI_TAX_NAME(TAX_TEXT,TAX_NAME) VALUES('TAX1','TAX1') "
                    ExecuteSQL(SQLstring, tmpSQLstring)
                End If
                ' On a U.A.E. database this runs every time, so a TAX2 row added by other means is
                ' removed again on the next upgrade.
                SQLstring = "DELETE FI_TAX_NAME WHERE TAX_TEXT='TAX2'"
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If

        End If
        ' The three tax columns are added together, as one statement, on each of the three tables.
        SQLstring = "ALTER TABLE FI_ITMMAST ADD "
        SQLstring += " TAX1 DECIMAL(18,3)"
        SQLstring += ",TAX2 DECIMAL(18,3)"
        SQLstring += ",TAX_Price_Mode Varchar(10)"
        ' Because the three columns come in one statement, a table that already has any one of
        ' them rejects the whole add. The NULL fills below still run either way.
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_ITMMAST set TAX1=0 WHERE TAX1 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_ITMMAST set TAX2=0 WHERE TAX2 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' 'Inclusive' is 9 characters and fits varchar(10). Existing items get 'Inclusive' and 0
        ' in both tax columns.
        SQLstring = "update FI_ITMMAST set TAX_Price_Mode='Inclusive' WHERE TAX_Price_Mode IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "ALTER TABLE FI_GIISFTR ADD "
        SQLstring += " TAX1 DECIMAL(18,3)"
        SQLstring += ",TAX2 DECIMAL(18,3)"
        SQLstring += ",TAX_Price_Mode Varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR set TAX1=0 WHERE TAX1 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR set TAX2=0 WHERE TAX2 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR set TAX_Price_Mode='Inclusive' WHERE TAX_Price_Mode IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "ALTER TABLE FI_GIISFTR_SETTLED ADD "
        SQLstring += " TAX1 DECIMAL(18,3)"
        SQLstring += ",TAX2 DECIMAL(18,3)"
        SQLstring += ",TAX_Price_Mode Varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR_SETTLED set TAX1=0 WHERE TAX1 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR_SETTLED set TAX2=0 WHERE TAX2 IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR_SETTLED set TAX_Price_Mode='Inclusive' WHERE TAX_Price_Mode IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)


        SQLstring = "alter table FI_GIISHEAD add INV_Amount_WO_TAX DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD add INV_Amount_WT_TAX DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Old bills get both amounts equal to Net_Amount, in line with the zero tax amounts filled
        ' below. Example: Net_Amount 105 gives INV_Amount_WO_TAX 105 and INV_Amount_WT_TAX 105.
        SQLstring = "update FI_GIISHEAD set INV_Amount_WO_TAX = Net_Amount where INV_Amount_WO_TAX is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD set INV_Amount_WT_TAX = Net_Amount where INV_Amount_WT_TAX is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The open and settled headers each get both tax amount columns before any are filled, so
        ' the four NULL fills that follow can run back to back.
        SQLstring = "alter table FI_GIISHEAD add TAX1_AMOUNT DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD add TAX2_AMOUNT DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD_SETTLED add TAX1_AMOUNT DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD_SETTLED add TAX2_AMOUNT DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)


        SQLstring = "update FI_GIISHEAD set TAX1_AMOUNT = 0 where TAX1_AMOUNT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD set TAX2_AMOUNT = 0 where TAX2_AMOUNT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD_SETTLED set TAX1_AMOUNT = 0 where TAX1_AMOUNT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD_SETTLED set TAX2_AMOUNT = 0 where TAX2_AMOUNT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The settled header gets the same pair of invoice amounts, filled from its own Net_Amount
        ' in the same way as the open header above.
        SQLstring = "alter table FI_GIISHEAD_SETTLED add INV_Amount_WO_TAX DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD_SETTLED add INV_Amount_WT_TAX DECIMAL(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_GIISHEAD_SETTLED set INV_Amount_WO_TAX = Net_Amount where INV_Amount_WO_TAX is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISHEAD_SETTLED set INV_Amount_WT_TAX = Net_Amount where INV_Amount_WT_TAX is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' All four rate columns are added in one statement at decimal(18,3). The ALTER COLUMN
        ' steps below then widen each one to five decimals.
        SQLstring = "alter table FI_GIISFTR ADD "
        SQLstring += " Rate_WOT decimal(18,3)"
        SQLstring += ",TAX1_RAmt decimal(18,3)"
        SQLstring += ",TAX2_RAmt decimal(18,3)"
        SQLstring += ",Rate_WTT decimal(18,3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' String.Replace is case sensitive, so the statement above must spell the table exactly
        ' "FI_GIISFTR" to be copied onto the settled table. It must also not already name
        ' FI_GIISFTR_SETTLED, because that would become FI_GIISFTR_SETTLED_SETTLED. The column
        ' names contain no table name, so they pass through unchanged.
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' SQL Server changes one column per ALTER COLUMN, so each column gets its own statement.
        ' Columns are added at (18,3) and then widened, so new and older databases both end at
        ' (18,5), that is five decimals such as 1.23457.
        SQLstring = "alter table FI_GIISFTR alter column "
        SQLstring += " Rate_WOT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_GIISFTR alter column "
        SQLstring += " TAX1_RAmt decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_GIISFTR alter column "
        SQLstring += " TAX2_RAmt decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_GIISFTR alter column "
        SQLstring += " Rate_WTT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)


        ' Old lines read as tax-free. Rate_WOT and Rate_WTT both copy RATE, and the two tax
        ' amounts are 0. Example: RATE 12.5 gives Rate_WOT 12.5, TAX1_RAmt 0, TAX2_RAmt 0 and
        ' Rate_WTT 12.5.
        SQLstring = "UPDATE FI_GIISFTR SET  Rate_WOT=RATE WHERE Rate_WOT IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "UPDATE FI_GIISFTR SET  TAX1_RAmt=0 WHERE TAX1_RAmt IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "UPDATE FI_GIISFTR SET  TAX2_RAmt=0 WHERE TAX2_RAmt IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "UPDATE FI_GIISFTR SET  Rate_WTT=RATE WHERE Rate_WTT IS NULL "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_GIISFTR", "FI_GIISFTR_SETTLED")
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Sql_Database = True Then
            ' Changing tax_amount to decimal(18,3) rounds any stored value that has more decimals,
            ' so 1.23456 becomes 1.235. Access databases skip this step.
            SQLstring = "alter table fi_giishead alter column tax_amount  decimal(18,3)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table fi_giishead_settled alter column tax_amount  decimal(18,3)"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If

        ' F_Text is the key, so on a later run the inserts below fail on the duplicate and keep
        ' any caption values already set.
        SQLstring = "create table FI_Ptmast_Field_Caption("
        SQLstring += " F_Text varchar(50)"
        SQLstring += ",F_Value varchar(50)"
        SQLstring += ",Constraint FK_Fi_ptmast_Field_Caption primary key(f_Text)"
        SQLstring += " )"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Five caption rows are seeded, Address Line1 to Address Line5, each with an empty
        ' F_Value.
        SQLstring = "insert into FI_Ptmast_Field_Caption("
        SQLstring += " F_Text"
        SQLstring += ",F_Value"
        SQLstring += ") values("
        SQLstring += "'Address Line1',''"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Ptmast_Field_Caption("
        SQLstring += " F_Text"
        SQLstring += ",F_Value"
        SQLstring += ") values("
        SQLstring += "'Address Line2',''"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Ptmast_Field_Caption("
        SQLstring += " F_Text"
        SQLstring += ",F_Value"
        SQLstring += ") values("
        SQLstring += "'Address Line3',''"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Ptmast_Field_Caption("
        SQLstring += " F_Text"
        SQLstring += ",F_Value"
        SQLstring += ") values("
        SQLstring += "'Address Line4',''"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Ptmast_Field_Caption("
        SQLstring += " F_Text"
        SQLstring += ",F_Value"
        SQLstring += ") values("
        SQLstring += "'Address Line5',''"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The four item button settings are added together and then filled with 0 one at a time.
        ' Group_button_height is added on its own below and starts at 53 instead.
        SQLstring = "alter table  FI_Company_MASTER add "
        SQLstring += " item_button_height int"
        SQLstring += ",item_button_width int"
        SQLstring += ",item_total_in_Frame int"
        SQLstring += ",item_per_row int"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Company_MASTER set item_button_height = 0 where item_button_height is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Company_MASTER set item_button_width = 0 where item_button_width is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Company_MASTER set item_total_in_Frame = 0 where item_total_in_Frame is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Company_MASTER set item_per_row = 0 where item_per_row is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table  FI_Company_MASTER add "
        SQLstring += " Group_button_height int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Company_MASTER set Group_button_height = 53 where Group_button_height is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Restates Settle_DT on the settled header as DATETIME on every run. Nothing here adds
        ' that column to the settled header, so this change needs the column to exist already.
        SQLstring = "alter table FI_GIISHEAD_SETTLED ALTER COLUMN Settle_DT DATETIME"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The caller TRN is varchar(15) and starts as ''. The bill TRN columns below use the same
        ' width.
        SQLstring = "alter table fi_caller_master add TRN varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_caller_master set TRN='' where TRN is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        '******************************************************************
        SQLstring = "alter table FI_giishead add TRN varchar(15) null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Same copy trick: only the exact spelling "FI_giishead" is swapped, so the second run
        ' targets FI_giishead_settled.
        SQLstring = SQLstring.Replace("FI_giishead", "FI_giishead_settled")
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_giishead set TRN='' WHERE TRN IS Null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = SQLstring.Replace("FI_giishead", "FI_giishead_settled")
        ExecuteSQL(SQLstring, tmpSQLstring)
        '*******************************************************************
        SQLstring = "alter table fi_itmmast add MC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_itmmast add SC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_itmmast set MC_PER=0 where MC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_itmmast set SC_PER=0 where SC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr add MC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set MC_PER=0 where MC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giisftr add SC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set SC_PER=0 where SC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr add MC_AMT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set MC_AMT=0 where MC_AMT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giisftr add SC_AMT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set SC_AMT=0 where SC_AMT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr_settled add MC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set MC_PER=0 where MC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giisftr_settled add SC_PER decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set SC_PER=0 where SC_PER is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr_settled add MC_AMT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set MC_AMT=0 where MC_AMT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giisftr_settled add SC_AMT decimal(18,5)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set SC_AMT=0 where SC_AMT is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        '**************************************************************************************
        SQLstring = "create table FI_Additional_Category(CName varchar(50) not null,constraint PK_FI_Additional_Category primary key(CName))"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' D_GIISHEAD, GIISHEAD, D_GIISFTR and GIISFTR are separate tables from the FI_ ones above.
        ' These columns are added with no fill, so existing rows keep NULL.
        SQLstring = "alter table D_GIISHEAD ADD GST_AMT2 FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table GIISHEAD ADD GST_AMT2 FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table D_GIISFTR ADD TAX02_PER FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table D_GIISFTR ADD TAX02_AMT FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table GIISFTR ADD TAX02_PER FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table GIISFTR ADD TAX02_AMT FLOAT "
        ExecuteSQL(SQLstring, tmpSQLstring)
        '**************************************************************************************************
        SQLstring = "alter table fi_company_master add invoice_pre_fix varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_company_master add invoice_sub_fix varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_company_master add invoice_length int"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Both credit card flags start at 'No' for existing company rows.
        SQLstring = "alter table FI_Company_MASTER add Credit_Card_Detail_Required varchar(5)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Company_MASTER set Credit_Card_Detail_Required='No' where Credit_Card_Detail_Required is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Company_MASTER add Credit_Card_Approve_Code_Required varchar(5)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Company_MASTER set Credit_Card_Approve_Code_Required='No' where Credit_Card_Approve_Code_Required is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Last_4Digit_Card_No and Approval_Code are varchar(16) on the open and settled payment
        ' tables. Old payments get a single space, not an empty string.
        SQLstring = "alter table FI_Payment add Last_4Digit_Card_No varchar(16)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Payment set Last_4Digit_Card_No=' ' where Last_4Digit_Card_No is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Payment_SETTLED add Last_4Digit_Card_No varchar(16)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Payment_SETTLED set Last_4Digit_Card_No=' ' where Last_4Digit_Card_No is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Payment add Approval_Code varchar(16)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Payment set Approval_Code=' ' where Approval_Code is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Payment_SETTLED add Approval_Code varchar(16)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Payment_SETTLED set Approval_Code=' ' where Approval_Code is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' invoice_length 0 is what keeps the renumbering further down from running on databases
        ' that have not set a format.
        SQLstring = "update fi_company_master set invoice_pre_fix='' where invoice_pre_fix is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update fi_company_master set invoice_sub_fix='' where invoice_sub_fix is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update fi_company_master set invoice_length=0 where invoice_length is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD ADD ref_no_with_ps varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISHEAD_settled ADD ref_no_with_ps varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Until a format is set, the display number is just the plain ref_no.
        SQLstring = "update FI_GIISHEAD set ref_no_with_ps = ref_no where ref_no_with_ps is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' ref_no is copied into a varchar, so a ref_no of 152 becomes the text '152'. Only the
        ' settled table is reworked by the renumbering below.
        SQLstring = "update FI_GIISHEAD_settled set ref_no_with_ps = ref_no where ref_no_with_ps is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Renumbering runs only when invoice_length is above 0. The default of 0 set above keeps
        ' it off.
        SQLstring = "select invoice_pre_fix,invoice_length,invoice_sub_fix from fi_company_master"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        Dim Tmp_FIX As String = ""
        Dim Tmp_FIX_WITH_PS As String = ""

        If tmpSQLstring.Trim = "" Then
            If RsTemp.Tables(0).Rows.Count > 0 Then
                ' Each guard skips the renumbering: a failed query, no company row, a NULL length,
                ' or a length of 0 or less. Only the first company row is read.
                If IsDBNull(RsTemp.Tables(0).Rows(0).Item("invoice_length")) = False Then
                    ' Val turns the stored length into a number. A length of 6 passes, and 0 stops
                    ' here.
                    If Val(RsTemp.Tables(0).Rows(0).Item("invoice_length")) > 0 Then
                        Tmp_FIX = RsTemp.Tables(0).Rows(0).Item("invoice_pre_fix").ToString.Trim
                        ' Settled rows whose ref_no_with_ps does not contain the prefix are
                        ' rebuilt. An empty prefix makes the pattern '%%', which matches every
                        ' non-NULL value, so then nothing is selected. Example: with prefix 'INV',
                        ' a row holding '152' is selected and a row holding 'INV152' is not.
                        SQLstring = "select ref_no_with_ps,ref_no from fi_giishead_settled where ref_no_with_ps not like '%" & Tmp_FIX.Trim & "%' "
                        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
                        ' The loop touches only fi_giishead_settled. Open bills in FI_GIISHEAD
                        ' keep the plain ref_no copied above.
                        If RsTemp.Tables(0).Rows.Count > 0 Then
                            Dim Tmp_pub_i As Integer
                            For Tmp_pub_i = 0 To RsTemp.Tables(0).Rows.Count - 1
                                ' CLng needs ref_no to hold numeric text.
                                Tmp_FIX_WITH_PS = Convert_Ref_No_to_Ref_No_PS(CLng(RsTemp.Tables(0).Rows(Tmp_pub_i).Item("ref_no").ToString.Trim), "Local")
                                ' The row is matched by ref_no alone, so every settled bill with
                                ' that number, in any location, receives the same formatted text.
                                ' The formatted value is placed inside quotes as returned.
                                SQLstring = "update fi_giishead_settled set ref_no_with_ps='" & Tmp_FIX_WITH_PS & "' where ref_no=" & RsTemp.Tables(0).Rows(Tmp_pub_i).Item("ref_no").ToString.Trim
                                ExecuteSQL(SQLstring, tmpSQLstring)
                            Next Tmp_pub_i
                        End If
                    End If
                End If
            End If
        End If
        ' One delivery row per location and invoice. Invoice_DT and CustomerID are added after the
        ' create, so an older table without them gains them too.
        SQLstring = "create table FI_Delivery_Management("
        SQLstring += " Loc_code Varchar(30)"
        SQLstring += ",InvoiceID int"
        SQLstring += ",BatchID int"
        SQLstring += ",DriverID int"
        SQLstring += ",Start_Delivery_DT datetime"
        SQLstring += ",End_Delivery_DT datetime"
        SQLstring += ",End_Delivery_DeviceID varchar(60)"
        SQLstring += ", Constraint FI_Delivery_Management_PK Primary key(Loc_code,InvoiceID) "
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Delivery_Management add Invoice_DT datetime"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Delivery_Management add CustomerID int"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Record_ID is not declared not null, but as part of the primary key it cannot hold NULL
        ' on SQL Server. The key allows one row per location, invoice, KOT and record.
        SQLstring = "create table FI_KOT_AND_Delivery_Management("
        SQLstring += " Loc_code Varchar(30) not null"
        SQLstring += ",InvoiceID int not null"
        SQLstring += ",KOT_NO int not null"
        SQLstring += ",CustomerID int "
        SQLstring += ",Record_ID int"
        SQLstring += ",item_cd varchar(50)"
        SQLstring += ",ItemID int"
        SQLstring += ",item_desc varchar(150)"
        SQLstring += ",qty decimal(18,4)"
        SQLstring += ",Invoice_DT datetime"
        SQLstring += ",Kot_Process_DT datetime"
        SQLstring += ",Expected_Delivery_DT datetime"
        SQLstring += ",Start_Delivery_DT datetime"
        SQLstring += ",End_Delivery_DT datetime"
        SQLstring += ",End_Delivery_DeviceID varchar(60)"
        SQLstring += ",DriverID int"
        SQLstring += ",Constraint PK_FI_KOT_AND_Delivery_Management Primary key(Loc_code,InvoiceID,KOT_NO,Record_ID) "
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_KOT_AND_Delivery_Management add Accepted_DT datetime"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Driver_Master add Auth_Code varchar(20)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' A SQL Server unique index admits a single NULL. This index is created only while at most
        ' one driver has no Auth_Code.
        SQLstring = "create unique index FI_Driver_Master_Auth_Code on FI_Driver_Master(Auth_Code)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "create table Fi_Pending_KOT_Print( "
        ' Record_id is the inline primary key. The unique index below adds a second rule over
        ' ref_no and kot_no.
        SQLstring += " Record_id int Primary key"
        SQLstring += ",Ref_no int"
        SQLstring += ",KOT_no int"
        SQLstring += ",Cust_Id int "
        SQLstring += ",Entry_date datetime"
        SQLstring += ",Expected_Delivery_date datetime"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Allows one pending print row per KOT of a bill.
        SQLstring = "create unique index idx_Record_id_Ref_no_Kot_no on Fi_Pending_KOT_Print(ref_no,kot_no)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' SELECT INTO copies columns only. The Record_id primary key and the unique index of
        ' Fi_Pending_KOT_Print are not carried to the DONE table.
        SQLstring = "select * into Fi_Pending_KOT_Print_DONE FROM Fi_Pending_KOT_Print WHERE 1=-1"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Only the DONE copy gets the print time. The pending table has no such column.
        SQLstring = "alter table Fi_Pending_KOT_Print_DONE add KOT_Printed_DateTime datetime"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_company_master add KOT_Print_OnTheSpot varchar(3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' 'Yes' fills the varchar(3) column exactly.
        SQLstring = "update fi_company_master set KOT_Print_OnTheSpot='Yes' where KOT_Print_OnTheSpot is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Events are keyed by location and ID, so each location numbers its own events.
        SQLstring = "Create table FI_Events_Action("
        SQLstring += " loc_code varchar(20)"
        SQLstring += ",ID int"
        SQLstring += ",InvoiceID int"
        SQLstring += ",Action_Name varchar(75)"
        SQLstring += ",Entry_DateAndTime datetime"
        SQLstring += ",Cashier_DateAndTime datetime"
        SQLstring += ",User_ID int"
        SQLstring += ",User_Name varchar(60)"
        SQLstring += ",Reason varchar(150)"
        SQLstring += ",constraint PK_FI_Events_Action primary key(loc_code,ID) "
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        '*****************************************************************************************
        SQLstring = "create table FI_RDC_CUST_LOGIN ("
        SQLstring += " RDC_USER_NAME VARCHAR(30)"
        SQLstring += ",TABLE_NO VARCHAR(30)"
        SQLstring += ",USER_Name VARCHAR(40)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Each of the three columns is unique on its own. A remote login, a table and a user name
        ' can each appear in one row only.
        SQLstring = "create unique index FI_RDC_CUST_LOGIN_RDC_USER_NAME on FI_RDC_CUST_LOGIN(RDC_USER_NAME)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create unique index FI_RDC_CUST_LOGIN_TABLE_NO on FI_RDC_CUST_LOGIN(TABLE_NO)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create unique index FI_RDC_CUST_LOGIN_USER_Name on FI_RDC_CUST_LOGIN(USER_Name)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Access gets int, and SQL Server gets tinyint, which holds 0 to 255.
        If M_MS_Access_Database = True Then
            ' In both branches IS_ReOpen goes on FI_GIISHEAD and on FI_GIISFTR_SETTLED, with no
            ' fill, so existing rows hold NULL.
            SQLstring = "alter table FI_GIISHEAD add IS_ReOpen int"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISFTR_SETTLED add IS_ReOpen int"
            ExecuteSQL(SQLstring, tmpSQLstring)
        Else
            SQLstring = "alter table FI_GIISHEAD add IS_ReOpen tinyint"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISFTR_SETTLED add IS_ReOpen tinyint"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If

        ' decimal(10,2) holds a percentage with two decimals, up to 99999999.99. Existing items
        ' get 0.
        SQLstring = "alter table FI_ITMMAST ADD Max_Allow_Discount_Per decimal(10,2)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_ITMMAST set Max_Allow_Discount_Per =0 where Max_Allow_Discount_Per is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The two KOT monitor columns start at 0 on existing log rows.
        SQLstring = "alter table FI_KOT_MONITOR_LOG add Service_Provider_ID  int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_KOT_MONITOR_LOG set Service_Provider_ID=0 where Service_Provider_ID is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_KOT_MONITOR_LOG add Make_Time  int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_KOT_MONITOR_LOG set Make_Time=0 where Make_Time is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Colours are stored as text of up to 25 characters. Existing providers get '' in both
        ' colour columns.
        SQLstring = "alter table  FI_Service_Provider add Base_Color_ARGB varchar(25)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Service_Provider set Base_Color_ARGB='' where Base_Color_ARGB is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table  FI_Service_Provider add Fore_Color_ARGB varchar(25)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_Service_Provider set Fore_Color_ARGB='' where Fore_Color_ARGB is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The key over location, provider and item lets each provider list an item once per
        ' location. Comm_Per is added afterwards, so an older table gains it too.
        SQLstring = "create table FI_ServiceP_ItemS ("
        SQLstring += " loc_code varchar(50)"
        SQLstring += ",Service_Provider_ID int"
        SQLstring += ",itemID int"
        SQLstring += ", constraint FI_ServiceP_ItemS_PK Primary key(loc_code,Service_Provider_ID,ItemID)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_ServiceP_ItemS add Comm_Per float "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_ServiceP_ItemS set Comm_Per = 0 where Comm_Per is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Purchase and purchase-return settings follow the add-then-fill pattern, using the
        ' literal default written in each UPDATE. The values are stored as given and not
        ' interpreted here.
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add  Purchase_Template_Code varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Purchase_Template_Code='P' where Purchase_Template_Code is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Party_Cd_PURCHASE gets no fill, and neither does Party_Cd_PURCHASE_RETURN further down,
        ' so both stay NULL on existing rows.
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add  Party_Cd_PURCHASE varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Debit_to_PURCHASE varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Debit_to_PURCHASE='00041' where Debit_to_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add curr_code_PURCHASE varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set curr_code_PURCHASE='DHS' where curr_code_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Conversion factors start at 1, stored as decimal(18,4), that is 1.0000.
        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Conv_Fac_PURCHASE decimal(18,4)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Conv_Fac_PURCHASE=1 where Conv_Fac_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add COST_CODE_PURCHASE  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set COST_CODE_PURCHASE='00002' where COST_CODE_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Branch_code_PURCHASE  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Branch_code_PURCHASE='00002' where Branch_code_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Ixbevo_Loc_Code_PURCHASE  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Ixbevo_Loc_Code_PURCHASE='00002' where Ixbevo_Loc_Code_PURCHASE is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add  Purchase_Return_Template_Code varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Purchase_Return_Template_Code='PR' where Purchase_Return_Template_Code is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add  Party_Cd_PURCHASE_RETURN varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Credit_to_PURCHASE_RETURN varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Credit_to_PURCHASE_RETURN='00047' where Credit_to_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add curr_code_PURCHASE_RETURN varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set curr_code_PURCHASE_RETURN='DHS' where curr_code_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Conv_Fac_PURCHASE_RETURN decimal(18,4)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Conv_Fac_PURCHASE_RETURN=1 where Conv_Fac_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add COST_CODE_PURCHASE_RETURN  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set COST_CODE_PURCHASE_RETURN='00002' where COST_CODE_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Branch_code_PURCHASE_RETURN  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Branch_code_PURCHASE_RETURN='00002' where Branch_code_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK add Ixbevo_Loc_Code_PURCHASE_RETURN  varchar(40)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Ixbevo_Loc_Code_PURCHASE_RETURN='00002' where Ixbevo_Loc_Code_PURCHASE_RETURN is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ''********************************************************************************************************************************
        SQLstring = "alter table itmmast add SALE_PRICE4 float"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update itmmast set SALE_PRICE4=0 where SALE_PRICE4 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table itmmast add SALE_PRICE5 float"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update itmmast set SALE_PRICE5=0 where SALE_PRICE5 is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The six columns tax03 to tax08 are added in one statement, and then each is filled with
        ' 0 by its own UPDATE.
        SQLstring = "alter table itmmast add "
        SQLstring += " tax03 float"
        SQLstring += ",tax04 float"
        SQLstring += ",tax05 float"
        SQLstring += ",tax06 float"
        SQLstring += ",tax07 float"
        SQLstring += ",tax08 float"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax03=0 where tax03 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax04=0 where tax04 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax05=0 where tax05 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax06=0 where tax06 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax07=0 where tax07 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "Update itmmast set tax08=0 where tax08 is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            ' Weight and volume are float on Access and decimal(18,3) on SQL Server. Both start at
            ' 0.
            SQLstring = "alter table itmmast add Item_Weight float"
        Else
            SQLstring = "alter table itmmast add Item_Weight decimal(18,3)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update itmmast set  Item_Weight=0 where Item_Weight is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            SQLstring = "alter table itmmast add Item_Volume float"
        Else
            SQLstring = "alter table itmmast add Item_Volume decimal(18,3)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update itmmast set  Item_Volume=0 where Item_Volume is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' TRN is added to three tables, but only d_giishead and giishead are blanked, so
        ' giishead_hs keeps NULL.
        SQLstring = "alter table d_giishead add TRN varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table giishead add TRN varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table giishead_hs add TRN varchar(15)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update d_giishead set TRN='' WHERE TRN is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update giishead set TRN='' WHERE TRN is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Fourteen calls in all: seven _PER names and then seven _AMT names, from TAX02 to TAX08.
        ' Each call gets one column name, and nothing here reads a result from it.
        M_Proc_VAT_TAX_Module_Sub01("TAX02_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX03_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX04_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX05_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX06_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX07_PER")
        M_Proc_VAT_TAX_Module_Sub01("TAX08_PER")

        M_Proc_VAT_TAX_Module_Sub01("TAX02_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX03_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX04_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX05_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX06_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX07_AMT")
        M_Proc_VAT_TAX_Module_Sub01("TAX08_AMT")

        ' Images are keyed by caller and Rec_No, so each caller can hold several numbered images.
        ' Nos_Of_Images on the caller master starts at 0.
        SQLstring = "create table FI_Caller_Master_Images( "
        SQLstring += " CallerIDNumber int"
        SQLstring += ",Rec_No int"
        SQLstring += ",Image_Caption varchar(40)"
        SQLstring += ",Image_Data image"
        SQLstring += ",constraint PK_FI_Caller_Master_Images Primary key(CallerIDNumber,Rec_No)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Caller_Master add Nos_Of_Images int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Caller_Master set Nos_Of_Images =0 where Nos_Of_Images is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            ' The second-language group name is nvarchar on SQL Server and varchar on Access.
            ' Existing groups get ''.
            SQLstring = " ALTER table GRP_MASTER ADD GRP_sname_SL varchar(100)"
        Else
            SQLstring = " ALTER table GRP_MASTER ADD GRP_sname_SL nvarchar(100)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "UPDATE GRP_MASTER SET GRP_sname_SL='' WHERE GRP_sname_SL IS NULL"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' FingerPrint is the key and is declared not null, so each fingerprint can be registered
        ' once.
        SQLstring = "Create table fi_Rreg_users ("
        SQLstring += " FingerPrint varchar(50) not null"
        SQLstring += ",FingerPrintRefNo varchar(75)"
        SQLstring += ",Is_Mobile varchar(50)"
        SQLstring += ",OS varchar(50)"
        SQLstring += ",Os_Version varchar(50)"
        SQLstring += ",Browser varchar(50) "
        SQLstring += ",constraint pk_fi_Rreg_users primary key(FingerPrint)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_usermast add Web_Report_Require varchar(3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' User 1 is set to 'Yes' on every run, whatever was saved before. The next line then gives
        ' every other unset user 'No'.
        SQLstring = "update  fi_usermast set Web_Report_Require='Yes' where user_id=1"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update  fi_usermast set Web_Report_Require='No' where Web_Report_Require is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The login log has no key. Entry_DT is added in a separate step, so a table from an
        ' earlier run gains it.
        SQLstring = "Create table fi_Rlogin_records("
        SQLstring += " UserName varchar(50)"
        SQLstring += ",Finger_Print varchar(50)"
        SQLstring += ",Device_ISmobile varchar(10)"
        SQLstring += ",Device_OS varchar(50)"
        SQLstring += ",Device_OS_Version varchar(50)"
        SQLstring += ",Device_Browser varchar(50)"
        SQLstring += ",Device_Extra varchar(50)"
        SQLstring += ",User_Other_Info varchar(50)"
        SQLstring += ",User_Login_Status varchar(50)"
        SQLstring += ",Public_IP varchar(50)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_Rlogin_records add Entry_DT datetime "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Report_Title is the key, so on a later run the inserts below fail on the duplicate and
        ' keep the stored procedure names unchanged. Two titles point at the same procedure.
        SQLstring = "create table FI_Web_Report_Details("
        SQLstring += " Report_Title varchar(60) not null"
        SQLstring += ",Report_Proc_Name varchar(60) not null"
        SQLstring += ",Constraint PK_FI_Web_Report_Details Primary Key(Report_Title)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Sale Summary','Sale_Summary2'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Bill Statement','Sale_Summary2_Bill_Statement'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Bill Statement With Item','Sale_Summary2_Bill_Statement_Item_Wise'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Hour Summary','Sale_Hour_Summary'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Item Value Summary(ItemName)','Item_Summary'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Item Value Summary(ItemName+Rate)','Item_Summary_Rate'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Consolidated Summary','Consolidated_Summary'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Location+Date Summary','Location_Date_Summary'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Location Summary','Location_Summary'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Location Bill Wise','Location_Bill_Wise'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Bill Wise Discount Report','Sale_Bill_Statement_Discounted_Bill'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Item Wise Discount Report','Sale_Bill_Statement_Discounted_Bill'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Void / Return item report','Void_Cancel_Items'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "insert into FI_Web_Report_Details(Report_Title"
        SQLstring += ",Report_Proc_Name"
        SQLstring += ") values ( "
        SQLstring += "'Pending bill report','M_Proc_Report_Pending_Bill'"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Rec_No is the inline key. This code creates the table and its indexes but inserts no
        ' rows.
        SQLstring = "create table FI_Web_Report_Database ("
        SQLstring += " Rec_No int not null primary key"
        SQLstring += ",Captions varchar(75)"
        SQLstring += ",DataBase_Name varchar(20)"
        SQLstring += ",Server_Name varchar(75)"
        SQLstring += ",SQL_USER_NAME VARCHAR(60)"
        SQLstring += ",SQL_PWD VARCHAR(60)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Each caption names one report database, and a server and database pair can be listed
        ' only once.
        SQLstring = "create unique index IDX_FI_Web_Report_Database_Captions ON FI_Web_Report_Database(Captions)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create unique index IDX_FI_Web_Report_Server_Nm_DB_Name ON FI_Web_Report_Database(Server_Name,DataBase_Name)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giishead add Disc_Remark_H varchar(75)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giishead set Disc_Remark_H='' where Disc_Remark_H is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table fi_giishead_settled add Disc_Remark_H varchar(75)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giishead_settled set Disc_Remark_H='' where Disc_Remark_H is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Disc_Remark_H is added as varchar on both engines and then changed to nvarchar on SQL
        ' Server. Disc_Remark_D below stays varchar.
        If M_MS_Sql_Database = True Then
            SQLstring = "alter table fi_giishead alter column Disc_Remark_H nvarchar(75)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table fi_giishead_settled alter column Disc_Remark_H nvarchar(75)"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If
        SQLstring = "alter table fi_giisftr add Disc_Remark_D varchar(75)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr set Disc_Remark_D='' where Disc_Remark_D is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr_settled add Disc_Remark_D varchar(75)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update fi_giisftr_settled set Disc_Remark_D='' where Disc_Remark_D is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' 'No' is the starting value for every station without one.
        SQLstring = "alter table FI_StationMaster ADD Code_Req_With_Name VARCHAR(3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_StationMaster set Code_Req_With_Name='No' where Code_Req_With_Name is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Access_Database = True Then
            ' ITEM_DESC_SL gets no fill, so existing items hold NULL.
            SQLstring = "ALTER TABLE ITMMAST ADD ITEM_DESC_SL VARCHAR(100)"
        Else
            SQLstring = "ALTER TABLE ITMMAST ADD ITEM_DESC_SL NVARCHAR(100)"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Rows(0) needs a company row here too. MCB decides the next two blocks. "CLIENT" adds
        ' transfer columns and rebuilds the triggers. "SERVER" creates the POS_ copies. Any other
        ' value, empty included, skips both.
        SQLstring = "select MCB FROM fi_company_master"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' Stores the trimmed text in M_Company_Data.MCB, so any later reader of that field sees
        ' the value read here. The case is not changed.
        M_Company_Data.MCB = RsTemp.Tables(0).Rows(0).Item(0).ToString.Trim

        If M_Company_Data.MCB = "CLIENT" Then
            ' Tras_Y_N goes on eight tables, but triggers are rebuilt below for only seven of
            ' them. FI_PAY_REC_OTHERS gets the column and no trigger. There is no fill, so
            ' existing rows hold NULL.
            SQLstring = "alter table fi_giishead add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISHEAD_SETTLED add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISFTR add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_GIISFTR_SETTLED add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_Cashier_IN_OUT_Log add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_Payment add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_payment_SETTLED add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table FI_PAY_REC_OTHERS add Tras_Y_N varchar(10)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            ' CREATE TRIGGER fails when a trigger of that name exists, so each one is dropped
            ' first. A trigger that is not there just makes its drop fail and the run continues.
            SQLstring = "drop TRIGGER FI_GIISHEAD_INSERT_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "drop TRIGGER FI_GIISHEAD_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' Create_Trigger_String_For_Server returns the statement text for the named table, and
            ' that text runs as a single statement. Both old trigger names for this table were
            ' dropped just above.
            SQLstring = Create_Trigger_String_For_Server("FI_GIISHEAD")
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "drop TRIGGER FI_GIISHEAD_SETTLED_INSERT_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "drop TRIGGER FI_GIISHEAD_SETTLED_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_GIISHEAD_SETTLED")
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "drop TRIGGER FI_GIISFTR_INSERT_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "drop TRIGGER FI_GIISFTR_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_GIISFTR")
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "drop TRIGGER FI_GIISFTR_SETTLED_INSERT_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "drop TRIGGER FI_GIISFTR_SETTLED_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_GIISFTR_SETTLED")
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' The cashier log and the two payment tables each drop one old trigger name, whereas
            ' each of the four bill tables drops two.
            SQLstring = "drop TRIGGER FI_CASHIER_IN_OUT_LOG_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_CASHIER_IN_OUT_LOG")
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "drop TRIGGER FI_PAYMENT_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_PAYMENT")
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "drop TRIGGER FI_PAYMENT_SETTLED_FOR_SERVER"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = Create_Trigger_String_For_Server("FI_PAYMENT_SETTLED")
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If

        If M_Company_Data.MCB = "SERVER" Then

            ' WHERE 1=-1 is never true, so SELECT INTO copies only the column layout and no rows.
            ' It fails once the table exists, so columns added to the source table later are not
            ' carried into the copy. SELECT INTO brings no primary key, which is why the key is
            ' added separately below.
            SQLstring = "select * into POS_fi_giishead FROM fi_giishead where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' Key columns are made NOT NULL before the primary key is added, because a key column
            ' cannot allow NULL.
            SQLstring = "alter table POS_fi_giishead alter column loc_code varchar(80) not null  "
            ' Restating loc_code as varchar(80) NOT NULL works on the empty copy, because it has
            ' no rows that could hold NULL.
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giishead alter column ref_no int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' One row per location and ref_no.
            SQLstring = "alter table POS_fi_giishead add constraint PK_POS_fi_giishead primary key(loc_code,ref_no)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '*****************************************************************************************************************
            SQLstring = "select * into POS_fi_giisftr FROM fi_giisftr where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr alter column loc_code varchar(80) not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr alter column ref_no int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr alter column Record_No int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' Detail copies are keyed per location, bill and line.
            SQLstring = "alter table POS_fi_giisftr add constraint PK_POS_fi_giisftr primary key(LOC_CODE,REF_NO,Record_No)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '******************************************************************************************************************
            SQLstring = "select * into POS_fi_giishead_settled FROM fi_giishead_settled where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giishead_settled alter column loc_code varchar(80) not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giishead_settled alter column ref_no int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' The settled copies repeat the keys of the open copies, so an open bill and a settled
            ' bill with the same location and ref_no sit in separate tables without clashing.
            SQLstring = "alter table POS_fi_giishead_settled add constraint PK_POS_fi_giishead_settled primary key(loc_code,ref_no)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '*****************************************************************************************************************
            SQLstring = "select * into POS_fi_giisftr_settled FROM fi_giisftr_settled where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr_settled alter column loc_code varchar(80) not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr_settled alter column ref_no int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr_settled alter column Record_No int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_fi_giisftr_settled add constraint PK_POS_fi_giisftr_settled primary key(LOC_CODE,REF_NO,Record_No)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '*****************************************************************************************************************
            SQLstring = "select * into POS_FI_Cashier_IN_OUT_Log FROM FI_Cashier_IN_OUT_Log where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)

            ' Adds loc_code for a source log that lacks it. Where the column already exists this
            ' fails, and the next line only widens it.
            SQLstring = "alter table POS_FI_Cashier_IN_OUT_Log add loc_code varchar(60)  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_FI_Cashier_IN_OUT_Log alter column loc_code varchar(80) not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_FI_Cashier_IN_OUT_Log alter column Record_ID int not null  "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_FI_Cashier_IN_OUT_Log add constraint PK_POS_FI_Cashier_IN_OUT_Log primary key(LOC_CODE,Record_ID)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '*****************************************************************************************************************
            SQLstring = "select * into POS_FI_payment_SETTLED FROM FI_payment_SETTLED where 1=-1"
            ' No NOT NULL step comes before this key, so the key is added only if LOC_CODE and
            ' Payment_ID already refuse NULL in the copied layout. Otherwise the failure is
            ' ignored.
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table POS_FI_payment_SETTLED add constraint PK_POS_FI_payment_SETTLED primary key(LOC_CODE,Payment_ID)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '*****************************************************************************************************************
            SQLstring = "select * into POS_FI_PAY_REC_OTHERS FROM FI_PAY_REC_OTHERS where 1=-1"
            ExecuteSQL(SQLstring, tmpSQLstring)
            ' Adding a NOT NULL column without a default works here because the copy was just made
            ' with no rows. If FI_PAY_REC_OTHERS already had loc_code from the earlier add, the
            ' copy has it too, this add fails, and the ALTER COLUMN below makes it varchar(70) NOT
            ' NULL.
            SQLstring = "alter table POS_FI_PAY_REC_OTHERS add loc_code varchar(70) not null "
            ExecuteSQL(SQLstring, tmpSQLstring)

            SQLstring = "alter table POS_FI_PAY_REC_OTHERS alter column loc_code varchar(70) not null "
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table POS_FI_PAY_REC_OTHERS alter column Record_ID int not null "
            ExecuteSQL(SQLstring, tmpSQLstring)
            SQLstring = "alter table POS_FI_PAY_REC_OTHERS add constraint PK_POS_FI_PAY_REC_OTHERS primary key(loc_code,Record_ID)"
            ExecuteSQL(SQLstring, tmpSQLstring)
            '***********************************************************************************************************
        End If

        ' Runs on every pass. The brackets delimit the column name, and once the column is gone
        ' the statement simply fails.
        SQLstring = "alter table fi_loc_master drop column [no]"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The barcode field of the receipt design is inserted only when no row with that name
        ' exists.
        SQLstring = "select F_Name from FI_RECEIPT_FORMAT_DESIGN where f_name='Txt_Invoice_Bar_Code'"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        ' A failed lookup skips the insert entirely, so the field is added only when the query ran
        ' and found nothing.
        If tmpSQLstring.Trim = "" Then
            If RsTemp.Tables(0).Rows.Count = 0 Then
                SQLstring = "insert into FI_RECEIPT_FORMAT_DESIGN("
                SQLstring += " F_NAME"
                SQLstring += ",F_TEXT"
                SQLstring += ",F_LEFT"
                SQLstring += ",F_TOP"
                SQLstring += ",F_FONT_NAME"
                SQLstring += ",F_FONT_SIZE"
                SQLstring += ",F_FONT_ALIGN"
                SQLstring += ",F_FONT_BOLD_Y_N"
                SQLstring += ",F_FONT_COLOR"
                SQLstring += ",F_REPORT_PART"
                SQLstring += ",F_VISIBLE"
                SQLstring += ") values("
                ' The row describes one footer field: position 7 and 5, font 'Bar Code 39 c' at
                ' size 14, 'NA' for align, bold and colour, and visibility given as the text
                ' 'True'.
                SQLstring += "'Txt_Invoice_Bar_Code'"
                SQLstring += ",'Footer'"
                SQLstring += ",7"
                SQLstring += ",5"
                SQLstring += ",'Bar Code 39 c'"
                SQLstring += ",14"
                SQLstring += ",'NA'"
                SQLstring += ",'NA'"
                SQLstring += ",'NA'"
                SQLstring += ",'Frm_Receipt_Printing_Design_TEMPLATE'"
                SQLstring += ",'True'"
                SQLstring += ")"
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If
            ' The DataSet is disposed only on this success path. RsTemp next receives a new
            ' DataSet from the FI_Package probe.
            RsTemp.Dispose()
        End If
        ' SQL Server only. Tax names move to nvarchar(100).
        If M_MS_Sql_Database = True Then
            SQLstring = "alter table FI_TAX_NAME alter column TAX_NAME nvarchar(100)"
            ExecuteSQL(SQLstring, tmpSQLstring)
        End If
        '****************************************************************************************************

        SQLstring = "alter table PTMAST add Nationality varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Nationality starts as '*NA*', DOB as a fixed date, Gender as 'Male' and
        ' POS_Sales_Executive as ''. C_Date and POS_Branch_Name get no fill.
        SQLstring = "update PTMAST set Nationality='*NA*' where Nationality is null"
        ExecuteSQL(SQLstring, tmpSQLstring)
        If M_MS_Access_Database = True Then
            SQLstring = "alter table PTMAST add DOB date"
        Else
            SQLstring = "alter table PTMAST add DOB datetime"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Same as REF_DATE: day and month are both 01, so the date does not depend on the date
        ' order setting.
        SQLstring = "update PTMAST set DOB='01/01/1900' where DOB is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        If M_MS_Access_Database = True Then
            SQLstring = "alter table PTMAST add C_Date date"
        Else
            SQLstring = "alter table PTMAST add C_Date datetime"
        End If
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table PTMAST add Gender varchar(10)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update PTMAST  set Gender='Male' where Gender is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table PTMAST add POS_Branch_Name varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table PTMAST add POS_Sales_Executive varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update PTMAST set  POS_Sales_Executive='' where POS_Sales_Executive is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' KOT_Print_Seq_No is added to both detail tables without a fill, so existing lines keep
        ' NULL.
        SQLstring = "alter table fi_giisftr add KOT_Print_Seq_No int"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table fi_giisftr_settled add KOT_Print_Seq_No int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        '****************************************************************************
        EBilling_Create_TAble()
        SQLstring = "alter table FI_StationMaster add KOT_Monitor_Print_Req varchar(3)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_StationMaster set KOT_Monitor_Print_Req='No' where KOT_Monitor_Print_Req is null"
        ExecuteSQL(SQLstring, tmpSQLstring)


        ' If FI_Package exists but holds no packages, all four package tables are dropped so the
        ' CREATEs below rebuild them with the current keys. A failing select, which means the
        ' table is missing, leaves everything in place. So does any existing package row. The
        ' transaction tables are dropped whatever rows they hold themselves. Detail goes before
        ' Header because Detail's foreign key points at Header.
        SQLstring = "select top 1 PackageID from FI_Package"
        RsTemp = GetDataSet(SQLstring, tmpSQLstring, "")
        If tmpSQLstring.Trim = "" Then
            ' Example: FI_Package exists and holds 0 rows, so all four tables are dropped and then
            ' recreated below. With one package row nothing is dropped, and the CREATEs below fail
            ' on the existing tables.
            If RsTemp.Tables(0).Rows.Count = 0 Then
                SQLstring = "drop table FI_Package "
                ExecuteSQL(SQLstring, tmpSQLstring)
                SQLstring = "drop table FI_Package_Trans_Detail "
                ExecuteSQL(SQLstring, tmpSQLstring)
                SQLstring = "drop table FI_Package_Trans_Detail_Done "
                ExecuteSQL(SQLstring, tmpSQLstring)
                SQLstring = "drop table FI_Package_Trans_Header "
                ExecuteSQL(SQLstring, tmpSQLstring)
            End If
        End If
        ' ItemID is part of the key although it is not declared not null, so SQL Server refuses
        ' NULL there. Each location and package can list an item once.
        SQLstring = "create table FI_Package("
        SQLstring += " Loc_code varchar(50) not null"
        SQLstring += ",PackageID  int not null"
        SQLstring += ",ItemID int"
        SQLstring += ",step_no int"
        SQLstring += ",Qty decimal(18,4)"
        SQLstring += ",OrderBy int"
        SQLstring += ",combo_type int"
        SQLstring += ",Sale_Price decimal(18,3)"
        SQLstring += ",Constraint PK_FI_Package_PackageID primary key(loc_code,PackageID,ItemID) "
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Package add Validity_Month int "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Covers an older FI_Package without loc_code. On a table just created above it fails and
        ' changes nothing.
        SQLstring = "alter table FI_Package add loc_code varchar(50)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Packages without a location take the company location read at the start.
        SQLstring = "update FI_Package set loc_code='" & Tmp_LOC_Code.Trim & "' where loc_code is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' The header key's column order is loc_code, RecordID, PackageID. The foreign key on the
        ' detail table lists its columns in that same order.
        SQLstring = "Create table FI_Package_Trans_Header("
        SQLstring += " Loc_code varchar(50) not null"
        SQLstring += ",PackageID int"
        SQLstring += ",RecordID int"
        SQLstring += ",RecordDate datetime"
        SQLstring += ",CustomerID int"
        SQLstring += ",StartDate datetime"
        SQLstring += ",Enddate  datetime"
        SQLstring += ",SalePrice decimal(18,3)"
        SQLstring += ",ServiceCount int"
        SQLstring += ",ServiceCount_Done Int"
        SQLstring += ",InvoiceNo int"
        SQLstring += ",Access_Bar_Code varchar(50)"
        SQLstring += ",Constraint PK_FI_Package_Trans_Header primary key(loc_code,RecordID,PackageID)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Allows at most one package record per invoice number within a location.
        SQLstring = "create unique index IDX_FI_Package_Trans_Header_InvoiceNo ON FI_Package_Trans_Header(loc_code,InvoiceNo)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_Package_Trans_Header add Settled int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_Package_Trans_Header set Settled=0 where Settled is null"
        ' Old rows get 0 before the Settled index is built, so the index does not start out full
        ' of NULLs.
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create  index IDX_FI_Package_Trans_Header_Settled ON FI_Package_Trans_Header(Settled)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "create table  FI_Package_Trans_Detail("
        SQLstring += " Loc_Code varchar(50) not null"
        SQLstring += ",PackageID int"
        SQLstring += ",RecordID int"
        SQLstring += ",ItemID  int"
        SQLstring += ",CustomerID int"
        SQLstring += ",Constraint PK_FI_Package_Trans_Detail primary key(Loc_Code,PackageID,RecordID,ItemID)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' REFERENCES without a column list targets Header's primary key. The column order here
        ' (Loc_Code, RecordID, PackageID) must therefore match PK_FI_Package_Trans_Header, and
        ' Header must already exist.
        SQLstring = "Alter table FI_Package_Trans_Detail ADD Constraint FK_FI_Package_Trans_Detail FOREIGN KEY(Loc_Code,RecordID,PackageID) REFERENCES FI_Package_Trans_Header"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' Because InvoiceNo is in the key, the same package item can be recorded as done once per
        ' invoice.
        SQLstring = "create table FI_Package_Trans_Detail_Done("
        SQLstring += " Loc_Code varchar(50) not null"
        SQLstring += ",PackageID int"
        SQLstring += ",RecordID int"
        SQLstring += ",ItemID int"
        SQLstring += ",CustomerID int"
        SQLstring += ",ServiceID int"
        SQLstring += ",InvoiceNo int"
        SQLstring += ",InvoiceDate datetime"
        SQLstring += ",Constraint PK_FI_FI_Package_Trans_Detail_Done primary key(Loc_Code,RecordID,PackageID,ItemID,InvoiceNo)"
        SQLstring += ")"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table  FI_Package_Trans_Detail_Done add ComboID int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' ComboID starts at 0 on existing done rows.
        SQLstring = "update FI_Package_Trans_Detail_Done set ComboID=0 where ComboID is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Package_ID is filled with 0 on both detail tables, so existing lines carry 0 rather than
        ' NULL.
        SQLstring = "alter table FI_GIISFTR add Package_ID int"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "update FI_GIISFTR set Package_ID =0 where Package_ID is null "
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table FI_GIISFTR_SETTLED add Package_ID int"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "update FI_GIISFTR_SETTLED set Package_ID =0 where Package_ID is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        '*****************************************************************************************************************
        SQLstring = "alter table Cust_Rec add Login_ID varchar(50),Login_PWD varchar(100)"
        ExecuteSQL(SQLstring, tmpSQLstring)
        SQLstring = "alter table Fi_StationMaster add Table_Group_Selection varchar(50) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The selection is filled with a single space rather than an empty string.
        SQLstring = "update Fi_StationMaster set Table_Group_Selection = ' ' where Table_Group_Selection is null"
        ExecuteSQL(SQLstring, tmpSQLstring)

        SQLstring = "alter table FI_Company_MASTER add TAX_Per decimal(18,3) "
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' TAX_Per keeps three decimals and starts at 0 for existing company rows.
        SQLstring = "update FI_Company_MASTER set TAX_Per=0 where TAX_Per is null "
        ExecuteSQL(SQLstring, tmpSQLstring)

        ' Payment history table, built the same way as the caller history table, with the same HS_
        ' columns.
        SQLstring = "select * into  FI_Payment_Settled_HS FROM FI_Payment_Settled WHERE 1=-1"
        ExecuteSQL(SQLstring, tmpSQLstring)
        ' The HS_ columns match those added to fi_caller_master_HS. The history copy gets only the
        ' payment columns that existed when it was first made.
        SQLstring = "alter table FI_Payment_Settled_HS add  "
        SQLstring += "  HS_Action_No float"
        SQLstring += " ,HS_Action_Mode char(20)"
        SQLstring += " ,HS_Computer_Name char(40)"
        SQLstring += " ,HS_Computer_IP char(15)"
        SQLstring += " ,HS_Computer_MAC_ID char(25)"
        SQLstring += " ,HS_Window_User_Name char(40)"
        SQLstring += " ,HS_IXBEVO_User_Name char(40)"
        If M_MS_Access_Database = True Then
            SQLstring += " ,HS_TRANS_CLIENTPC_DATE DATE"
            SQLstring += " ,HS_TRANS_DEFAULT_DATE DATE"
        Else
            SQLstring += " ,HS_TRANS_CLIENTPC_DATE DATETIME"
            SQLstring += " ,HS_TRANS_DEFAULT_DATE DATETIME"
        End If
        ' This is the last step, and nothing after it reads tmpSQLstring, so its outcome is not
        ' reported.
        ExecuteSQL(SQLstring, tmpSQLstring)
    End Function
End Class
