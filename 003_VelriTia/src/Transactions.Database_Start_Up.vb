' Brings an existing database up to the schema and seed data this application expects, and is
' meant to run at every start-up. Update_Databse_Start_Up sends a fixed sequence of CREATE, ALTER,
' UPDATE, DELETE and INSERT statements through ExecuteSQL, and each one may fail without stopping
' the rest. Statements that already took effect on an earlier run are rejected by the database,
' and most later statements work either way. It builds the menu table first and then calls
' Update_Database_Start_Up_ACCOUNT_MASTER, whose inserts need the menu columns added just before.
' Each menu row gets an access row through Insert_into_tbl_pr_menu_User_Access, and
' insert_other_lang_Menu_in_tbl_pr_menu_master_other_lng fills per-language menu text from model
' lists.
Option Explicit On

Partial Public Class Transactions


    Public Sub Update_Databse_Start_Up()

        ' Holds the text each helper leaves after a call, and every call in this routine shares
        ' it. The code reads a trimmed empty value as success.
        Dim M_WK_String As String

        Dim M_Server_Name As String
        ' Receives the count query's result. Under On Error Resume Next, a missing table inside it
        ' skips the checks below rather than stopping the routine.
        Dim x_ds As New DataSet

        M_WK_String = ""

        ' A Nothing server name becomes "" so that the Trim calls below cannot fail on a null
        ' reference.
        If GalriNexVariables.M_IXBEVO_SQL_SERVER_NAME Is Nothing Then
            M_Server_Name = ""
        Else
            M_Server_Name = GalriNexVariables.M_IXBEVO_SQL_SERVER_NAME.ToString.Trim
        End If

        ' From here on, any runtime error goes straight to the next statement, so one failed step
        ' never stops the later schema steps.
        On Error Resume Next
        ' The routine ends early only when no server name is set and the database name contains a
        ' double backslash. Server "" with such a name exits. Any non-blank server name carries on
        ' whatever the database name is.
        If M_Server_Name.Trim <> "" Then
        Else
            If InStr(GalriNexVariables.M_IXBEVO_SQL_DB_NAME, "\\", CompareMethod.Text) > 0 Then
                Exit Sub
            End If
        End If

        ' This ALTER fails once both columns exist, while the two UPDATEs still run on every
        ' start. They touch only NULL rows, so a saved port such as 587 stays and only unset rows
        ' get 25 and 'False'.
        GalriNexVariables.M_Sql_String = "alter table SmartReports_Email_Detail add Port_No varchar(20),SSL varchar(10)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        GalriNexVariables.M_Sql_String = "update SmartReports_Email_Detail set Port_No = 25 where Port_No is null "
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        GalriNexVariables.M_Sql_String = "update SmartReports_Email_Detail set SSL = 'False' where SSL is null "
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "create table aaa_aa(bbb_bb varchar(25))"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "select count(*) from tbl_pr_menu_master where Menu_Name='Configurations' "
        x_ds = GetDataSet(GalriNexVariables.M_Sql_String, M_WK_String)
        If M_WK_String.Trim = "" Then
            ' The nested checks reach Val only when the query returned a row with a non-null
            ' count. A count of 2 or more drops the menu table so the CREATE below rebuilds it,
            ' while a count of 0 or 1 leaves the table in place.
            If x_ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(x_ds.Tables(0).Rows(0).Item(0)) Then
                    If Val(x_ds.Tables(0).Rows(0).Item(0)) > 1 Then
                        GalriNexVariables.M_Sql_String = "drop table tbl_pr_menu_master"
                        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
                    End If
                End If
            End If
        End If

        '''''''''''''For Menus
        GalriNexVariables.M_Sql_String = "Create Table tbl_pr_menu_master ("
        ' The CREATE succeeds only when the table is absent: on a first run, or right after the
        ' drop above. The primary key on Menu_Name allows one row per menu name.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & " Menu_Name Varchar(60) Not Null "
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description Varchar(60)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_Name Varchar(60)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Parent_Name Varchar(60)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip Varchar(100)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Depth Int"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",SortOrder Int"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Form_Name varchar(60) null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Form_Caption varchar(150) null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",constraint PK_tbl_pr_menu_master primary key(Menu_Name)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' Indexes on Depth and Module_Name. Once they exist, later runs just fail these
        ' statements.
        GalriNexVariables.M_Sql_String = "Create Index idx_pr_menu_master_depth on tbl_pr_menu_master(Depth)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "Create Index idx_pr_menu_master_module on tbl_pr_menu_master(Module_Name)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' Module_Type is added by ALTER because a table built on an earlier run lacks it.
        ' Update_Database_Start_Up_ACCOUNT_MASTER inserts into this column, so the ALTER must run
        ' before that call.
        GalriNexVariables.M_Sql_String = "alter table tbl_pr_menu_master add Module_Type varchar(25)  "
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)


        ' The test reads what the ALTER just above left in M_WK_String. When it is empty, the
        ' ALTER is taken as having added the column, and every menu row is deleted so the rows
        ' inserted later carry values in the new column.
        If M_WK_String.Trim = "" Then
            GalriNexVariables.M_Sql_String = "delete from tbl_pr_menu_master"
            ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        Else

        End If

        ' Group_Y_N and level_text are added the same way, and the following check clears the menu
        ' rows when this ALTER reports no error text. The account menu inserts below depend on
        ' both columns.
        GalriNexVariables.M_Sql_String = "alter table tbl_pr_menu_master add Group_Y_N varchar(1),level_text varchar(150)   "
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)


        If M_WK_String.Trim = "" Then
            GalriNexVariables.M_Sql_String = "delete from tbl_pr_menu_master"
            ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        Else

        End If
        ' On a fresh database the CREATE already declares the key. The NOT NULL and ADD CONSTRAINT
        ' steps below serve a table created without one and fail harmlessly when the key is
        ' already there.
        GalriNexVariables.M_Sql_String = "Create table tbl_Combo_Parameter(para_code varchar(25), para_name varchar(50),constraint  pk_tbl_combo_parameter primary key(para_code) )"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' Clearing every row first lets the '*NA*' insert below succeed on each run instead of
        ' breaking the primary key. Any other para_code rows are removed too.
        GalriNexVariables.M_Sql_String = "delete from  tbl_Combo_Parameter"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' para_code must be NOT NULL before SQL Server accepts it as a primary key column, so this
        ' ALTER must come before the ADD CONSTRAINT.
        GalriNexVariables.M_Sql_String = "alter table tbl_Combo_Parameter alter column para_code varchar(25) not null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table tbl_Combo_Parameter add constraint PK_tbl_Combo_Parameter primary key(para_code) "
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "insert into tbl_Combo_Parameter(para_code,para_name) values('*NA*','*NA*')"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        'Location code for IXBEVO Location has no realtion with pay code and Itemconsumption
        GalriNexVariables.M_Sql_String = "SELECT * INTO FI_POS_LOC_TO_IXBEVO_LOC_LINK  FROM POS_LOC_TO_IXBEVO_LOC_LINK WHERE 1=-1"
        ' WHERE 1=-1 is never true, so SELECT INTO copies the column layout of
        ' POS_LOC_TO_IXBEVO_LOC_LINK with no rows. If the FI table already exists, the statement
        ' fails and the table keeps its data.
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' Each column is added and then backfilled. On later runs the ADD fails because the column
        ' exists, and the UPDATE changes only rows still NULL. For example, a row whose PAY01
        ' holds a code keeps it, and only a NULL PAY01 becomes ''.
        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD FI_Sale_Template_Code VARCHAR(10)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set FI_Sale_Template_Code ='' where FI_Sale_Template_Code is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD Item_Cd VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Item_Cd ='' where Item_Cd is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY01 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY01 ='' where PAY01 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY02 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY02 ='' where PAY02 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY03 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY03 ='' where PAY03 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY04 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY04 ='' where PAY04 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY05 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY05 ='' where PAY05 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY06 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY06 ='' where PAY06 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD PAY07 VARCHAR(40)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set PAY07 ='' where PAY07 is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' Item_Consumption and Generate_Sale_Invoice default to the text 'No' rather than '', so
        ' rows copied before these columns existed read as switched off.
        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD Item_Consumption VARCHAR(5)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Item_Consumption ='No' where Item_Consumption is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "alter table FI_POS_LOC_TO_IXBEVO_LOC_LINK ADD Generate_Sale_Invoice VARCHAR(5)"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "update FI_POS_LOC_TO_IXBEVO_LOC_LINK set Generate_Sale_Invoice ='No' where Generate_Sale_Invoice is null"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        ' The table has no key and no NOT NULL columns, so nothing here stops duplicate rows. It
        ' is created once and the CREATE fails on later runs.
        GalriNexVariables.M_Sql_String = "create table Tbl_Menu_Form_Command_Right ("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & " UserName Varchar(50)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",ComputerName Varchar(75)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",FormName Varchar(75)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",ButtonName Varchar(75)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Cbo_Report_Format varchar(100)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Cbo_Destination varchar(100)"

        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        ' These run only after tbl_pr_menu_master has its full column set and has possibly been
        ' emptied. The account rows are inserted into whatever the steps above left in the table.
        Update_Databse_Start_Up_ITEM_INVENTORY_MASTER()
        '*******18/12/2020*******
        Update_Database_Start_Up_ACCOUNT_MASTER()

        '***********18/02/2021	

        GalriNexVariables.M_Sql_String = "create table tbl_pr_menu_master_other_lng ("
        ' The key on (lng_id, Menu_Name) allows one translated row per menu per language.
        ' Description and Tool_Tip are nvarchar so text in scripts other than Latin survives,
        ' while English_Description is varchar.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & " lng_id int Not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Menu_Name varchar(100) Not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",English_Description varchar(200) Not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description nvarchar(200) Not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip nvarchar(100) "
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",constraint PK_tbl_pr_menu_master_other_lng primary key(lng_id,Menu_Name)"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "create table tbl_Other_Lng_Master ("
        ' lng_id is the key, so each language number can appear once. The fixed ids 1 to 3
        ' inserted below give every database the same numbering.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & " lng_id int not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",eng_name varchar(50) not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",lng_name nvarchar(100) not null"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",constraint PK_tbl_Other_Lng_Master primary key(lng_id) "
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ' These statements go through ExecuteSQL_Ixbevo_Main rather than ExecuteSQL. On a re-run
        ' the inserts fail on the lng_id key, and the stored names stay as they are.
        ExecuteSQL_Ixbevo_Main(GalriNexVariables.M_Sql_String, M_WK_String)

        GalriNexVariables.M_Sql_String = "insert into tbl_Other_Lng_Master(lng_id,eng_name,lng_name) values(1,'English',N'English')"
        ExecuteSQL_Ixbevo_Main(GalriNexVariables.M_Sql_String, M_WK_String)
        GalriNexVariables.M_Sql_String = "insert into tbl_Other_Lng_Master(lng_id,eng_name,lng_name) values(2,'Arabic',N'العربية')"
        ExecuteSQL_Ixbevo_Main(GalriNexVariables.M_Sql_String, M_WK_String)
        GalriNexVariables.M_Sql_String = "insert into tbl_Other_Lng_Master(lng_id,eng_name,lng_name) values(3,'Gurarati',N'ગુજરાતી')"
        ExecuteSQL_Ixbevo_Main(GalriNexVariables.M_Sql_String, M_WK_String)

    End Sub
    ''' <summary>
    ''' Re-running this method tries the same keys again. The database rejects rows already present,
    ''' and the message left in mm is never checked.
    ''' </summary>
    Public Sub insert_other_lang_Menu_in_tbl_pr_menu_master_other_lng()
        Dim nn As String
        nn = ""
        Dim mm As String
        mm = ""
        ' The two lists are read from this model object; this method does not build their
        ' contents.
        Dim menu_list As New tbl_pr_menu_master_other_lng_modelArabicList

        For Each lng_item In menu_list.myArabilcList
            nn = "insert into tbl_pr_menu_master_other_lng("
            nn = nn & " lng_id"
            nn = nn & ",Menu_Name"
            nn = nn & ",English_Description"
            nn = nn & ",Description"
            nn = nn & ",Tool_Tip"
            nn = nn & ") values("
            ' lng_id is concatenated without quotes so it goes in as a number, while the text
            ' fields double every single quote. For example, a menu name O'Brien becomes
            ' 'O''Brien' inside the statement.
            nn = nn & lng_item._lng_id
            nn = nn & ",'" & Replace(lng_item._menu_Name, "'", "''") & "'"
            nn = nn & ",'" & Replace(lng_item._english_description, "'", "''") & "'"
            ' The N prefix makes the literal nvarchar so Unicode text in Description and Tool_Tip
            ' is stored as written rather than converted to the varchar code page.
            nn = nn & ",N'" & Replace(lng_item._description, "'", "''") & "'"
            nn = nn & ",N'" & Replace(lng_item._tool_Tip, "'", "''") & "'"
            nn = nn & ")"
            ExecuteSQL(nn, mm)
        Next

        ' This loop builds the same statement as the loop above and differs only in the list it
        ' reads.
        For Each lng_item In menu_list.myGuraratiList
            nn = "insert into tbl_pr_menu_master_other_lng("
            nn = nn & " lng_id"
            nn = nn & ",Menu_Name"
            nn = nn & ",English_Description"
            nn = nn & ",Description"
            nn = nn & ",Tool_Tip"
            nn = nn & ") values("
            nn = nn & lng_item._lng_id
            nn = nn & ",'" & Replace(lng_item._menu_Name, "'", "''") & "'"
            nn = nn & ",'" & Replace(lng_item._english_description, "'", "''") & "'"
            nn = nn & ",N'" & Replace(lng_item._description, "'", "''") & "'"
            nn = nn & ",N'" & Replace(lng_item._tool_Tip, "'", "''") & "'"
            nn = nn & ")"
            ExecuteSQL(nn, mm)
        Next

    End Sub
    ''' <summary>
    ''' Returns in one expression the same insert text the loops above build, with the same quote
    ''' doubling and N prefixes. Without an As clause the function's return type is Object.
    ''' </summary>
    Private Function Arabic_Menu_String(lng_id As Int16, Menu_Name As String, English_Description As String, Description As String, Tool_Tip As String)
        Return "insert into tbl_pr_menu_master_other_lng(lng_id,Menu_Name,English_Description,Description,Tool_Tip) values(" & lng_id & ",'" & Replace(Menu_Name, "'", "''") & "','" & Replace(English_Description, "'", "''") & "',N'" & Replace(Description, "'", "''") & "',N'" & Replace(Tool_Tip, "'", "''") & "')"
    End Function
    ''' <summary>
    ''' Inserts the parent before its three children and grants access right after each row. A menu
    ''' name that already exists breaks the primary key and keeps its first row, unless the menu
    ''' table was emptied earlier in the start-up run.
    ''' </summary>
    Private Sub Update_Database_Start_Up_ACCOUNT_MASTER()
        Dim M_WK_String As String
        M_WK_String = ""
        '***************Account

        GalriNexVariables.M_Sql_String = "Insert into tbl_pr_menu_master("
        ' The column list names Module_type, Group_Y_N and level_text, so this insert can succeed
        ' only after the ALTERs in Update_Databse_Start_Up have added them.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & " Menu_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Parent_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Depth"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",SortOrder"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_type"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Group_Y_N"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",level_text) values ("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "'Mnu_Account_Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account Masters'"
        ' Depth 1 and Group_Y_N 'Y' mark this row as a group node at the top level. The child rows
        ' below use Depth 2 with 'N'.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",1"
        ' SortOrder 160 places this group among its sibling rows. The child SortOrders 50, 70 and
        ' 90 order the three children under it.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",160"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Sub Menu'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Y'"
        ' level_text is the backslash path from the Master root down to this row. Each child
        ' appends its own Menu_Name, as in 'Master\Mnu_Account_Masters\Mnu_Customer_Master'.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master\Mnu_Account_Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        ' Each menu row gets a matching access row for user "sa" with the same rights string, all
        ' passed in as literals.
        Insert_into_tbl_pr_menu_User_Access("Mnu_Account_Masters", "sa", "1111111111")
        'Customer_Master
        GalriNexVariables.M_Sql_String = "Insert into tbl_pr_menu_master("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "Menu_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Parent_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Depth"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",SortOrder"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_type"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Group_Y_N"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",level_text"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ") values ("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "'Mnu_Customer_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Customer Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account'"
        ' Parent_Name holds the parent's Menu_Name, not its description. That is how the row is
        ' tied to the group inserted above, and level_text repeats the same link.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Mnu_Account_Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Customer Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",2"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",50"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'N'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master\Mnu_Account_Masters\Mnu_Customer_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        Insert_into_tbl_pr_menu_User_Access("Mnu_Customer_Master", "sa", "1111111111")


        'Supplier_Master
        GalriNexVariables.M_Sql_String = "Insert into tbl_pr_menu_master("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "Menu_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Parent_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Depth"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",SortOrder"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_type"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Group_Y_N"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",level_text"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ") values ("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "'Mnu_Supplier_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Supplier Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Mnu_Account_Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Supplier Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",2"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",70"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'N'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master\Mnu_Account_Masters\Mnu_Supplier_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        Insert_into_tbl_pr_menu_User_Access("Mnu_Supplier_Master", "sa", "1111111111")
        'General_Master()
        GalriNexVariables.M_Sql_String = "Insert into tbl_pr_menu_master("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "Menu_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Description"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Parent_Name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Tool_Tip"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Depth"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",SortOrder"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Module_type"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Group_Y_N"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",level_text"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ") values ("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "'Mnu_General_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'General Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Account'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Mnu_Account_Masters'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'General Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",2"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",90"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'N'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'Master\Mnu_Account_Masters\Mnu_General_Master'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
        Insert_into_tbl_pr_menu_User_Access("Mnu_General_Master", "sa", "1111111111")
    End Sub
    ''' <summary>
    ''' Builds one access insert from the three arguments and doubles quotes in each. For example, a
    ''' menu name with one apostrophe gets two in the SQL text.
    ''' </summary>
    Private Sub Insert_into_tbl_pr_menu_User_Access(x_menu_name As String, x_user_name As String, x_Rights_level As String)
        Dim M_WK_String As String
        M_WK_String = ""
        GalriNexVariables.M_Sql_String = " insert into tbl_pr_menu_User_Access"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "("
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "menu_name"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",user_name"
        ' c_user is filled with the same user name as user_name, so the granting user and the
        ' granted user are recorded as one.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",c_user"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",c_date"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",Rights_level"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ") values( "
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & "'" & Replace(x_menu_name, "'", "''") & "'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'" & Replace(x_user_name, "'", "''") & "'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'" & Replace(x_user_name, "'", "''") & "'"
        ' c_date is sent as a 'yyyy-MM-dd' string literal taken from the local clock. That is a
        ' year-month-day form SQL Server converts to a date when the column is a date type.
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'" & Format(Now, "yyyy-MM-dd") & "'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ",'" & Replace(x_Rights_level, "'", "''") & "'"
        GalriNexVariables.M_Sql_String = GalriNexVariables.M_Sql_String & ")"
        ' The result text lands in this method's own M_WK_String and is not read, so a failed
        ' grant, such as a repeated row on a second run, goes unnoticed by the caller.
        ExecuteSQL(GalriNexVariables.M_Sql_String, M_WK_String)
    End Sub
End Class
