' Sets up the billing database schema and maintains package definitions. EBilling_Create_TAble
' runs a fixed sequence of CREATE, ALTER and UPDATE statements through ExecuteSQL. It first drops
' the cart staging tables when they hold no rows, so they are rebuilt from the current
' definitions, and it ends by copying the cart tables' structure into empty NotAccept tables.
' M_Proc_Save_FI_Package turns an XML payload into a DataSet and, inside one transaction on the
' class's shared connection, transaction and command fields, either replaces or deletes every
' FI_Package row of a package and sets the item's Modifier_Exist flag. Remove_SpecialChar is a
' standalone shared helper that filters a string down to ASCII letters, digits and underscores.
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Each ExecuteSQL call writes into sReturnString, and that string is read only once, for the
    ''' probe below. A CREATE on a table that already exists, or an ADD of a column that is already
    ''' there, therefore does not stop the statements after it. Order matters where one statement
    ''' depends on another: drops come before creates, each ADD follows its table's CREATE, each
    ''' backfill UPDATE follows its ADD, and the SELECT INTO copies run last.
    ''' </summary>
    Private Sub EBilling_Create_TAble()
        Dim sSQL As String = ""
        Dim sReturnString As String = ""
        Dim ds As DataSet = New DataSet
        ' Probes the pending cart-end table. Its row count and error string decide whether the
        ' cart tables may be dropped and recreated with the definitions below.
        sSQL = "select * from FI_Sale_Invoice_Pend_From_Cart_End  "
        ds = GetDataSet(sSQL, sReturnString, "")

        If sReturnString = "" Then
            ' The cart tables are dropped only when the select succeeds and returns no rows, and
            ' each of the other tables only when it is empty too. When the pending table holds
            ' rows or is missing, the tables are left as they are.
            If ds.Tables(0).Rows.Count = 0 Then
                ' This drop has no emptiness guard, unlike the three below it, because the select
                ' above has just returned no rows for this table.
                sSQL = "drop table FI_Sale_Invoice_Pend_From_Cart_End "
                ExecuteSQL(sSQL, sReturnString)

                ' The T-SQL IF NOT EXISTS guard keeps a done table that still holds rows. Its
                ' CREATE further down then fails, and only the later ALTER statements bring its
                ' columns up to date.
                sSQL = "if not exists (select * from FI_Sale_Invoice_Pend_From_Cart_End_DONE) drop table FI_Sale_Invoice_Pend_From_Cart_End_DONE "
                ExecuteSQL(sSQL, sReturnString)


                sSQL = "if not exists (select * from FI_Sale_Invoice_Pend_From_Cart_Start) drop table FI_Sale_Invoice_Pend_From_Cart_Start"
                ExecuteSQL(sSQL, sReturnString)

                sSQL = "if not exists (select * from FI_Sale_Invoice_Pend_From_Cart_Start_DONE) drop table FI_Sale_Invoice_Pend_From_Cart_Start_DONE"
                ExecuteSQL(sSQL, sReturnString)
            End If
        End If

        sSQL = " CREATE TABLE Error_Log (Sessio_ID varchar(50) NOT NULL,Error_Message text NOT NULL,ref_date datetime NULL) "
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE Fi_others (fp nvarchar(40) NOT NULL,ref_no nvarchar(50) NULL,CONSTRAINT PK_Fi_others PRIMARY KEY(fp) )"
        ExecuteSQL(sSQL, sReturnString)

        ' When the table was dropped above, it is recreated here; otherwise this fails and the
        ' column additions below apply. No key is declared, so one Session_ID may appear in
        ' several rows.
        sSQL = "CREATE TABLE FI_Sale_Invoice_Pend_From_Cart_End_DONE (Session_ID varchar(50) NOT NULL,User_ID int NULL,Table_No varchar(50) NULL,Session_date datetime NULL,Old_ref_no bigint NOT NULL,Order_Type nchar(10) NULL,Customer_ID int NULL,User_Name varchar(50) NULL,PAX int NULL,Return_Ref_No int NULL) "
        ExecuteSQL(sSQL, sReturnString)


        sSQL = "CREATE TABLE FI_Sale_Invoice_Pend_From_Cart_Start_DONE (Session_ID varchar(50) NOT NULL,item_id varchar(50) NULL,item_name varchar(150) NULL,Qty decimal(18, 6) NULL,Rate decimal(18, 8) NULL,Id int IDENTITY(1,1) NOT NULL,Uniq_ItemID int NULL) "
        ExecuteSQL(sSQL, sReturnString)

        ' Adds the column to the table just created, or to an older one. Where the column already
        ' exists, this statement fails and the next one still runs.
        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start_DONE add Item_Return_Remark varchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        ' Session_ID is the clustered primary key, so this table holds at most one pending row per
        ' session.
        sSQL = "CREATE TABLE FI_Sale_Invoice_Pend_From_Cart_End (Session_ID varchar(50) NOT NULL,User_ID int NULL,Table_No varchar(50) NULL,Session_date datetime NULL,Old_ref_no bigint NOT NULL,Order_Type nchar(10) NULL,Customer_ID int NULL,User_Name varchar(50) NULL,PAX int NULL,CONSTRAINT PK_FI_Sale_Invoice_Pend_From_Cart_End PRIMARY KEY CLUSTERED(Session_ID)) "
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE dbo.FI_Sale_Invoice_Pend_From_Cart_Start(Session_ID varchar(50) NOT NULL,item_id varchar(50) NULL,item_name varchar(150) NULL,Qty decimal(18, 6) NULL,Rate decimal(18, 8) NULL,Id int IDENTITY(1,1) NOT NULL,Uniq_ItemID int NULL) "
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start add Item_Return_Remark varchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE Device_Reg_Mst (UniqueID nvarchar(50) NULL,IsMobile nvarchar(50) NULL,OS nvarchar(50) NULL,OS_Version nvarchar(50) NULL,Browser nvarchar(50) NULL,LicenseKey nvarchar(50) NULL,Start_date datetime NULL)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE DeviceLog_Rec(UniqueID nvarchar(50) NULL,InSessionLog datetime NULL,OutSessionLog datetime NULL,id int IDENTITY(1,1) NOT NULL,SessionLogId nvarchar(50) NULL,CONSTRAINT PK_DeviceLog_Rec PRIMARY KEY(id) )"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE Report_Login_History(UniqueID nvarchar(50) NULL,InSessionLog datetime NULL,OutSessionLog datetime NULL,id int IDENTITY(1,1) NOT NULL,SessionLogId nvarchar(50) NULL,CONSTRAINT PK_Report_Login_History PRIMARY KEY(id) )"
        ExecuteSQL(sSQL, sReturnString)

        ' The table is created with a 50-character SessionLogId, so this widens it to 150 both on
        ' a fresh table and on an existing one.
        sSQL = "ALTER TABLE Report_Login_History ALTER COLUMN SessionLogId nvarchar(150)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table Device_Reg_Mst add Bill_Printer_Name varchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        ' Backfills rows that existed before the column was added, so they hold a single space
        ' instead of NULL.
        sSQL = "update Device_Reg_Mst set  Bill_Printer_Name=' ' where Bill_Printer_Name is null"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = " Create Table web_kot_Result_str("
        sSQL = sSQL + " ResultB varchar(50)"
        sSQL = sSQL + ",Resultstr varchar(50)"
        sSQL = sSQL + ")"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE web_billing_entry("
        sSQL = sSQL + " Comp_Name nvarchar(150) NOT NULL"
        sSQL = sSQL + ",DBServer  nvarchar (50) NOT NULL"
        sSQL = sSQL + ",DBName  nvarchar(50) NOT NULL"
        sSQL = sSQL + ",DBuser  nvarchar(50) NOT NULL"
        sSQL = sSQL + ",constraint pk_web_billing_entry Primary key(DBServer,DBName)"
        sSQL = sSQL + ")"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = " CREATE TABLE FI_Web_BILL_Print_request ("
        sSQL = sSQL + " [id]  INT IDENTITY (1, 1) NOT NULL"
        sSQL = sSQL + ",[bill_no] INT      NULL"
        sSQL = sSQL + ",[Req_DtTime] DATETIME NULL"
        sSQL = sSQL + ",[Req_Status] INT      NULL"
        sSQL = sSQL + ",[Printed_DTtime] DATETIME NULL "
        sSQL = sSQL + ",CONSTRAINT [PK_FI_Web_BILL_Print_request] PRIMARY KEY CLUSTERED ([id] ASC)"
        sSQL = sSQL + ")"
        ExecuteSQL(sSQL, sReturnString)


        sSQL = "alter table  Device_Reg_Mst add KOT_Monitor_Print_Req varchar(3)"
        ExecuteSQL(sSQL, sReturnString)

        ' Existing devices default to 'No'. The three-character column fits 'No' and 'Yes'.
        sSQL = "update Device_Reg_Mst set KOT_Monitor_Print_Req='No' where KOT_Monitor_Print_Req is null"
        ExecuteSQL(sSQL, sReturnString)

        ' The long-text column type depends on the engine. SQL Server uses text, while the other
        ' branch uses memo, the long-text type in Microsoft Access SQL.
        If M_MS_Sql_Database = True Then
            sSQL = "create table Error_Logevent(Error_Datetime datetime,Error_text text)"
        Else
            sSQL = "create table Error_Logevent(Error_Datetime datetime,Error_text memo)"
        End If
        ExecuteSQL(sSQL, sReturnString)

        ' The CREATE statements above declare item_name as varchar(150). This converts it to
        ' nvarchar(150) in fresh and older tables alike, so item names can hold Unicode text.
        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start alter column [item_name] nvarchar(150)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start_DONE alter column [item_name] nvarchar(150)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start_DONE add Name_Display nvarchar(200)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table FI_Sale_Invoice_Pend_From_Cart_Start add Name_Display nvarchar(200)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table  FI_Sale_Invoice_Pend_From_Cart_End_DONE add bill_note nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table  FI_Sale_Invoice_Pend_From_Cart_End add bill_note nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table  FI_GIISHEAD alter column bill_note nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter table  FI_GIISHEAD_SETTLED alter column bill_note nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = " alter table fi_itmmast add Image_Path varchar(250)"
        ExecuteSQL(sSQL, sReturnString)

        ' When Image_Path already existed with a different size, the ADD above fails and this
        ' statement resizes it to 250. On a newly added column it changes nothing.
        sSQL = " alter table fi_itmmast alter column Image_Path varchar(250)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = " alter table FI_Itmmast add Enabled_For_Aggregator char(1)"
        ExecuteSQL(sSQL, sReturnString)

        ' Items that predate the column become enabled ('1') instead of staying NULL.
        sSQL = " update FI_Itmmast set Enabled_For_Aggregator='1' where Enabled_For_Aggregator is null"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter Table FI_Sale_Invoice_Pend_From_Cart_Start add DeviceID varchar(70)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter Table FI_Sale_Invoice_Pend_From_Cart_Start_DONE add deviceid varchar(70)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter Table FI_Sale_Invoice_Pend_From_Cart_End add deviceid varchar(70)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter Table FI_Sale_Invoice_Pend_From_Cart_End_DONE add deviceid varchar(70)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "ALTER TABLE FI_KOT_MONITOR_LOG Add DeviceID varchar(70)"
        ExecuteSQL(sSQL, sReturnString)


        sSQL = "ALTER TABLE FI_KOT_MONITOR_LOG Add Ackw_Status varchar(70)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "ALTER TABLE FI_KOT_MONITOR_LOG Add Ackw_DateTime DateTime "
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "alter Table Device_Reg_Mst Add Ackw_Required varchar(25)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "ALTER TABLE FI_Sale_Invoice_Pend_From_Cart_Start ADD ComboID int "
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "ALTER TABLE FI_Sale_Invoice_Pend_From_Cart_Start_DONE ADD ComboID int"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table FI_Sale_Invoice_Pend_From_Cart_End Add Api_Ref_No varchar(50)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table FI_Sale_Invoice_Pend_From_Cart_End_Done Add Api_Ref_No varchar(50)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table FI_Sale_Invoice_Pend_From_Cart_Start Add Api_Ref_No varchar(50)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table FI_Sale_Invoice_Pend_From_Cart_Start_Done Add Api_Ref_No varchar(50)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter table Fi_Sale_Invoice_Pend_From_Cart_End Add Mode_Code_Link nchar(10)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter table Fi_Sale_Invoice_Pend_From_Cart_End_Done Add Mode_Code_Link nchar(10)"
        ExecuteSQL(sSQL, sReturnString)

        ' Creates the online-order header table, in which docDate is nvarchar(50).
        sSQL = " CREATE TABLE [dbo].[Fi_Online_Sale_Rec_Head]("
        sSQL = sSQL + "[id] [nvarchar](50) Not NULL,"
        sSQL = sSQL + "[customerId] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerName] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerMobile] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerEmail] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerAddress] [nvarchar](100) NULL,"
        sSQL = sSQL + "[orderStatusCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[deliveryModeCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[collectionModeCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[orderProcessingStatusCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[diningTableCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[diningTableName] [nvarchar](50) NULL,"
        sSQL = sSQL + "[orderDate] [nvarchar](50) NULL,"
        sSQL = sSQL + "[docDate] [nvarchar](50) NULL,"
        sSQL = sSQL + "[docNumber] [nvarchar](50) NULL,"
        sSQL = sSQL + "[netAmount] [Decimal](18, 0) NULL,"
        sSQL = sSQL + "[deliveryFee] [Decimal](18, 0) NULL,"
        sSQL = sSQL + "[tipAmount] [Decimal](18, 0) NULL,"
        sSQL = sSQL + "[promoCodeAmount] [Decimal](18, 0) NULL, "
        sSQL = sSQL + "[lineItems] [Int] NULL,"
        sSQL = sSQL + "[paymentStatusCode] [nvarchar](50) NULL"
        sSQL = sSQL + ") ON [PRIMARY]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "CREATE TABLE [dbo].[Fi_Online_Sale_Rec_FTR]("
        sSQL = sSQL + "[Session_ID] [varchar](50) Not NULL,"
        sSQL = sSQL + "[item_id] [varchar](50) NULL,"
        sSQL = sSQL + "[item_name] [nvarchar](150) NULL,"
        sSQL = sSQL + "[Qty] [Decimal](18, 6) NULL,"
        sSQL = sSQL + "[Rate] [Decimal](18, 8) NULL,"
        sSQL = sSQL + "[Id] [Int] IDENTITY(1, 1) Not NULL,"
        sSQL = sSQL + "[Uniq_ItemID] [Int] NULL,"
        sSQL = sSQL + "[Item_Return_Remark] [varchar](100) NULL,"
        sSQL = sSQL + "[Name_Display] [nvarchar](200) NULL,"
        sSQL = sSQL + "[DeviceID] [varchar](70) NULL,"
        sSQL = sSQL + "[ComboID] [Int] NULL,"
        sSQL = sSQL + "[Api_Ref_No] [varchar](50) NULL"
        sSQL = sSQL + ") ON [PRIMARY]"
        ExecuteSQL(sSQL, sReturnString)

        ' This uses the same table name as the create above, but with docDate as int and no
        ' filegroup clause. The first create that succeeds on a database without the table decides
        ' docDate's type; the other then finds the table already present.
        sSQL = "CREATE TABLE [dbo].[Fi_Online_Sale_Rec_Head]("
        sSQL = sSQL + "[id] [nvarchar](50) NOT NULL,"
        sSQL = sSQL + "[customerId] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerName] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerMobile] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerEmail] [nvarchar](50) NULL,"
        sSQL = sSQL + "[customerAddress] [nvarchar](100) NULL,"
        sSQL = sSQL + "[orderStatusCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[deliveryModeCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[collectionModeCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[orderProcessingStatusCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[diningTableCode] [nvarchar](50) NULL,"
        sSQL = sSQL + "[diningTableName] [nvarchar](50) NULL,"
        sSQL = sSQL + "[orderDate] [nvarchar](50) NULL,"
        sSQL = sSQL + "[docDate] [int] NULL,"
        sSQL = sSQL + "[docNumber] [nvarchar](50) NULL,"
        sSQL = sSQL + "[netAmount] [decimal](18, 0) NULL,"
        sSQL = sSQL + "[deliveryFee] [decimal](18, 0) NULL,"
        sSQL = sSQL + "[tipAmount] [decimal](18, 0) NULL,"
        sSQL = sSQL + "[promoCodeAmount] [decimal](18, 0) NULL,"
        sSQL = sSQL + "[lineItems] [int] NULL,"
        sSQL = sSQL + "[paymentStatusCode] [nvarchar](50) NULL"
        sSQL = sSQL + ") "
        ExecuteSQL(sSQL, sReturnString)

        ' This repeats the FTR definition above without the filegroup clause, so it takes effect
        ' only where the earlier create did not.
        sSQL = "CREATE TABLE [dbo].[Fi_Online_Sale_Rec_FTR]("
        sSQL = sSQL + "[Session_ID] [varchar](50) NOT NULL,"
        sSQL = sSQL + "[item_id] [varchar](50) NULL,"
        sSQL = sSQL + "[item_name] [nvarchar](150) NULL,"
        sSQL = sSQL + "[Qty] [decimal](18, 6) NULL,"
        sSQL = sSQL + "[Rate] [decimal](18, 8) NULL,"
        sSQL = sSQL + "[Id] [int] IDENTITY(1,1) Not NULL,"
        sSQL = sSQL + "[Uniq_ItemID] [int] NULL,"
        sSQL = sSQL + "[Item_Return_Remark] [varchar](100) NULL,"
        sSQL = sSQL + "[Name_Display] [nvarchar](200) NULL,"
        sSQL = sSQL + "[DeviceID] [varchar](70) NULL,"
        sSQL = sSQL + "[ComboID] [int] NULL,"
        sSQL = sSQL + "[Api_Ref_No] [varchar](50) NULL"
        sSQL = sSQL + ")"
        ExecuteSQL(sSQL, sReturnString)

        ' entiytyid is the primary key, so each entity id is stored once.
        sSQL = "create table UP_Customer_Records"
        sSQL = sSQL + "("
        sSQL = sSQL + "entiytyid nvarchar(100),"
        sSQL = sSQL + "storeID nvarchar(100),"
        sSQL = sSQL + "email nvarchar(100),"
        sSQL = sSQL + "name nvarchar(100),"
        sSQL = sSQL + "phone nvarchar(20),"
        sSQL = sSQL + "line_1  nvarchar(250),"
        sSQL = sSQL + "line_2  nvarchar(250),"
        sSQL = sSQL + "landmark  nvarchar(100),"
        sSQL = sSQL + "city  nvarchar(50),"
        sSQL = sSQL + "sub_locality  nvarchar(250),"
        sSQL = sSQL + "Constraint PK_UP_Customer_Records primary key(entiytyid)"
        sSQL = sSQL + " )"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "create table Api_Request_Response_MST"
        sSQL = sSQL + "("
        sSQL = sSQL + "OrderID nvarchar(100),"
        sSQL = sSQL + "Name nvarchar(Max),"
        sSQL = sSQL + "url nvarchar(Max),"
        sSQL = sSQL + "Header_Key nvarchar(Max),"
        sSQL = sSQL + "Request_Body nvarchar(Max),"
        sSQL = sSQL + "Response_Code nvarchar(Max),"
        sSQL = sSQL + "Response_Body nvarchar(Max),"
        sSQL = sSQL + "Request_DT datetime,"
        sSQL = sSQL + "Response_DT DateTime"
        sSQL = sSQL + ")"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End]"
        sSQL = sSQL + "Add [Mode_Code_Link] [nchar](10)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End]"
        sSQL = sSQL + "Add [order_ref_id] [nvarchar](100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Mode_Code_Link] [nchar](10)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [process_status] [nvarchar](50)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [process_status_last_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [order_ref_id] [nvarchar](100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Acknowledged_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Food_Ready_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Dispatched_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Completed_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Cancelled_DT] [datetime]"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End]"
        sSQL = sSQL + "Add [Aggregator_Name] nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "Alter Table [FI_Sale_Invoice_Pend_From_Cart_End_Done]"
        sSQL = sSQL + "Add [Aggregator_Name] nvarchar(100)"
        ExecuteSQL(sSQL, sReturnString)

        ' WHERE 1=-1 is never true, so SELECT INTO creates an empty table with the source's
        ' columns. Running it last makes the copy include every column added above. Where the
        ' NotAccept table already exists, this fails and later column additions do not reach it.
        sSQL = "SELECT * INTO FI_Sale_Invoice_Pend_From_Cart_End_NotAccept FROM FI_Sale_Invoice_Pend_From_Cart_End WHERE 1=-1"
        ExecuteSQL(sSQL, sReturnString)

        sSQL = "SELECT * INTO FI_Sale_Invoice_Pend_From_Cart_Start_NotAccept FROM FI_Sale_Invoice_Pend_From_Cart_Start WHERE 1=-1"
        ExecuteSQL(sSQL, sReturnString)

        Create_UrbanPiper_Integration("")
    End Sub

    Private Function Create_UrbanPiper_Integration(ByVal X_PassString As String) As String
        Dim sSQL As String = ""
        Dim sReturnString As String = ""
        Return ""

    End Function
    ''' <summary>
    ''' Keeps only the characters a-z, A-Z, 0-9 and underscore, in their original order. For
    ''' example, "Table-No 5!" becomes "TableNo5" and an empty string stays empty. Accented letters
    ''' are removed as well. The method is Shared and touches no instance state.
    ''' </summary>
    Friend Shared Function Remove_SpecialChar(ByVal X_PassString As String) As String
        Dim allowedChars() As Char
        Dim s As String
        Dim r As String

        allowedChars = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789_".ToCharArray()
        s = X_PassString
        ' The LINQ Where call walks the input once and tests each character against the 63 allowed
        ' ones. A Nothing input makes Where throw ArgumentNullException.
        r = New String(s.Where(Function(ch) allowedChars.Contains(ch)).ToArray())
        Return r
    End Function

    ''' <summary>
    ''' pAction selects ADD (replace the package rows from the XML) or DELETE (remove them). Any
    ''' other action runs neither branch, commits an empty transaction and still returns True with
    ''' the save message. X_combo_type is written into every inserted row and compared with 5, but
    ''' it is not changed here.
    ''' </summary>
    Public Function M_Proc_Save_FI_Package(ByVal pAction As String, ByVal pComboID As Long, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByRef X_combo_type As Int16, ByRef X_Return_String As String) As Boolean
        Dim LDs As DataSet = New DataSet
        Dim LDsDup As DataSet = New DataSet
        Dim sSQL As String = ""
        Dim sReturnString As String = ""
        Dim i As Int16

        ' Whitespace-only XML is rejected before any parsing or database work takes place.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        LDs = M_Proc_XML_TO_DataSet(pXML)

        ' Only the first row's Validity_Month is checked. Val gives 0 for text such as "abc", so a
        ' non-numeric value is rejected like 0 or a negative one. An XML that yields no rows
        ' throws here, before the Try block, so that exception reaches the caller instead of
        ' returning False.
        If Val(LDs.Tables(0).Rows(0).Item("Validity_Month").ToString) <= 0 Then
            X_Return_String = "Sorry Month Validity not given ...........!"
            Return False
        End If
        ' The connection, transaction and command are class fields. They are opened and bound
        ' here, before any statement runs, and both exit paths below dispose them.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then
                '--- Delete Existing Package records ---
                sSQL = "delete FROM FI_Package WHERE PackageID=" & pComboID
                ExecuteSQL_Current_Session(sSQL, sReturnString)
                ' A failure reported through the string is turned into an exception, so it reaches
                ' the single rollback path in Catch.
                If sReturnString.Trim <> "" Then
                    Throw New System.Exception(sReturnString)
                End If
                '----- End of Delete Existing Package records ---
                For i = 0 To LDs.Tables(0).Rows.Count - 1

                    sSQL = "insert into FI_Package("
                    sSQL = sSQL & " PackageID"
                    sSQL = sSQL & ",ItemID"
                    sSQL = sSQL & ",Step_No"
                    sSQL = sSQL & ",Qty"
                    sSQL = sSQL & ",OrderBy"
                    sSQL = sSQL & ",combo_type"
                    sSQL = sSQL & ",Sale_Price"
                    sSQL = sSQL & ",Validity_Month"
                    sSQL = sSQL & ",Loc_code"
                    ' OLE DB binds the ? placeholders by position and ignores the parameter names.
                    ' The AddWithValue calls below must therefore stay in the same order as this
                    ' column list.
                    sSQL = sSQL & ") values(?,?,?,?,?,?,?,?,?)"
                    mOleDBCommand.CommandText = sSQL
                    mOleDBCommand.Parameters.Clear()
                    mOleDBCommand.Parameters.AddWithValue("@PackageID", pComboID)
                    mOleDBCommand.Parameters.AddWithValue("@ItemID", LDs.Tables(0).Rows(i).Item("ItemID"))
                    mOleDBCommand.Parameters.AddWithValue("@Step_No", LDs.Tables(0).Rows(i).Item("Step_No"))
                    mOleDBCommand.Parameters.AddWithValue("@Qty", LDs.Tables(0).Rows(i).Item("Qty"))
                    mOleDBCommand.Parameters.AddWithValue("@OrderBy", LDs.Tables(0).Rows(i).Item("OrderBy"))
                    ' combo_type comes from the argument, not from the XML, so every row of the
                    ' package receives the same type.
                    mOleDBCommand.Parameters.AddWithValue("@combo_type", X_combo_type)
                    mOleDBCommand.Parameters.AddWithValue("@Sale_Price", LDs.Tables(0).Rows(i).Item("Sale_Price"))
                    mOleDBCommand.Parameters.AddWithValue("@Validity_Month", LDs.Tables(0).Rows(i).Item("Validity_Month"))
                    mOleDBCommand.Parameters.AddWithValue("@Loc_code", LDs.Tables(0).Rows(i).Item("Loc_code").ToString.Trim)
                    ' The Finally block clears the parameters even when the insert throws. That
                    ' exception then reaches the outer Catch, which rolls back the delete and any
                    ' earlier inserts.
                    Try
                        mOleDBCommand.ExecuteNonQuery()
                    Finally
                        mOleDBCommand.Parameters.Clear()
                    End Try
                Next
                ' For combo type 5, the item whose ItemID equals the package ID is flagged
                ' Modifier_Exist='Y'. The DELETE branch resets the flag to 'N' whatever the type
                ' was.
                If X_combo_type = 5 Then
                    sSQL = "update fi_itmmast set Modifier_Exist='Y' where ItemID =" & pComboID
                    ExecuteSQL_Current_Session(sSQL, sReturnString)
                    If sReturnString.Trim <> "" Then
                        Throw New System.Exception(sReturnString)
                    End If
                End If
            End If

            If pAction = "DELETE" Then
                sSQL = "delete FROM FI_Package WHERE PackageID=" & pComboID
                ExecuteSQL_Current_Session(sSQL, sReturnString)
                If sReturnString.Trim <> "" Then
                    Throw New System.Exception(sReturnString)
                End If

                sSQL = "update fi_itmmast set Modifier_Exist='N' where ItemID =" & pComboID
                ExecuteSQL_Current_Session(sSQL, sReturnString)
                If sReturnString.Trim <> "" Then
                    Throw New System.Exception(sReturnString)
                End If
            End If
        Catch ex As Exception
            ' Any failure in either branch ends here. The transaction is rolled back, the shared
            ' objects are released, and the exception text is returned with False.
            LDs.Dispose()
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' The commit happens only after both branches have finished without an exception. The
        ' success message then depends on pAction, with DELETE replacing the generic save text.
        mOleDBTransaction.Commit()
        LDs.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()


        X_Return_String = "Successfully Save Data............!"

        If pAction = "DELETE" Then
            X_Return_String = "Successfully deleted Package............!"
        End If

        Return True
    End Function
End Class
