Imports PrisaTro.PrisaTro_General_Variables
Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Takes no arguments and declares no return type, so it returns Object; its only Return hands
    ''' back an empty string, so the result carries no status. Order inside the method matters: each
    ''' new column is added before the UPDATE that fills it, and several tables are reshaped by
    ''' dropping a key, altering a column and restoring the key, in that order.
    ''' </summary>
    Function Update_Database()
        Dim sSqlStr As String
        ' Passed to every ExecuteSQL and GetDataSet call. It is read only at a few points
        ' (location lookup, company copy, admin user, mode-to-right copy, right 130 grant, kitchen
        ' seeding, staff table), and each of them treats a value that trims to empty as success.
        Dim sErrMsg As String
        ' Location code read once from FI_COMPANY_MASTER; it feeds the seeded admin user and the
        ' right 1077 grants, and keeps this empty default when that read fails or returns no row.
        Dim sLocCode As String = ""
        ' Replaced by the DataSet each GetDataSet call returns; the instance created here is only
        ' a placeholder until the first query.
        Dim ds As New DataSet
        ' Any runtime exception now skips to the next statement. This is what lets the sequence go
        ' on when, for example, a GetDataSet result has no table or no rows to index, or a helper
        ' procedure throws.
        On Error Resume Next

        ' Starts blank, so the first checks below see only what the calls in this method leave in
        ' it.
        sErrMsg = ""

        ' One sale price per item and account code pair; the composite key rejects a second price
        ' row for the same itemID and acc_code.
        sSqlStr = "create table Customer_Item_Price " & _
                              "(itemID int not null," & _
                              "acc_code varchar(25) not null, " & _
                              "Sale_Price decimal(18,3) not null, " & _
                              "constraint PK_Customer_Item_Price " & _
                              "primary key(itemID,acc_code)" & _
                              ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Audit rows for name and rate changes made after save. Only the Ref_No type depends on
        ' the engine: int on SQL Server, otherwise long, the Access name for a 32-bit integer.
        sSqlStr = "create table Fi_Change_Name_Rate_After_Save( "
        If M_MS_Sql_Database Then
            sSqlStr += " Ref_No int"
        Else
            sSqlStr += " Ref_No long"
        End If
        sSqlStr += ",Record_No int"
        sSqlStr += ",Item_Cd varchar(30)"
        sSqlStr += ",OldName nvarchar(150)"
        sSqlStr += ",NewName nvarchar(150)"
        sSqlStr += ",OldRate decimal(18,3)"
        sSqlStr += ",NewRate decimal(18,3)"
        sSqlStr += ",UserID int"
        sSqlStr += ",UserName varchar(50)"
        sSqlStr += ",PDateTime datetime"
        sSqlStr += ",StationID int"
        sSqlStr += ",StationName varchar(50)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' The CHECK KD_NO>=1000 is sent only to SQL Server. On the other engine the same table is
        ' created without it, so numbers below 1000 are accepted there.
        If M_MS_Sql_Database Then
            sSqlStr = "create table FI_Android_KD(KD_NO int Not null CHECK (KD_NO>=1000),KD_Name varchar(60) Not null,Constraint PK_FI_Android_KD Primary key(KD_NO) )"
        Else
            sSqlStr = "create table FI_Android_KD(KD_NO int Not null ,KD_Name varchar(60) Not null,Constraint PK_FI_Android_KD Primary key(KD_NO) )"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        ' With this unique index both KD_NO (the key) and KD_Name must be unique, so two entries
        ' can never share a name.
        sSqlStr = "create unique index IDX_FI_Android_KD_KD_Name ON FI_Android_KD(KD_Name)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Links a POS reference at a location to an IXBEVO reference. With the three-column key,
        ' one POS sale may link to several IXBEVO_REF_NO values, but the same trio cannot be
        ' stored twice.
        sSqlStr = "create table FI_REST_POS_SALE_LINK_IXBEVO_SALE(LOC_CODE VARCHAR(60),POS_REF_NO INT,IXBEVO_REF_NO VARCHAR(50),C_DATE DATETIME " & _
                  "CONSTRAINT PK_FI_POS_SALE_LNIK_IXBEVO_SALE PRIMARY KEY(LOC_CODE,POS_REF_NO,IXBEVO_REF_NO) )"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Add-then-fill pattern, used from here on: rows that already exist get NULL in a new
        ' column, so the following UPDATE gives them a default (here an empty string). The IS NULL
        ' filter leaves values set since then alone on later runs.
        sSqlStr = "alter table fi_payment_settled add IXBEVO_RECEIPT_REF_NO VARCHAR(50)"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "UPDATE fi_payment_settled SET IXBEVO_RECEIPT_REF_NO='' WHERE IXBEVO_RECEIPT_REF_NO IS NULL "
        ExecuteSQL(sSqlStr, sErrMsg)
        ' The first row's loc_code is read only when sErrMsg is blank. If the table is empty,
        ' indexing Rows(0) raises an exception that On Error Resume Next skips, and sLocCode stays
        ' empty.
        ds = GetDataSet("select loc_code from FI_COMPANY_MASTER", sErrMsg, "")

        If sErrMsg.Trim = "" Then
            sLocCode = ds.Tables(0).Rows(0)(0).ToString.Trim
        End If

        ' The existence check means mode 6 is inserted only while it is missing, so re-runs do not
        ' try to add it again.
        sSqlStr = "select MODE_CODE from MODE_MASTER where mode_code=6"
        ds = GetDataSet(sSqlStr, sErrMsg, "")
        If ds.Tables(0).Rows.Count = 0 Then
            ' Seeds mode 6 as 'Staff' with status 'A', Order_By 5 and a one-space remark, all as
            ' literals.
            sSqlStr = "insert into MODE_MASTER(MODE_CODE"
            sSqlStr += ",MODE_NAME"
            sSqlStr += ",Status"
            sSqlStr += ",Order_By"
            sSqlStr += ",Remark) values("
            sSqlStr += "6"
            sSqlStr += ",'Staff'"
            sSqlStr += ",'A'"
            sSqlStr += ",5"
            sSqlStr += ",' '"
            sSqlStr += ")"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        ' Mode 108 is deleted on every run, so a row with that code added by hand does not survive
        ' the next update.
        sSqlStr = "delete from MODE_MASTER where mode_code=108 "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Position template: each numbered slot has an X and a Y coordinate. The trailing vbTab is
        ' only whitespace inside the statement.
        sSqlStr = "create table FI_Table_Template_Master ("
        sSqlStr += " sr_no int primary key "
        sSqlStr += ",Pos_X int" & vbTab
        sSqlStr += ",Pos_Y int "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Grid geometry: start at (5,5), step 70 across and 65 down. Short is ample: the largest
        ' values reached are 635 for X after a row's last step, 525 for Y and 73 for the serial,
        ' far below 32767.
        Dim iPosX As Short = 5
        Dim iPosY As Short = 5
        Dim iPosIncX As Short = 70
        Dim iPosIncY As Short = 65
        Dim iSr_No As Short = 1

        ' The template rows are deleted and rebuilt from the constants below on every run, so hand
        ' edits to this table are replaced.
        sSqlStr = "delete from FI_Table_Template_Master"
        ExecuteSQL(sSqlStr, sErrMsg)
        ' Adds a key under a second constraint name. A table holds only one primary key, so this
        ' is refused wherever the inline key from the create exists, and it matters only for a
        ' table created without one.
        sSqlStr = "alter table FI_Table_Template_Master add constraint PK_FI_Table_Template_Master_srno primary key(sr_no)"
        ExecuteSQL(sSqlStr, sErrMsg)
        Dim i, j As Short
        ' 8 rows of 9 slots give 72 inserts, with sr_no 1 to 72. iPosX resets to 5 for each row
        ' and iPosY grows by 65 per row. For example i=2, j=3 gives sr_no 12 at X=5+2*70=145 and
        ' Y=5+65=70.
        For i = 1 To 8
            iPosX = 5
            For j = 1 To 9
                sSqlStr = ""
                sSqlStr = "insert into FI_Table_Template_Master("
                sSqlStr += "sr_no,pos_x,pos_y) values(  "
                ' The values are numbers joined straight into the text, so they need no quoting.
                sSqlStr += iSr_No & "," & iPosX & "," & iPosY
                sSqlStr += ")"

                ExecuteSQL(sSqlStr, sErrMsg)
                iPosX += iPosIncX
                iSr_No += 1
            Next
            iPosY += iPosIncY

        Next

        ' Cleared just before the copy, so the check below reflects only this SELECT INTO and not
        ' a message left by an earlier step.
        sErrMsg = ""
        ' SELECT INTO creates FI_Company_MASTER from COMPANY_MASTER's rows. If that reports an
        ' error, COMPANY_MASTER_LOCAL is tried as the source. Once the target exists, a SELECT
        ' INTO into it is refused, so existing company rows are not replaced.
        sSqlStr = "Select * into FI_Company_MASTER from COMPANY_MASTER "
        ExecuteSQL(sSqlStr, sErrMsg)
        If sErrMsg.Trim <> "" Then
            sSqlStr = "Select * into FI_Company_MASTER from COMPANY_MASTER_LOCAL "
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        ' Composite key on LOC_CODE and TABLE_GRP_CD: group codes need only be unique within one
        ' location.
        sSqlStr = "alter table FI_TABLE_GROUP_MASTER"
        sSqlStr += " add constraint PK_FI_TABLE_GROUP_MASTER "
        sSqlStr += " primary key(LOC_CODE,TABLE_GRP_CD)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Widens group names to nvarchar(140). Together with the unique index that follows, two
        ' groups at the same location cannot share a name, but the same name may recur at
        ' different locations.
        sSqlStr = "alter table FI_TABLE_GROUP_MASTER alter column TABLE_GRP_NAME nvarchar(140)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "CREATE UNIQUE INDEX IDX_FI_TABLE_GROUP_MASTER ON FI_TABLE_GROUP_MASTER(LOC_CODE,TABLE_GRP_NAME) "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Mode_Code_Link is added and existing groups get 0 through the usual where-null fill.
        sSqlStr = "alter table FI_TABLE_GROUP_MASTER add Mode_Code_Link int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_TABLE_GROUP_MASTER set Mode_Code_Link=0 where Mode_Code_Link is null  "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Seating-table master keyed by loc_code and table_no. Each row also holds a group code, a
        ' person count, a template serial number (required) and an image file name.
        sSqlStr = "create table FI_Table_Master("
        sSqlStr += " loc_code varchar(50) not null"
        sSqlStr += ",Table_Grp_cd int"
        sSqlStr += ",Table_no varchar(50) not null"
        sSqlStr += ",Nos_Of_Persons int"
        sSqlStr += ",FI_Table_Template_Master_sr_no int not null"
        sSqlStr += ",Image_File_Name varchar(50)"
        sSqlStr += ",constraint Pk_FI_Table_Master primary key(loc_code,table_no)"
        sSqlStr += ")"

        ExecuteSQL(sSqlStr, sErrMsg)

        ' Reshapes Table_no to nvarchar(40). The key is dropped first and restored afterwards,
        ' because a column that belongs to a primary key cannot be altered while the constraint
        ' holds it; the old index on the column is dropped for the same reason.
        sSqlStr = "alter table FI_Table_Master drop constraint Pk_FI_Table_Master"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "drop index FI_Table_Master.FI_Table_Master_tablt_grp_cd_table_no"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' NOT NULL is stated again because ALTER COLUMN otherwise may leave the column nullable,
        ' and the primary key added next needs a non-null column.
        sSqlStr = "ALTER TABLE FI_Table_Master alter column Table_no nvarchar(40) not null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_Table_Master ADD CONSTRAINT Pk_FI_Table_Master primary key(loc_code,table_no)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' User master keyed per location and user ID. The seeded admin row below uses ID 1 for
        ' both Job_Tile_ID and Preferred_Language_ID, matching the first job title and first
        ' language seeded further down.
        sSqlStr = "create table FI_USERMAST("
        sSqlStr += " User_ID int not null "
        sSqlStr += ",First_name varchar(40) not null "
        sSqlStr += ",Middle_name varchar(40) "
        sSqlStr += ",Last_name varchar(40)  "
        sSqlStr += ",Job_Tile_ID int not null "
        sSqlStr += ",Mobile_No varchar(40)  "
        sSqlStr += ",loc_code varchar(40) not null"
        sSqlStr += ",Authorize_Code varchar(40) not null "
        sSqlStr += ",Preferred_Language_ID int "
        sSqlStr += ",Active_InActive varchar(8) "
        sSqlStr += ",Constraint pk_FI_USERMAST_User_ID primary key(loc_code,User_ID) "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Authorize_Code must be unique across the whole table, not just within one location, so
        ' no two users anywhere can share a code.
        sSqlStr = "create unique index IDX_FI_USERMAST_Auth_Code on FI_USERMAST(Authorize_Code)"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Per-user settings added one after another, each filled for existing users:
        ' Cashier_Settlement 'All', Max_Disc_Per_Allowed 0, Cash_Report_Required 'Yes',
        ' Rate_Display 'No', Return_Amount_Screen 'No' and Item_Detail_Screen_Yes_No 'No'.
        sSqlStr = "alter table FI_USERMAST Add Cashier_Settlement varchar(5)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_USERMAST set Cashier_Settlement='All' WHERE Cashier_Settlement is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' decimal(18,3) on SQL Server, float otherwise; the same engine switch picks the numeric
        ' type in several later steps such as tips, combo prices and split quantities.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_USERMAST Add Max_Disc_Per_Allowed decimal(18,3)"
        Else
            sSqlStr = "alter table FI_USERMAST Add Max_Disc_Per_Allowed float"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_USERMAST set Max_Disc_Per_Allowed=0 where Max_Disc_Per_Allowed is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_USERMAST Add Cash_Report_Required varchar(3)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_USERMAST set Cash_Report_Required='Yes' WHERE Cash_Report_Required is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_USERMAST Add Rate_Display varchar(3)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_USERMAST set Rate_Display='No' WHERE Rate_Display is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_USERMAST Add Return_Amount_Screen varchar(3)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_USERMAST set Return_Amount_Screen='No' WHERE Return_Amount_Screen is null"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_USERMAST Add Item_Detail_Screen_Yes_No varchar(3)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_USERMAST set Item_Detail_Screen_Yes_No='No' WHERE Item_Detail_Screen_Yes_No is null"
        ExecuteSQL(sSqlStr, sErrMsg)




        ' Service providers are keyed per location like users. Comm_Per is added afterwards as a
        ' float, defaulting to 0 for existing rows.
        sSqlStr = "create table FI_Service_Provider("
        sSqlStr += " Service_Provider_ID int not null "
        sSqlStr += ",First_name varchar(40) not null "
        sSqlStr += ",Middle_name varchar(40) "
        sSqlStr += ",Last_name varchar(40)  "
        sSqlStr += ",Mobile_No varchar(40)  "
        sSqlStr += ",loc_code varchar(40) not null"
        sSqlStr += ",Active_InActive varchar(8) "
        sSqlStr += ",Constraint pk_FI_Service_Provider_User_ID primary key(loc_code,Service_Provider_ID) "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Service_Provider add Comm_Per float"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Service_Provider set Comm_Per =0 where Comm_Per is null  "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Comm_Per is also added to both line tables, fi_giisftr and fi_giisftr_settled, so lines
        ' saved before the column existed hold 0 rather than NULL.
        sSqlStr = "alter table fi_giisftr add Comm_Per float"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update fi_giisftr set Comm_Per =0 where Comm_Per is null  "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table fi_giisftr_settled add Comm_Per float"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update fi_giisftr_settled set Comm_Per =0 where Comm_Per is null  "
        ExecuteSQL(sSqlStr, sErrMsg)
        ' Four variants. The remark body is memo on Access and text elsewhere. When
        ' M_Company_Data.MCB, trimmed and upper-cased, equals SERVER, loc_code joins the key, so
        ' the same kot_no can recur across locations; otherwise kot_no alone is the key.
        If M_MS_Access_Database Then
            If M_Company_Data.MCB.ToString.Trim.ToUpper = "SERVER" Then
                sSqlStr = "create table KOT_Remark (kot_no int,loc_code varchar(70) not null, Remarks memo ,CONSTRAINT PK_KOT_REMARK primary key(kot_no,loc_code))"
            Else
                sSqlStr = "create table KOT_Remark (kot_no int, Remarks memo ,CONSTRAINT PK_KOT_REMARK primary key(kot_no))"
            End If
        Else
            If M_Company_Data.MCB.ToString.Trim.ToUpper = "SERVER" Then
                sSqlStr = "create table KOT_Remark (kot_no int,loc_code varchar(70) not null, Remarks text ,CONSTRAINT PK_KOT_REMARK primary key(kot_no,loc_code))"
            Else
                sSqlStr = "create table KOT_Remark (kot_no int, Remarks text ,CONSTRAINT PK_KOT_REMARK primary key(kot_no))"
            End If
        End If


        ExecuteSQL(sSqlStr, sErrMsg)

        ' On SQL Server the remark column is then changed to nvarchar(150), which caps remarks at
        ' 150 characters there.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table KOT_Remark alter column Remarks nvarchar(150)"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If

        ' For setups other than SERVER this drops the key, drops loc_code and re-adds the key on
        ' kot_no alone, turning a table made in the server form into the single-location form. The
        ' key must go first because loc_code is part of it. On a table already in the
        ' single-location form, only the column drop is refused and the same key is recreated.
        If M_Company_Data.MCB.ToString.Trim.ToUpper <> "SERVER" Then
            sSqlStr = "alter  table KOT_Remark drop constraint PK_KOT_REMARK "
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter  table KOT_Remark drop column loc_code "
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter  table KOT_Remark add constraint PK_KOT_REMARK primary key(kot_no) "
            ExecuteSQL(sSqlStr, sErrMsg)
        End If

        ' unique_ID is widened to varchar(100) in both the unsuffixed and the settled line tables.
        sSqlStr = "alter table FI_GIISFTR alter column unique_ID varchar(100)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_GIISFTR_settled alter column unique_ID varchar(100)"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Renames modes 103, 105 and 107 on every run. These names are also what the mode-to-right
        ' copy below picks up for rights that do not exist yet.
        sSqlStr = "update MODE_MASTER set MODE_NAME='Setup Masters & Reports' where MODE_CODE=103"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "update MODE_MASTER set MODE_NAME='Payment/Receipt' where MODE_CODE=105"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "update MODE_MASTER set MODE_NAME='Shutdown Computer' where MODE_CODE=107"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' The admin user is seeded only when the lookup succeeded and found no user 1, so an
        ' existing admin row, even an edited one, is never overwritten.
        sSqlStr = "select user_id from fi_usermast where user_id = 1 "
        ds = GetDataSet(sSqlStr, sErrMsg, "")

        If sErrMsg.Trim = "" Then
            If ds.Tables(0).Rows.Count = 0 Then
                'User Creation

                sSqlStr = "insert into FI_USERMAST("
                sSqlStr += " User_ID "
                sSqlStr += ",First_name "
                sSqlStr += ",Middle_name "
                sSqlStr += ",Last_name "
                sSqlStr += ",Job_Tile_ID"
                sSqlStr += ",Mobile_No"
                sSqlStr += ",loc_code "
                sSqlStr += ",Authorize_Code "
                sSqlStr += ",Preferred_Language_ID"
                sSqlStr += ",Active_InActive "
                sSqlStr += ") values("
                sSqlStr += "1"
                sSqlStr += ",'Administrator'"
                sSqlStr += ",''"
                sSqlStr += ",''"
                sSqlStr += ",1"
                sSqlStr += ",'MobileNo'"

                ' The location code has its single quotes doubled, so a value such as A'B goes
                ' into the literal as A''B.
                sSqlStr += ",'" & sLocCode.Replace("'", "''") & "'"
                ' The admin gets Authorize_Code '1'; because of the unique index on that column,
                ' no other user can be given code 1.
                sSqlStr += ",'1'"
                sSqlStr += ",1"
                sSqlStr += ",'Active'"

                sSqlStr += ")"
                ExecuteSQL(sSqlStr, sErrMsg)

            End If
        End If



        ' Ten fixed titles with IDs 1 to 10. The inserts run on every call; once rows exist they
        ' collide with the key on Job_Tile_ID or the unique name index, so a renamed title keeps
        ' its new name while a deleted one comes back.
        sSqlStr = "create table FI_Job_Title_Master ( "
        sSqlStr += " Job_Tile_ID int not null"
        sSqlStr += ",Job_Tile_Name varchar(40) not null"
        sSqlStr += ",Constraint PK_FI_Job_Title_Master_ID primary key(Job_Tile_ID)"
        sSqlStr += ")"

        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "create unique index id_FI_Job_Title_Master_Name on FI_Job_Title_Master(Job_Tile_Name) "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "1,'System Admin')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "2,'Owner')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "3,'Manager')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "4,'Cashier')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "5,'Chef')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "6,'Cook')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "7,'Dish Cleaner')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "8,'Banquet Server')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "9,'Hostess')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Job_Title_Master("
        sSqlStr += "Job_Tile_ID,Job_Tile_Name) values("
        sSqlStr += "10,'Supervisor')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Language master keyed by ID with unique names. Active_Language_ID and Display_Desc are
        ' added afterwards, so older tables gain them before the seeding below.
        sSqlStr = "create table FI_Language_Master("
        sSqlStr += " Language_ID int"
        sSqlStr += ",Language_Name varchar(40) "
        sSqlStr += ",Constraint PK_FI_Language_Master_ID primary key(Language_ID) "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "create unique index IDX_FI_Language_Master_Name on FI_Language_Master(Language_Name) "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_Language_Master ADD Active_Language_ID varchar(3)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Language_Master add Display_Desc int "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Six languages with IDs 1 to 6 are inserted on every run; IDs already present collide
        ' with the key and keep their stored names.
        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "1,'English'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "2,'Arabic'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "3,'Chinese'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "4,'Gujarati'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "5,'Hindi'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "insert into FI_Language_Master(Language_ID,Language_Name) "
        sSqlStr += " values ("
        sSqlStr += "6,'Turkish'"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Display_Desc becomes 1 for English (ID 1), and any other language still NULL gets 2.
        ' Example: on a first run Hindi (ID 5) ends with Display_Desc 2 and Active 'No'.
        sSqlStr = "update FI_Language_Master set Display_Desc=1 where Language_ID=1"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_Language_Master set Display_Desc=2 where  Display_Desc is null"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' IDs 1 and 2 are set active on every run, even if they were switched off. The others are
        ' set to 'No' only while unset, so a language turned on later stays on.
        sSqlStr = "update FI_Language_Master set  Active_Language_ID='Yes' where Language_ID in(1,2) "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Language_Master set  Active_Language_ID='No' where Active_Language_ID is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Mode names per language, keyed by Language_ID and MODE_CODE, so each mode has at most
        ' one translation per language.
        sSqlStr = "create table "
        sSqlStr += " MODE_MASTER_Oth_lan("
        sSqlStr += " Language_ID  INT"
        sSqlStr += ",MODE_CODE INT"
        sSqlStr += ",MODE_NAME VARCHAR(150)"
        sSqlStr += ",Status VARCHAR(1)"
        sSqlStr += ",Order_By INT"
        sSqlStr += ",Remark varchar(100)"
        sSqlStr += ",constraint PK_MODE_MASTER_Oth_lan primary key(Language_ID,MODE_CODE)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' A table holds only one primary key, so this reversed-order key is refused whenever
        ' PK_MODE_MASTER_Oth_lan exists, and it applies only to a table that was created without a
        ' key.
        sSqlStr = "Alter table MODE_MASTER_Oth_lan add constraint PK_MODE_MASTER_Oth_lan_2 primary key(MODE_CODE,Language_ID) "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Drops a column named Test where one exists; on other tables the statement is refused and
        ' the run continues.
        sSqlStr = "Alter table MODE_MASTER_Oth_lan drop column Test"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Called right after MODE_MASTER_Oth_lan is requested; keep this order if the steps are
        ' moved.
        Insert_Language_mode_master_ARABIC()


        ' Right names per language, keyed by Language_ID and Right_ID; the helper call that
        ' follows comes after this create, as the mode version above does.
        sSqlStr = "create table "
        sSqlStr += " FI_Rights_Master_Oth_lan("
        sSqlStr += " Language_ID  INT"
        sSqlStr += ",Right_ID INT"
        sSqlStr += ",Right_name VARCHAR(150)"

        sSqlStr += ",constraint PK_FI_Rights_Master_Oth_lan primary key(Language_ID,Right_ID)"
        sSqlStr += ")"

        ExecuteSQL(sSqlStr, sErrMsg)

        Insert_Language_Fi_right_master_ARABIC()

        ' Rights catalogue. Right_ID is the key; Right_name is required and Menu_Name is optional.
        sSqlStr = "Create table FI_Rights_Master( "
        sSqlStr += " Right_ID int"
        sSqlStr += ",Right_name varchar(100) not null"
        sSqlStr += ",Menu_Name varchar(60) null"
        sSqlStr += ",Constraint PK_FI_Rights_Master_ID primary key(Right_ID) "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' For a table created earlier without a key, Right_ID is first made NOT NULL, since a key
        ' column must be non-null, and then the key is added. Where the key already exists, both
        ' statements are refused.
        sSqlStr = "alter table FI_Rights_Master alter column Right_ID int not null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Rights_Master add constraint PK_FI_Rights_Master_ID primary key(Right_ID) "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Copies every mode with a non-empty name into FI_Rights_Master as a right with the same
        ' ID and Menu_Name 'NA'. For example, mode 6 'Staff' becomes right 6 'Staff'. Modes
        ' already copied collide with the Right_ID key, so rights renamed since then keep their
        ' names.
        sSqlStr = "select MODE_CODE,MODE_NAME from MODE_MASTER where MODE_NAME <> ''"
        ds = GetDataSet(sSqlStr, sErrMsg, "")

        If sErrMsg.Trim = "" Then
            If ds.Tables(0).Rows.Count > 0 Then
                Dim iLoop As Short

                For iLoop = 0 To ds.Tables(0).Rows.Count - 1
                    sSqlStr = "insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)"
                    sSqlStr += "values("
                    sSqlStr += ds.Tables(0).Rows(iLoop).Item("mode_code").ToString.Trim
                    ' Mode names have their quotes doubled before being placed inside the literal.
                    sSqlStr += ",'" & ds.Tables(0).Rows(iLoop).Item("MODE_NAME").ToString.Trim.Replace("'", "''") & "'"
                    sSqlStr += ",'NA')"
                    ExecuteSQL(sSqlStr, sErrMsg)
                Next
            End If
        End If
        ' Right 102 is removed and right 101 renamed on every run, after the copy, so a copied
        ' mode 102 never remains as a right.
        sSqlStr = "delete FROM FI_Rights_Master where Right_ID=102"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "update FI_Rights_Master set Right_name='Cashier IN/Cashier OUT'  where Right_ID=101"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Rights 125 to 130 give their IDs as quoted strings, relying on the database to convert
        ' them to the int column.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('125','Discount on Bill','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('126','Re-Open Settled Bill','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('127','Combine Bill','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('128','Split Bill','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('129','Discount on Bill(AFTER BILL PRINT)','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('130','Open Item Entry','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Grants right 130 to every user holding any of rights 1 to 6 who lacks 130. Trace: a user
        ' with rights 2 and 130 gets nothing; a user with only right 3 gets a row with their
        ' loc_code and 130. The block runs only if sErrMsg is blank at this point.
        If sErrMsg.Trim = "" Then
            Dim ds1 As New DataSet
            Dim ds2 As New DataSet
            sSqlStr = "select distinct loc_code,user_id from FI_User_Rights_Master "
            ds = GetDataSet(sSqlStr, sErrMsg, "")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim iCount As Short
                For iCount = 0 To ds.Tables(0).Rows.Count - 1
                    sSqlStr = "select User_ID,Right_ID from FI_User_Rights_Master where Right_ID in(1,2,3,4,5,6) and User_ID=" & ds.Tables(0).Rows(iCount).Item("user_id").ToString.Trim
                    ds1 = GetDataSet(sSqlStr, sErrMsg, "")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        Dim CData As String = ""
                        CData = "select Loc_Code,User_ID,Right_ID from FI_User_Rights_Master where Right_ID=130 and user_id =" & ds.Tables(0).Rows(iCount).Item("user_id").ToString.Trim
                        ds2 = GetDataSet(CData, sErrMsg, "")
                        If ds2.Tables(0).Rows.Count = 0 Then
                            Dim sInsertSql As String = ""
                            ' loc_code comes from the same distinct row with its quotes doubled;
                            ' user_id is numeric and goes in unquoted.
                            sInsertSql = "insert into FI_User_Rights_Master(Loc_Code,User_ID,Right_ID) values('" & ds.Tables(0).Rows(iCount).Item("loc_code").ToString.Trim.Replace("'", "''") & "'," & ds.Tables(0).Rows(iCount).Item("user_id").ToString.Trim & ",130)"
                            ExecuteSQL(sInsertSql, sErrMsg)
                        End If
                    End If
                Next
            End If
        End If

        ' IDs from 131 on name transaction, setup and report rights. Each insert that meets an
        ' existing Right_ID is refused, so stored rows keep their current text unless an UPDATE
        ' below rewrites them.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('131','Table Change after Bill Print','NA')"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Inserted under one wording and then renamed. The UPDATE also corrects databases where
        ' the row already existed, because the INSERT is refused there.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1001','Define Location Code Code','Mnu_Location_Code_Define')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE FI_Rights_Master SET Right_name='Define Location Code' WHERE Right_ID=1001"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Each row pairs a Right_name with a Menu_Name value; these IDs, 1002 to 1027, carry no
        ' Mode value.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1002','Company Information','Mnu_Company_Information')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1003','User Master','Mnu_User_Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1004','User Rights Master','Mnu_User_Right_Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1005','Table Group Master','Mnu_TableGroupMaster')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1006','Table View','Mnu_TableView')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1007','Station Information','Mnu_Station_Information')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1008','Menu Group Master','Menu_Group_Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1009','Menu Item Master','Menu_Item_Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1010','Invoice Printing Design','Mnu_Invoice_Printing_Design')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1011','KOT Printing Design','Mnu_KOT_Printing_Design')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1012','Blank Database','Mnu_Blank_DB')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1013','Delete Transactions','Mnu_Delete_Transaction')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1014','Receipt Printing Design','Mnu_Receipt_Printing_Design')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1015','Driver Master','Mnu_Driver_Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1016','Sale Summary','Mnu_Sale_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1017','Item Qty Summary','Mnu_Item_Group_Qty_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1018','Item Value Summary','Mnu_Item_Group_Value_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1019','Day Cash Summary','Mnu_Day_Cash_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1020','Mode summary','Mnu_Mode_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1021','Serivce Provider Master','Mnu_Service_Provider')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1022','Pending Bill Statement','Mnu_Pending_Bill')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1023','Service Provider Summary','Mnu_Rpt_Service_Provider')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1024','User Wise Summary','Mnu_Rpt_User_Wise')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1025','Item Category Summary','Mnu_Item_Category_Summary')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1026','Reprint Settled Invoice','Mnu_RePrint_Settled_Invoice')"
        ExecuteSQL(sSqlStr, sErrMsg)




        ' Menu_Name is not constrained unique: 1027 reuses the value given to 1021, and later
        ' pairs such as 1033 and 1043, or 1053 and 1061, also share one.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('1027','Service Provider Master','Mnu_Service_Provider')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Right 1029 is deleted on every run.
        sSqlStr = "delete from FI_Rights_Master where Right_ID=1029 "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' From here most inserts also fill Mode with 'Master', 'Report', 'Reports',
        ' 'Transactions', 'Trans' or 'Other'. Mode is not among the columns the create above
        ' defines, so these rows go in only where the table already has that column.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1030','POS Configuration','Mnu_FI_POS_Configuration','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1031','Report LogIN','Mnu_Report_LogIN','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Rewrites the name of 1031 on every run, whatever the insert above stored.
        sSqlStr = "update FI_Rights_Master set Right_name='LogIN/CashDrawer/Reprint Set.Bill hisotry' where Right_ID ='1031'"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1032','Delete Line (After KOT Print.)','Mnu_NA_DELETE_LINE','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1033','Void Bill (After KOT Print.)','Mnu_NA_VOID_BILL','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1034','From Tally','Mnu_From_Tally','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1035','Kill Cashier Login','Mnu_Kill_Cashier_Login','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1036','Consumption Details','Mnu_Consumption_Details','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1037','Delete/Void/Cacel Bill (Before Save)','Mnu_NA2_VOID_BILL','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1038','Check IN/OUT Logs','Mnu_Check_IN_OUT_Logs','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1039','Payment/Receipt Report','Mnu_Payment_Receipt','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1040','Issue Monthly Coupon','Mnu_Issue_Monthly_Coupon','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1041','KOT Duplicate Printing','Mnu_Issue_Monthly_Coupon','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1042','Driver Wise Summary','Mnu_Driver_Summary','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1043','Void Item (After KOT Print Allowed Time)','Mnu_NA_VOID_BILL','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1044','Card Master','Mnu_Card Master','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1045','Mnu_Monthly_Coupon_Wise_Report','Rpt_Monthly_Coupon_Wise_Report','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1046','Table Transfer','Rpt_Table_Shift','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1047','Supplier Master','Mnu_Suplier_Master','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1048','Re-Process For BackOffice Invoice','Mnu_ReProcess_BackOffice_Invoice','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1049','Export Sale To Tally','Mnu_Export_Sale_To_Tally','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1050','SMS History','Mnu_SMS_History','Reports')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1051','Purchase','Mnu_Purchase','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1052','Supplier Master(Inventory)','Mnu_Supplier_BO','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' The UPDATEs for 1053 and 1054 come before their INSERTs. On databases where the rows
        ' exist, the UPDATE sets the current text and the INSERT is refused; on new databases the
        ' UPDATE matches nothing and the INSERT creates them.
        sSqlStr = "update FI_Rights_Master set Right_name='Void Item/Bill (After Bill Printed)',Menu_Name='Cmd_MB_Delete_Row',Mode='Transactions' where Right_ID=1053"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Rights_Master set Right_name='Open Cash Drawer',Menu_Name='Cmd_MB_Open_Cash_Drawer',Mode='Transactions' where Right_ID=1054"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Renames 1037 after its insert above, so both new and existing databases end with this
        ' name.
        sSqlStr = "update FI_Rights_Master set Right_name='Return item Before Save' where Right_ID=1037"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1053','Void Item/Bill (After Bill Printed)','Cmd_MB_Delete_Row','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1054','Open Cash Drawer','Cmd_MB_Open_Cash_Drawer','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1055','Group Master(Raw Material)','Mnu_Grp_Master','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1056','Item Master(Raw Material)','Mnu_Itmmast','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1057','Purchase Return','Mnu_Purchase_Return','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1058','Raw Material Location ','Mnu_Loc_Master','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1059','Restaurant Location Master (At Server) ','Mnu_FI_Loc_Master','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1060','Delete/Void/Cacel/Exit Button (Before Save)','Mnu_NA3_VOID_BILL','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' 1061 reuses the Menu_Name of 1053, which the table accepts because that column has no
        ' unique index.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1061','Re-Print Un-Settled Bill','Cmd_MB_Delete_Row','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1062','Send Bulk SMS','Mnu_Send_Bulk_SMS','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1063','Customer Master','Mnu_Customer_Master','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1064','Define Kitchne for An Item','Mnu_Define_KitchenPrinter_Against_Items','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1065','Define Kitchne Display An Item','Mnu_Define_KD_Against_Items','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1066','Define Other Provider Price','Mnu_Define_Mode_Master_Link_Price','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1067','Define Payment Method','Mnu_Define_Payment_Method','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1068','Staff Master','Mnu_Staff_Master','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1069','Extend Package Expiry Date','Mnu_Extend_Package_Expiry_Date','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1070','Synchronize Phone Contact History','Mnu_Extend_Package_Expiry_Date','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1071','Sale Item Analysis','Mnu_Sale_Item_Analysis','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1072','Register Aggregator for OnLine Integration','Mnu_Online_Integration_With_Aggregator','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1073','Allow to change Name/Rate for Open item After Save','Mnu_Allow_to_chage_NA','Transactions')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1074','Discount / Happy Hour Configuration','Mnu_Discount_HappyHour_Configuration','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1075','Generated BackOffice invoice','Mnu_Generated_BO_Invoice','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('1076','Re-Assign Payment Method','Mnu_Assign_Payment_Method','Trans')"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Right 1077 and its grants are handled together and only while the right is missing.
        ' Users added after the right exists are therefore not granted it here.
        sSqlStr = "select Right_ID from FI_Rights_Master where Right_ID=1077"
        ds = GetDataSet(sSqlStr, sErrMsg, "")

        If ds.Tables(0).Rows.Count = 0 Then
            sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values(1077,'Bill Print','Mnu_Bill_Print','Other')"
            ExecuteSQL(sSqlStr, sErrMsg)

            ' Users with an ID above 1 get the right, so the seeded admin is left out. Each grant
            ' uses sLocCode whatever location the user belongs to. Example: users 1, 4 and 9
            ' produce grants for 4 and 9 only.
            sSqlStr = "select user_id from fi_usermast where user_id > 1"
            ds = GetDataSet(sSqlStr, sErrMsg, "")
            If ds.Tables(0).Rows.Count > 0 Then
                Dim iLoopRigth As Short

                For iLoopRigth = 0 To ds.Tables(0).Rows.Count - 1
                    sSqlStr = "insert into FI_User_Rights_Master("
                    sSqlStr += "Loc_Code"
                    sSqlStr += ",User_ID"
                    sSqlStr += ",Right_ID "
                    sSqlStr += ") values("
                    sSqlStr += "'" & sLocCode.Trim.Replace("'", "''") & "'"
                    ' The user ID is the first column of the row, joined in unquoted as a number.
                    sSqlStr += "," & ds.Tables(0).Rows(iLoopRigth).Item(0)
                    sSqlStr += ",1077"
                    sSqlStr += ")"
                    ExecuteSQL(sSqlStr, sErrMsg)
                Next
            End If
        End If

        ' IDs 9000 to 9014 are top-level menu entries; for most of them Menu_Name simply repeats
        ' Right_name.
        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9000','File','File')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9001','Update database','Update database')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9002','Exit','Exit')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9003','Setups','Setups')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9004','User Masters','User Masters')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9005','Tables','Tables')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9006','Menu Master','Menu Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9007','Reports','Reports')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9008','Sales','Sales')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name)values('9009','About System','Mnu_About')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('9010','MIS Reports','Mnu_MIS_Reports','Report')"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('9011','Import Masters','Mnu_Import_Masters','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('9012','Consumption Reports','Mnu_Consumption_Menu','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('9013','Transactions','Mnu_Consumption_Menu','Master')"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Insert into FI_Rights_Master(Right_ID,Right_name,Menu_Name,Mode)values('9014','SMS History / Bulk Messages','Mnu_SMS_History_bulk_Msg_Mnu','Reports')"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Names for 1017 and 1018 are set again on every run, so edited names are put back.
        sSqlStr = "update FI_Rights_Master set Right_name='Item Qty Summary' where Right_ID=1017"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Rights_Master set Right_name='Item Value Summary' where Right_ID=1018"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Called after every right above has been inserted or renamed.
        Update_Fi_Right_Master_Mode_Type()

        ' One row per location, user and right; the composite key refuses a second identical
        ' grant.
        sSqlStr = "Create table FI_User_Rights_Master( "
        sSqlStr += " Loc_Code varchar(30)"
        sSqlStr += ",User_ID int"
        sSqlStr += ",Right_ID int"
        sSqlStr += ",Constraint PK_FI_User_Rights_Master primary key(Loc_Code,User_ID,Right_ID) "
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Rewrites the name of 1012 on every run.
        sSqlStr = "update FI_Rights_Master set Right_Name='Delete all Transaction and Masters'  where Right_ID=1012"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Uses M_Sql_String, not the local sSqlStr, and overwrites whatever it held before this
        ' method reached here.
        M_Sql_String = "Create table tbl_Combo_Parameter_table(Para_Type varchar(25),para_code varchar(25), para_name varchar(50),constraint  pk_tbl_combo_parameter_01 primary key(Para_Type,para_code) )"
        ExecuteSQL(M_Sql_String, sErrMsg)
        ' SQL Server only: if Para_Type '00003' already has more than one row, the whole table is
        ' emptied so the seven inserts below can rebuild it. Because the seed puts two rows ('A'
        ' and 'I') in that type, each later run on SQL Server clears and reseeds the table.
        If M_MS_Sql_Database Then
            sSqlStr = "select count(*) from tbl_Combo_Parameter_table where Para_Type='00003'"
            ds = GetDataSet(sSqlStr, sErrMsg, "")
            If ds.Tables(0).Rows.Count > 0 Then
                If Val(ds.Tables(0).Rows(0).Item(0)) > 1 Then
                    sSqlStr = "DELETE FROM tbl_Combo_Parameter_table "
                    ExecuteSQL(sSqlStr, sErrMsg)
                End If
            End If

        End If
        ' The unique index covers the same columns as the key, so pairs stay unique even in a
        ' table that has no key.
        sSqlStr = "create unique index tbl_Combo_Parameter_table_IDX ON tbl_Combo_Parameter_table(Para_Type,para_code)"
        ExecuteSQL(sSqlStr, sErrMsg)
        ' Seed values grouped by Para_Type: 00001 Yes/No, 00002 BarCode/Non-BarCode, 00003
        ' Active/In-Active, 00004 a single '0' entry.
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00001','Y','Yes')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00001','N','No')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00002','B','BarCode')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00002','N','Non-BarCode')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00003','A','Active')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00003','I','In-Active')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        M_Sql_String = "insert into tbl_Combo_Parameter_table(Para_Type,para_code,para_name) values('00004','0','*NA*')"
        ExecuteSQL(M_Sql_String, sErrMsg)
        ' Called after the combo parameter table is seeded and before the bill header and line
        ' columns below are added.
        Update_Menu_and_Location_Tables()

        ' Bill header gains station, user, PAX, D_C_P reference and mode, and location columns;
        ' none of these is backfilled, so older rows keep NULL in them.
        sSqlStr = "Alter table FI_giishead add  StationID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_giishead add  StationName varchar(60)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_giishead add  userID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_giishead add  userName varchar(60)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_giishead add  PAX int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_giishead add  D_C_P_REF_NO varchar(40)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_giishead add  D_C_P_MODE varchar(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_giishead add  LOC_CODE varchar(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Key on REF_NO; it is refused while a key exists or while duplicate or NULL REF_NO values
        ' are present.
        sSqlStr = "alter table FI_giishead add constraint PK_GIISHEAD_REF_NO PRIMARY KEY(REF_NO)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_giishead add OrderType int"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Existing bills get OrderType 1. CustomerID is added to both header tables, but only the
        ' settled one is filled with 0.
        sSqlStr = "update FI_giishead set OrderType = 1 where OrderType is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_giishead add CustomerID int"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "ALTER TABLE FI_giishead_SETTLED add CustomerID int"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "update FI_giishead_SETTLED set CustomerID=0 where CustomerID is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_giishead_SETTLED add Settle_DT datetime"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Settle_DT is filled from ref_date only for rows where it is NULL, so older settled bills
        ' take their bill date as their settle date.
        sSqlStr = "update FI_giishead_SETTLED set Settle_DT=ref_date where Settle_DT is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR add  KOTNO int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR add  StationID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR add  StationName varchar(60)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_GIISFTR add  userID int"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_GIISFTR add  userName varchar(60)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Line key is REF_NO plus Record_No, so record numbers only need to be unique within one
        ' bill.
        sSqlStr = "alter table FI_GIISFTR add constraint PK_FI_GISFTR_REF_NO PRIMARY KEY(REF_NO,Record_No)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR add  Service_Provider_ID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update  FI_GIISFTR set Service_Provider_ID=0 where Service_Provider_ID is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR_SETTLED add  Service_Provider_ID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update  FI_GIISFTR_SETTLED set Service_Provider_ID=0 where Service_Provider_ID is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "Alter table FI_GIISFTR add LOC_CODE VARCHAR(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "Alter table FI_GIISFTR_SETTLED add  LOC_CODE VARCHAR(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Fills LOC_CODE on settled lines from the settled header with the same REF_NO, using the
        ' comma-joined UPDATE form that the Access branch of the combo price update also uses.
        ' There is no NULL filter, so each run copies the values again.
        sSqlStr = "update  FI_GIISFTR_SETTLED,FI_giishead_SETTLED  set FI_GIISFTR_SETTLED.LOC_CODE=FI_giishead_SETTLED.LOC_CODE where FI_giishead_SETTLED.REF_NO=FI_GIISFTR_SETTLED.REF_NO "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Adds two columns in one ALTER; the same pair follows for the settled header.
        sSqlStr = "alter table FI_giishead add Driver_ID int,Driver_Name varchar(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_giishead_SETTLED add Driver_ID int,Driver_Name varchar(40)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Driver names become 60 characters in the driver master and both headers: nvarchar on SQL
        ' Server, varchar otherwise.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_Driver_Master alter column Driver_Name nvarchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_giishead alter column Driver_Name nvarchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_giishead_SETTLED alter column Driver_Name nvarchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)
        Else
            sSqlStr = "alter table FI_Driver_Master alter column Driver_Name varchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter table FI_giishead alter column Driver_Name varchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter table FI_giishead_SETTLED alter column Driver_Name varchar(60)"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        ' Card and cash tips use decimal(18,3) on SQL Server and float otherwise; the four UPDATEs
        ' that follow fill zeros in both headers.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_giishead add  Card_Tip decimal(18,3),Cash_Tip decimal(18,3) "
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter table FI_giishead_SETTLED add  Card_Tip decimal(18,3),Cash_Tip decimal(18,3)"
            ExecuteSQL(sSqlStr, sErrMsg)
        Else
            sSqlStr = "alter table FI_giishead add  Card_Tip float,Cash_Tip float "
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter table FI_giishead_SETTLED add  Card_Tip float,Cash_Tip float"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        sSqlStr = "update FI_giishead set Card_Tip=0 where Card_Tip is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giishead_SETTLED set Card_Tip=0 where Card_Tip is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_giishead set Cash_Tip=0 where Cash_Tip is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giishead_SETTLED set Cash_Tip=0 where Cash_Tip is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Bill_Note starts at 60 characters with '' for older rows; it is widened to 100 further
        ' down.
        sSqlStr = "alter table FI_giishead add Bill_Note varchar(60) null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_giishead_SETTLED add Bill_Note varchar(60) null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giishead set Bill_Note='' where Bill_Note is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giishead_SETTLED set Bill_Note='' where Bill_Note is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_giishead_SETTLED add Cashier_Settled_Date date"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Copies Payment_Date into Cashier_Settled_Date wherever a settled payment's Invoice_ID
        ' matches the bill's REF_NO. There is no NULL filter, so every run refreshes it, and when
        ' several payments match one bill this statement does not fix which date is kept.
        sSqlStr = "UPDATE FI_giishead_SETTLED, FI_Payment_SETTLED  SET FI_giishead_SETTLED.Cashier_Settled_Date=Payment_Date  WHERE FI_giishead_SETTLED.REF_NO=FI_Payment_SETTLED.Invoice_ID"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Service_Provider_ID is requested again for both line tables with the same 0 fill; where
        ' the column exists, the add is refused and the fill finds no NULLs.
        sSqlStr = "alter table FI_giisftr add Service_Provider_ID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giisftr set Service_Provider_ID=0 where Service_Provider_ID is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_giisftr_SETTLED add Service_Provider_ID int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_giisftr_SETTLED set Service_Provider_ID=0 where Service_Provider_ID is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Two single-column tables, each holding one integer counter.
        sSqlStr = "create table FI_LAST_REF_NO (LAST_REF_NO INT) "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "create table FI_LAST_KOT_NO (LAST_KOT_NO INT) "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Kitchen master; the key is added separately so it also reaches tables created without
        ' one.
        sSqlStr = "create table Kitchen_Master("
        sSqlStr += " kitchen_no int"
        sSqlStr += ",Kitchen_Name varchar(100)"
        sSqlStr += ",Printer_Name varchar(100)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table Kitchen_Master add constraint PK_Kitchen_Master primary key(kitchen_no)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Only on the run that finds no kitchen 1, a placeholder kitchen 1 named 'NA' is seeded
        ' and every item without a kitchen is given it. Items added later with no kitchen are not
        ' touched by later runs.
        sSqlStr = "select kitchen_no from Kitchen_Master where kitchen_no=1 "
        ds = GetDataSet(sSqlStr, sErrMsg, "")
        If sErrMsg.Trim = "" Then
            If ds.Tables(0).Rows.Count = 0 Then
                sSqlStr = "insert into Kitchen_Master(kitchen_no,Kitchen_Name,Printer_Name) values(1,'NA','NA')"
                ExecuteSQL(sSqlStr, sErrMsg)
                sSqlStr = "UPDATE FI_ITMMAST SET KITCHEN_NO=1 WHERE KITCHEN_NO IS NULL "
                ExecuteSQL(sSqlStr, sErrMsg)

            End If
        End If

        ' Split log keyed by the old and new reference pair; the item, quantity and rate columns
        ' are added below so older tables gain them too.
        sSqlStr = "create table FI_Split_Invoice("
        sSqlStr += "Old_Ref_No float"
        sSqlStr += ",New_Ref_No float"
        sSqlStr += ",User_ID int"
        sSqlStr += ",User_Name varchar(50)"
        sSqlStr += ",Station_ID int"
        sSqlStr += ",Station_Name varchar(75)"
        sSqlStr += ",MAC_ID Varchar(75)"
        sSqlStr += ",Event_DateTime datetime"
        sSqlStr += ",constraint PK_Fi_Split primary key(Old_Ref_No,New_Ref_No)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Restates Event_DateTime as datetime for tables created with another type.
        sSqlStr = "alter table FI_Split_Invoice alter column Event_DateTime datetime "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Split_Invoice add  ItemID int "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Split_Invoice add  ItemName nvarchar(225) "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Qty, ShiftQty and Rate use decimal(18,5) on SQL Server and float otherwise; existing
        ' rows are then filled with 0, or '' for ItemName.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_Split_Invoice add  Qty decimal(18,5) "
        Else
            sSqlStr = "alter table FI_Split_Invoice add  Qty  float"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_Split_Invoice add  ShiftQty decimal(18,5) "
        Else
            sSqlStr = "alter table FI_Split_Invoice add  ShiftQty  float"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_Split_Invoice add  Rate decimal(18,5) "
        Else
            sSqlStr = "alter table FI_Split_Invoice add  Rate float"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_Split_Invoice set ItemID=0 where ItemID is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Split_Invoice set ItemName='' where ItemName is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Split_Invoice set Qty=0 where Qty is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Split_Invoice set Rate=0 where Rate is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Split_Invoice set ShiftQty=0 where ShiftQty is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Here the Access flag is tested: descriptions and notes become varchar(100) on Access and
        ' nvarchar(100) elsewhere, for both header tables and both line tables.
        If M_MS_Access_Database Then
            sSqlStr = "ALTER TABLE FI_GIISFTR alter column item_desc varchar(100)"
        Else
            sSqlStr = "ALTER TABLE FI_GIISFTR alter column item_desc nvarchar(100)"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)

        If M_MS_Access_Database Then
            sSqlStr = "ALTER TABLE FI_GIISHEAD alter column bill_note varchar(100)"
        Else
            sSqlStr = "ALTER TABLE FI_GIISHEAD alter column bill_note nvarchar(100)"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)


        If M_MS_Access_Database Then
            sSqlStr = "ALTER TABLE FI_GIISHEAD_SETTLED alter column bill_note varchar(100)"
        Else
            sSqlStr = "ALTER TABLE FI_GIISHEAD_SETTLED alter column bill_note nvarchar(100)"
        End If

        ExecuteSQL(sSqlStr, sErrMsg)
        If M_MS_Access_Database Then
            sSqlStr = "ALTER TABLE FI_GIISFTR_SETTLED alter column item_desc varchar(100)"
        Else
            sSqlStr = "ALTER TABLE FI_GIISFTR_SETTLED alter column item_desc nvarchar(100)"
        End If
        ExecuteSQL(sSqlStr, sErrMsg)

        ' One row per named print field, holding its text, position, font, alignment, bold flag,
        ' colour, report section and visibility; F_NAME is the key.
        sSqlStr = "create table FI_BILL_FORMAT_DESIGN("
        sSqlStr += " F_NAME VARCHAR(60)"
        sSqlStr += ",F_TEXT VARCHAR(255)"
        sSqlStr += ",F_LEFT FLOAT"
        sSqlStr += ",F_TOP FLOAT"
        sSqlStr += ",F_FONT_NAME VARCHAR(60)"
        sSqlStr += ",F_FONT_SIZE FLOAT"
        sSqlStr += ",F_FONT_ALIGN VARCHAR(40)"
        sSqlStr += ",F_FONT_BOLD_Y_N  VARCHAR(10)"
        sSqlStr += ",F_FONT_COLOR  VARCHAR(50)"
        sSqlStr += ",F_REPORT_PART VARCHAR(50)"
        sSqlStr += ",F_VISIBLE VARCHAR(40)"
        sSqlStr += ",CONSTRAINT PK_FI_BILL_FORMAT_DESIGN_F_NAME PRIMARY KEY(F_NAME)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' SQL Server only: widens the name, text and font columns of both the bill and the receipt
        ' design tables to nvarchar.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_BILL_FORMAT_DESIGN alter column F_NAME nvarchar(120) "
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_BILL_FORMAT_DESIGN alter column F_TEXT nvarchar(512) "
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_BILL_FORMAT_DESIGN alter column F_FONT_NAME nvarchar(60) "
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_receipt_FORMAT_DESIGN alter column F_NAME nvarchar(120) "
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_receipt_FORMAT_DESIGN alter column F_TEXT nvarchar(512) "
            ExecuteSQL(sSqlStr, sErrMsg)

            sSqlStr = "alter table FI_receipt_FORMAT_DESIGN alter column F_FONT_NAME nvarchar(60) "
            ExecuteSQL(sSqlStr, sErrMsg)

        End If


        ' SELECT INTO with WHERE 1=1 creates the receipt design table as a full copy of the bill
        ' design rows. It is refused once the target exists, so later changes to the bill design
        ' do not flow into it.
        sSqlStr = "select * into  FI_RECEIPT_FORMAT_DESIGN FROM FI_BILL_FORMAT_DESIGN WHERE 1=1"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' WHERE 1=-1 matches no rows, so the KOT design table gets the bill design's columns and
        ' no data.
        sSqlStr = "select * into FI_KOT_FOMAT_DESIGN from FI_BILL_FORMAT_DESIGN where 1=-1"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Called after the design tables and before the driver master is created.
        Update_Payment_Module()

        ' Drivers are keyed by location and code, so codes repeat freely across locations.
        sSqlStr = "create table FI_Driver_Master("
        sSqlStr += " Loc_code varchar(30) not null"
        sSqlStr += ",Code int not null"
        sSqlStr += ",Driver_Name varchar(30)"
        sSqlStr += ",Mobile_No varchar(20)"
        sSqlStr += ",Active_InActive varchar(8)"
        sSqlStr += ",Constraint PK_FI_Driver_Master primary key(Loc_code,Code)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Both payment tables gain a link to the cashier log, filled with 0 for existing payments;
        ' the log itself gains two amount columns filled with 0.
        sSqlStr = "alter table FI_Payment_SETTLED add Record_ID_FI_Cashier_IN_OUT_Log int"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "UPDATE FI_Payment_SETTLED SET Record_ID_FI_Cashier_IN_OUT_Log =0 WHERE Record_ID_FI_Cashier_IN_OUT_Log IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Payment add Record_ID_FI_Cashier_IN_OUT_Log int"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE FI_Payment SET Record_ID_FI_Cashier_IN_OUT_Log =0 WHERE Record_ID_FI_Cashier_IN_OUT_Log IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_Cashier_IN_OUT_Log ADD Sale_Amount float"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Cashier_IN_OUT_Log set Sale_Amount = 0 where Sale_Amount is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "ALTER TABLE FI_Cashier_IN_OUT_Log ADD Cash_Sale_Amount_Only float"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Cashier_IN_OUT_Log set Cash_Sale_Amount_Only = 0 where Cash_Sale_Amount_Only is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Log of discount use by user and reference. Action_DT is restated as datetime for older
        ' tables.
        sSqlStr = "create table FI_Discount_Access_Records(user_id int,ref_no varchar(40),Action_DT datetime)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Discount_Access_Records alter column Action_DT datetime"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Discount_Access_Records add loc_code varchar(100)"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Older rows take M_Company_Data.LOC_CODE with quotes doubled; this comes from the company
        ' data, not from sLocCode.
        sSqlStr = "update FI_Discount_Access_Records set loc_code='" & Replace(M_Company_Data.LOC_CODE, "'", "''") & "' where loc_code is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Called for the discount log only after its loc_code fill, and then for User_Check_IN and
        ' User_Check_OUT.
        M_Proc_Create_unique_guid_For_Table("FI_Discount_Access_Records")
        M_Proc_Create_unique_guid_For_Table("User_Check_IN")
        M_Proc_Create_unique_guid_For_Table("User_Check_OUT")


        ' Colours are stored as four comma-separated components in A,R,G,B order, as the column
        ' names say. For example '255,0,0,0' is fully opaque with zero red, green and blue.
        sSqlStr = "alter table FI_GRP_MASTER add Group_Button_Base_Color_ARGB varchar(25)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_GRP_MASTER set Group_Button_Base_Color_ARGB='255,255,215,0' where Group_Button_Base_Color_ARGB is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_GRP_MASTER add  Group_Button_Fore_Color_ARGB varchar(25)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_GRP_MASTER set Group_Button_Fore_Color_ARGB='255,0,0,0' where Group_Button_Fore_Color_ARGB is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Itmmast add Item_Button_Base_Color_ARGB varchar(25)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_Itmmast set Item_Button_Base_Color_ARGB='255,192,192,192' where Item_Button_Base_Color_ARGB is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Existing items are marked 'Vegetarian' by default.
        sSqlStr = "alter table FI_Itmmast add Veg_Non_Veg varchar(25)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Itmmast set Veg_Non_Veg='Vegetarian' where Veg_Non_Veg is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Itmmast add  Item_Button_Fore_Color_ARGB varchar(25)"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Ingredients is memo on Access and text elsewhere, and it is not backfilled, so older
        ' items keep NULL.
        If M_MS_Access_Database Then
            sSqlStr = "alter table FI_Itmmast add  Ingredients memo"
            ExecuteSQL(sSqlStr, sErrMsg)
        Else
            sSqlStr = "alter table FI_Itmmast add  Ingredients text"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        sSqlStr = "update FI_Itmmast set Item_Button_Fore_Color_ARGB='255,0,0,0' where Item_Button_Fore_Color_ARGB is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table FI_Itmmast add  Item_Button_Font_Name varchar(45)"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Itmmast add  Item_Button_Font_Size int"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table FI_Itmmast add  Item_Button_Font_Bold int"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Existing item buttons default to Arial, size 8, bold 1.
        sSqlStr = "update FI_Itmmast set Item_Button_Font_Name='Arial' where Item_Button_Font_Name is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Itmmast set Item_Button_Font_Size=8 where Item_Button_Font_Size is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update FI_Itmmast set Item_Button_Font_Bold=1 where Item_Button_Font_Bold is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Existing combo relations become combo_type 1. Sale_Price is then added as decimal(18,3)
        ' on SQL Server or float otherwise.
        sSqlStr = "alter table FI_Combo_Items_Relation add combo_type int"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "update FI_Combo_Items_Relation set combo_type=1 where combo_type is null  "
        ExecuteSQL(sSqlStr, sErrMsg)

        If M_MS_Sql_Database Then
            sSqlStr = "alter table FI_Combo_Items_Relation add Sale_Price decimal(18,3)"
            ExecuteSQL(sSqlStr, sErrMsg)
        Else
            sSqlStr = "alter table FI_Combo_Items_Relation add Sale_Price float"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If


        ' Copies the item master price into combo rows whose price is NULL or 0. Access takes the
        ' comma-joined form and other engines take UPDATE ... FROM. Example: a row for itemID 12
        ' with price 0, where item 12 sells at 4.500, becomes 4.500, while a row already at 3.000
        ' is kept.
        If M_MS_Access_Database Then
            sSqlStr = "update FI_Combo_Items_Relation"
            sSqlStr += ",fi_itmmast "
            sSqlStr += " set FI_Combo_Items_Relation.Sale_Price=fi_itmmast.SALE_PRICE "
            sSqlStr += " where FI_Combo_Items_Relation.itemID=fi_itmmast.itemID  "
            sSqlStr += " and  (FI_Combo_Items_Relation.Sale_Price is null or FI_Combo_Items_Relation.Sale_Price =0)  "

        Else
            sSqlStr = "update FI_Combo_Items_Relation"
            sSqlStr += " set FI_Combo_Items_Relation.Sale_Price=fi_itmmast.SALE_PRICE "
            sSqlStr += " from fi_itmmast  "
            sSqlStr += " where FI_Combo_Items_Relation.itemID=fi_itmmast.itemID  "
            sSqlStr += " and (FI_Combo_Items_Relation.Sale_Price is null or FI_Combo_Items_Relation.Sale_Price =0)  "

        End If
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Second combo relation keyed by ComboID and ItemID, so one item appears once per combo.
        sSqlStr = "create table FI_Combo2_Items_Relation("
        sSqlStr += " ComboID int "
        sSqlStr += ",ItemID int"
        sSqlStr += ",Qty float"
        sSqlStr += ",Rate float"
        sSqlStr += ",constraint PK_FI_Combo2_Items_Relation "
        sSqlStr += " primary key(ComboID,itemID)"
        sSqlStr += ")"
        ExecuteSQL(sSqlStr, sErrMsg)


        ' IMEI_Req defaults to 'No' for items, and both line tables gain two IMEI columns filled
        ' with ''.
        sSqlStr = "alter table FI_ITMMAST ADD IMEI_Req VARCHAR(5)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE FI_ITMMAST SET IMEI_Req='No' where IMEI_Req is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table  fi_giisftr add IMEI1 VARCHAR(25),IMEI2 VARCHAR(25)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table  fi_giisftr_settled add IMEI1 VARCHAR(25),IMEI2 VARCHAR(25)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE fi_giisftr SET IMEI1='' WHERE IMEI1 is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE fi_giisftr SET IMEI2='' WHERE IMEI2 is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE fi_giisftr_settled SET IMEI1='' WHERE IMEI1 is null "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE fi_giisftr_settled SET IMEI2='' WHERE IMEI2 is null "
        ExecuteSQL(sSqlStr, sErrMsg)


        ' Loyalty points go on the non-FI item, header and line tables and their D_ counterparts,
        ' with 0 for existing rows.
        sSqlStr = "ALTER TABLE ITMMAST ADD Loyalty_Points INT"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE ITMMAST SET Loyalty_Points = 0 WHERE Loyalty_Points IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table GIISHEAD ADD Loyalty_Points_H INT "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE GIISHEAD SET Loyalty_Points_H = 0 WHERE Loyalty_Points_H IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table D_GIISHEAD ADD Loyalty_Points_H INT "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE D_GIISHEAD SET Loyalty_Points_H = 0 WHERE Loyalty_Points_H IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)


        sSqlStr = "alter table GIISFTR ADD Loyalty_Points_F INT "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE GIISFTR SET Loyalty_Points_F = 0 WHERE Loyalty_Points_F IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table D_GIISFTR ADD Loyalty_Points_F INT "
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "UPDATE D_GIISFTR SET Loyalty_Points_F = 0 WHERE Loyalty_Points_F IS NULL"
        ExecuteSQL(sSqlStr, sErrMsg)
        ' SQL Server only: sets item_desc on fi_giisftr to nvarchar(100) again.
        If M_MS_Sql_Database Then
            sSqlStr = "alter table fi_giisftr alter column item_desc nvarchar(100)"
            ExecuteSQL(sSqlStr, sErrMsg)

        End If
        ' Two remark lists: nvarchar except on Access. Discount_Remark is keyed by the text
        ' itself, so each remark can appear only once.
        If M_MS_Access_Database Then
            sSqlStr = "create table Item_Return_Remark(Remarks varchar(100))"
        Else
            sSqlStr = "create table Item_Return_Remark(Remarks nvarchar(100))"
        End If

        ExecuteSQL(sSqlStr, sErrMsg)
        If M_MS_Access_Database Then
            sSqlStr = "create table Discount_Remark(Remarks varchar(100) not null Primary key)"
        Else
            sSqlStr = "create table Discount_Remark(Remarks nvarchar(100) not null Primary key )"
        End If

        ExecuteSQL(sSqlStr, sErrMsg)
        ' Called between the remark tables and the driver-location table.
        Credit_CARD_Creation()
        ' Links drivers to locations; the composite key allows one driver at several locations,
        ' once each.
        sSqlStr = "create table fi_driver_master_location ("
        sSqlStr += " Driver_ID int"
        sSqlStr += ",Loc_Code varchar(50)"
        sSqlStr += ",Constraint PK_fi_driver_master_location primary key(Driver_ID,Loc_Code)"
        sSqlStr += " )"
        ExecuteSQL(sSqlStr, sErrMsg)
        ' DateModified is date on Access and datetime elsewhere, for both the item and group
        ' masters.
        Dim sModifiedSql As String = ""
        If M_MS_Access_Database Then
            sModifiedSql = "alter table FI_itmmast add DateModified date"
        Else
            sModifiedSql = "alter table FI_itmmast add DateModified datetime"
        End If

        ExecuteSQL(sModifiedSql, sErrMsg)

        ' Existing items are stamped with the server time as 12-hour text with AM/PM, while groups
        ' below use a 24-hour format. For example, 14:05 goes in as 02:05 PM for items and as
        ' 14:05 for groups. Month abbreviations follow the current culture.
        sModifiedSql = "update FI_itmmast set DateModified='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm tt") & "'   where DateModified is null "
        ExecuteSQL(sModifiedSql, sErrMsg)

        If M_MS_Access_Database Then
            sModifiedSql = "alter table FI_GRP_MASTER add DateModified date"
        Else
            sModifiedSql = "alter table FI_GRP_MASTER add DateModified datetime"
        End If

        ExecuteSQL(sModifiedSql, sErrMsg)
        sModifiedSql = "update FI_GRP_MASTER set DateModified='" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm") & "'   where DateModified is null "
        ExecuteSQL(sModifiedSql, sErrMsg)


        ' Existing groups get 'N' in Export_To_Zen_Cart.
        sModifiedSql = "alter table FI_GRP_MASTER add Export_To_Zen_Cart char(1)"
        ExecuteSQL(sModifiedSql, sErrMsg)

        sModifiedSql = "update FI_GRP_MASTER set Export_To_Zen_Cart='N' where Export_To_Zen_Cart is null"
        ExecuteSQL(sModifiedSql, sErrMsg)

        ' Name_Display starts as a copy of item_desc on both line tables, only where it is still
        ' NULL.
        sSqlStr = "alter table fi_giisftr add Name_Display nvarchar(200)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update fi_giisftr set Name_Display=item_desc where Name_Display is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "alter table fi_giisftr_settled add Name_Display nvarchar(200)"
        ExecuteSQL(sSqlStr, sErrMsg)

        sSqlStr = "update fi_giisftr_settled set Name_Display=item_desc where Name_Display is null"
        ExecuteSQL(sSqlStr, sErrMsg)
        ' Copies each item's kitchen, P1 to P5 and display-station columns into a new local table.
        ' SELECT INTO is refused once the table exists, so later item changes are not reflected
        ' here.
        sSqlStr = "SELECT ItemID,item_cd,KITCHEN_NO,P1,P2,P3,P4,P5,KOT_Display_At_Station_ID into FI_Kitchen_Detail_LOCAL FROM FI_ITMMAST "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' The trigger is dropped and created again on each run, so its definition is always
        ' replaced. WITH ENCRYPTION, RAISERROR and the deleted pseudo-table are SQL Server syntax.
        sSqlStr = "drop TRIGGER TR_FI_Payment_Method_Master"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Blocks deleting a payment method whose Code is still used as Payment_Code in
        ' FI_Payment_SETTLED or FI_Payment, raising a severity-16 error and rolling back. Example:
        ' deleting code 3 while a settled payment uses 3 undoes the delete.
        sSqlStr = "create TRIGGER TR_FI_Payment_Method_Master  ON FI_Payment_Method_Master WITH ENCRYPTION FOR DELETE "
        sSqlStr += " AS  "
        sSqlStr += " If exists(SELECT top 1 Payment_Code from FI_Payment_SETTLED where Payment_Code in (SELECT deleted.Code FROM deleted))  "
        sSqlStr += " begin "
        sSqlStr += " RAISERROR('Sorry Record found at Payment SETTLED table', 16, 1)  "
        sSqlStr += " Rollback TRANSACTION  "
        sSqlStr += " End "
        sSqlStr += " If exists(SELECT top 1 Payment_Code from FI_Payment where Payment_Code in (SELECT deleted.Code FROM deleted))  "
        sSqlStr += " begin"

        sSqlStr += " RAISERROR('Sorry Record found at Payment table', 16, 1) "
        sSqlStr += " Rollback TRANSACTION "
        sSqlStr += " End"

        ExecuteSQL(sSqlStr, sErrMsg)

        ' Creates the staff table with the driver master's columns and no rows. Only if sErrMsg is
        ' blank afterwards is Driver_Name swapped for Staff_Name; adding a NOT NULL column works
        ' here because the table is empty.
        sSqlStr = "select * into FI_Staff_Master from  FI_Driver_Master where 1=-1"
        ExecuteSQL(sSqlStr, sErrMsg)

        If sErrMsg.Trim = "" Then
            sSqlStr = "alter table FI_Staff_Master drop column Driver_Name"
            ExecuteSQL(sSqlStr, sErrMsg)
            sSqlStr = "alter table FI_Staff_Master add Staff_Name varchar(100) not null"
            ExecuteSQL(sSqlStr, sErrMsg)
        End If
        ' Staff are keyed by Code alone, unlike drivers, and both Auth_Code and Staff_Name are
        ' unique across the table.
        sSqlStr = "alter table FI_Staff_Master add constraint PK_FI_Staff_Master primary key(Code)"
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "CREATE UNIQUE INDEX IDXUNQ_Staff_Master_Auth_Code ON FI_Staff_Master(Auth_Code) "
        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "CREATE UNIQUE INDEX IDXUNQ_Staff_Master_Staff_Name ON FI_Staff_Master(Staff_Name) "
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Level text keyed by grp_cd, so each group has one entry; level_text_name is memo on
        ' Access and text elsewhere.
        sSqlStr = "create table fi_grp_master_level_text ( grp_cd varchar(15) not null"
        sSqlStr += ",for_grp_cd varchar(15) not null"
        sSqlStr += ",level_text varchar(254) not null"
        If M_MS_Access_Database Then
            sSqlStr += ",level_text_name memo"
        Else
            sSqlStr += ",level_text_name text"
        End If
        sSqlStr += ",constraint PK_fi_grp_master_level_text primary key(grp_cd)"
        sSqlStr += ")"

        ExecuteSQL(sSqlStr, sErrMsg)
        ' ITEM_DESC_KOT is varchar on Access and nvarchar elsewhere, filled with '' for existing
        ' items.
        If M_MS_Access_Database Then
            sSqlStr = "alter table fi_itmmast add ITEM_DESC_KOT varchar(100)"
        Else
            sSqlStr = "alter table fi_itmmast add ITEM_DESC_KOT nvarchar(100)"
        End If

        ExecuteSQL(sSqlStr, sErrMsg)
        sSqlStr = "update fi_itmmast set ITEM_DESC_KOT='' where ITEM_DESC_KOT is null"
        ExecuteSQL(sSqlStr, sErrMsg)

        ' Reached on every path; the empty string is the only value this method returns.
        Return ""

    End Function
End Class
