' Brings the database schema up to the shape the rest of the class reads, then offers save
' routines for table groups, table positions and users. Startup_Update probes each table or column
' with a select. It creates or alters whatever is missing and fills defaults into the new null
' values, carrying on past any failure. The three save routines share one pattern on the class
' fields mOleDBCnn, mOleDBTransaction and mOleDBCommand: check the action and the XML, turn the
' XML into a DataSet and take its first row, then open a fresh connection and transaction and run
' every statement on it. They commit at the end, or roll back on any exception and return its
' message in X_Return_String. The two private helpers bind values as positional parameters on that
' shared command and clear them again, so the transaction must be open before a save calls them.
Imports System.Data.OleDb

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Runs every step in order whatever fails and can only end by returning True, so the result
    ''' tells the caller nothing. Each probe-then-change block leaves the schema as it is when
    ''' repeated, which lets the routine run on every start.
    ''' </summary>
    Public Function Startup_Update() As Boolean
        Dim mSQLstr As String = ""
        Dim mErrormsg As String = ""
        Dim mDataSet As New DataSet
        Dim Mn As Short = 0
        Dim mBarcode_Complete As Boolean = False
        ' From here on, any runtime exception (for example reading Tables(0) of a failed read)
        ' just moves on to the next statement, so one failed step never stops the later ones.
        On Error Resume Next

        ' Table of fixed table-template positions; once the table exists this create fails and
        ' nothing depends on its outcome.
        mSQLstr = "create table FI_Table_Template_Master ("
        mSQLstr = mSQLstr & " sr_no int primary key "
        mSQLstr = mSQLstr & ",Pos_X int	"
        mSQLstr = mSQLstr & ",Pos_Y int "
        mSQLstr = mSQLstr & ")"
        Call ExecuteSQL(mSQLstr, mErrormsg)


        mSQLstr = "create table FI_Table_Template_Master ("
        mSQLstr = mSQLstr & " sr_no int primary key "
        mSQLstr = mSQLstr & ",Pos_X int	"
        mSQLstr = mSQLstr & ",Pos_Y int "
        mSQLstr = mSQLstr & ")"
        Call ExecuteSQL(mSQLstr, mErrormsg)


        ' VX1/VY1 are the top-left coordinates of the current cell; VX2/VY2 are the horizontal and
        ' vertical steps between cells.
        Dim VX1 As Short = 5
        Dim VY1 As Short = 5

        Dim VX2 As Short = 70
        Dim VY2 As Short = 65

        Dim mSrNo As Short = 1

        ' 8 rows of 9 cells give sr_no 1 to 72. Cell J of row i lands at X = 5 + (J-1)*70 and Y =
        ' 5 + (i-1)*65. For example, sr_no 10 is row 2, column 1 at (5, 70), and sr_no 72 is at
        ' (565, 460).
        For i As Short = 1 To 8
            ' X returns to the left edge for every row, while Y carries over and grows by one step
            ' per row.
            VX1 = 5
            For J As Short = 1 To 9

                mSQLstr = ""
                mSQLstr = "insert into FI_Table_Template_Master("
                mSQLstr = mSQLstr & "sr_no,pos_x,pos_y) values(  "
                mSQLstr = mSQLstr & mSrNo & ","
                mSQLstr = mSQLstr & VX1 & ","
                mSQLstr = mSQLstr & VY1
                mSQLstr = mSQLstr & ")"
                ' Runs on every start; once the 72 rows exist, the sr_no primary key makes each
                ' insert fail, so the positions are written once.
                Call ExecuteSQL(mSQLstr, mErrormsg)

                VX1 = VX1 + VX2
                mSrNo = mSrNo + 1
            Next
            VY1 = VY1 + VY2
        Next

        ' Probe: the select errors if any of the three columns is missing, and that error text is
        ' the signal to add them.
        mSQLstr = "select PO_BOX_NO,Qty_Decimal,Rate_Decimal FROM FI_Company_MASTER"
        mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
        If mErrormsg.Trim <> "" Then
            ' All three adds are tried even when only one column was missing; those already
            ' present simply fail.
            mSQLstr = "ALTER TABLE FI_Company_MASTER ADD PO_BOX_NO VARCHAR(50)"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "ALTER TABLE FI_Company_MASTER ADD Qty_Decimal integer"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "ALTER TABLE FI_Company_MASTER ADD Rate_Decimal integer"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            ' New columns start out null, so existing company rows receive the defaults 0 quantity
            ' decimals and 2 rate decimals.
            mSQLstr = "update FI_Company_MASTER set Qty_Decimal=0 where Qty_Decimal Is null "
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "update FI_Company_MASTER set Rate_Decimal=2 where Rate_Decimal Is null "
            Call ExecuteSQL(mSQLstr, mErrormsg)

        End If


        ' This probe goes through ExecuteSQL rather than GetDataSet. Either way, only the error
        ' text left in mErrormsg decides whether the column gets added.
        mSQLstr = "select Main_Button_Color_ARGB FROM FI_Company_MASTER"
        Call ExecuteSQL(mSQLstr, mErrormsg)
        If mErrormsg.Trim <> "" Then
            mSQLstr = "alter table FI_Company_MASTER add Main_Button_Color_ARGB varchar(50) "
            Call ExecuteSQL(mSQLstr, mErrormsg)

            ' Default button colour, kept as comma-separated text in A,R,G,B order.
            mSQLstr = "update FI_Company_MASTER set Main_Button_Color_ARGB = '255,75,0,130' where Main_Button_Color_ARGB is null"
            Call ExecuteSQL(mSQLstr, mErrormsg)

        End If

        ' Created when it can't be read. M_Proc_Save_FI_TABLE_GROUP_MASTER below numbers groups
        ' per location in this table.
        mSQLstr = "select loc_code from FI_TABLE_GROUP_MASTER"
        mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
        If mErrormsg.Trim <> "" Then

            mSQLstr = "CREATE TABLE FI_TABLE_GROUP_MASTER("
            mSQLstr = mSQLstr & " LOC_CODE VARCHAR(50) NOT NULL "
            mSQLstr = mSQLstr & ",TABLE_GRP_CD INT"
            mSQLstr = mSQLstr & ",TABLE_GRP_NAME VARCHAR(70) "
            mSQLstr = mSQLstr & ",Status varchar(8)"
            mSQLstr = mSQLstr & ")"
            Call ExecuteSQL(mSQLstr, mErrormsg)
        End If

        ' Station tables and columns are maintained only when M_Local_Station is set; the zone,
        ' caller and company steps after this block run either way.
        If M_Local_Station = True Then

            mSQLstr = "select top 1 StationID from FI_StationMaster "
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then

                mSQLstr = "Create table FI_StationMaster("
                mSQLstr = mSQLstr & " StationID int not null"
                mSQLstr = mSQLstr & ",StationName varchar(50) not null"
                mSQLstr = mSQLstr & ",ComputerName varchar(60) not null"
                mSQLstr = mSQLstr & ",ReceiptPrinterType varchar(60)"
                mSQLstr = mSQLstr & ",ReceiptPrinterName varchar(60)"
                mSQLstr = mSQLstr & ",CashDrawerAttached varchar(60)"
                mSQLstr = mSQLstr & ",ReportPrinterName varchar(60)"
                mSQLstr = mSQLstr & ",BarPrinterName varchar(60)"
                mSQLstr = mSQLstr & ",PoleDisplayCommPort varchar(10)"
                mSQLstr = mSQLstr & ",PoleDisplayWelcomeMessage1 varchar(40)"
                mSQLstr = mSQLstr & ",PoleDisplayWelcomeMessage2 varchar(40)"
                mSQLstr = mSQLstr & ",CallerIDCommPort  varchar(10)"
                mSQLstr = mSQLstr & ",Entry_Date_Time  datetime"
                mSQLstr = mSQLstr & ",Exit_Date_Time  datetime"
                mSQLstr = mSQLstr & ", constraint PK_StationMaster_ID primary key(StationID)"
                mSQLstr = mSQLstr & ")"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                ' Station names must be unique; this index is made only together with a freshly
                ' created table.
                mSQLstr = "create unique index IDX_StationMaster_StationName ON FI_StationMaster(StationName)"
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If

            mSQLstr = "select top 1 StationName from FI_StationMaster_CHECK"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then

                mSQLstr = "CREATE TABLE FI_StationMaster_CHECK(StationName VARCHAR(50),ComputerName VARCHAR(50))"
                Call ExecuteSQL(mSQLstr, mErrormsg)

            End If

            mSQLstr = "select top 1 Report_Name from Report_Grid_Size"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then

                mSQLstr = "Create table Report_Grid_Size(StationID int,Report_Name varchar(50),Grid_Column_Sizes varchar(100)) "
                Call ExecuteSQL(mSQLstr, mErrormsg)

            End If

            mSQLstr = "select BillPrinterName from FI_StationMaster "
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then

                mSQLstr = "alter table FI_StationMaster add BillPrinterName varchar(60)"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                mSQLstr = "update FI_StationMaster set BillPrinterName='' where BillPrinterName is null "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If


            ' One probe covers the four PLU columns, which are then added together in a single
            ' ALTER listing them comma-separated.
            mSQLstr = "SELECT TOP 1 PLU_ITEM_CD_START,PLU_ITEM_CD_LENGTH,PLU_AMOUNT_START,PLU_AMOUNT_LENGTH FROM FI_StationMaster "
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "ALTER TABLE FI_StationMaster ADD"
                mSQLstr = mSQLstr & " PLU_ITEM_CD_START INT"
                mSQLstr = mSQLstr & ",PLU_ITEM_CD_LENGTH INT"
                mSQLstr = mSQLstr & ",PLU_AMOUNT_START INT "
                mSQLstr = mSQLstr & ",PLU_AMOUNT_LENGTH INT"
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If


            '---05/05/2016---
            mSQLstr = "ALTER TABLE FI_StationMaster ADD WS_Auto_Com_Port varchar(10),WS_Auto_Com_String varchar(50),WS_Auto_Received_String varchar(100),WS_Brand_Name varchar(50)"
            ' The ALTER above has no probe and runs on every start; once the columns exist it
            ' fails, and the null-only updates that follow change nothing.
            Call ExecuteSQL(mSQLstr, mErrormsg)

            ' Defaults are written only where the value is still null, so values set later survive
            ' further runs.
            mSQLstr = "update FI_StationMaster set WS_Auto_Com_Port='NA' WHERE WS_Auto_Com_Port IS NULL"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "update FI_StationMaster set WS_Auto_Com_String=' ' WHERE WS_Auto_Com_String IS NULL"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "update FI_StationMaster set WS_Auto_Received_String='ST,GS,   0.000,kg' WHERE WS_Auto_Received_String IS NULL"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "update FI_StationMaster set WS_Brand_Name='ENDEL' WHERE WS_Brand_Name IS NULL"
            Call ExecuteSQL(mSQLstr, mErrormsg)

            mSQLstr = "select Group_Digit_Format from FI_StationMaster"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "alter table FI_StationMaster add Group_Digit_Format varchar(60)"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                ' Read as a .NET custom numeric format, 1234567.5 would show as 1,234,567.50.
                mSQLstr = "update FI_StationMaster set Group_Digit_Format='##,###,###.00' where Group_Digit_Format is null  "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If

            mSQLstr = "select Port_No from FI_StationMaster"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "alter table FI_StationMaster add Port_No int"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                mSQLstr = "update FI_StationMaster set Port_No=0 where Port_No is null  "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If


            mSQLstr = "select SERVER_IP  from FI_StationMaster"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "alter table FI_StationMaster add SERVER_IP  VARCHAR(25)"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                mSQLstr = "update FI_StationMaster set SERVER_IP='' where SERVER_IP is null  "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If

            mSQLstr = "select SERVER_PORT from FI_StationMaster"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "alter table FI_StationMaster add SERVER_PORT int"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                mSQLstr = "update FI_StationMaster set SERVER_PORT=0 where SERVER_PORT is null  "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If


            mSQLstr = "select StationType  from FI_StationMaster"
            mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
            If mErrormsg.Trim <> "" Then
                mSQLstr = "alter table FI_StationMaster add StationType  VARCHAR(25)"
                Call ExecuteSQL(mSQLstr, mErrormsg)

                mSQLstr = "update FI_StationMaster set StationType='PC' where StationType is null  "
                Call ExecuteSQL(mSQLstr, mErrormsg)
            End If

            ' Repeated outside the probe so that empty strings, not only nulls, become 'PC' on
            ' every start.
            mSQLstr = "update FI_StationMaster set StationType='PC' where StationType is null  or StationType='' "
            Call ExecuteSQL(mSQLstr, mErrormsg)

        End If  ' If M_Local_Station = True Then


        mSQLstr = "select loc_code from FI_ZONE_MASTER"
        mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
        ' Zone table keyed on ZONE_CD; its LOC_CODE may be null, unlike in the table-group table.
        If mErrormsg.Trim <> "" Then

            mSQLstr = "CREATE TABLE FI_ZONE_MASTER("
            mSQLstr = mSQLstr & " LOC_CODE VARCHAR(50) "
            mSQLstr = mSQLstr & ",ZONE_CD INT"
            mSQLstr = mSQLstr & ",ZONE_NAME VARCHAR(70) "
            mSQLstr = mSQLstr & ",Status varchar(8)"
            mSQLstr = mSQLstr & ",Constraint PK_FI_ZONE_MASTER_ZONE_CD primary key(ZONE_CD)"
            mSQLstr = mSQLstr & ")"
            Call ExecuteSQL(mSQLstr, mErrormsg)
        End If

        ' Runs every start, outside the create block; once the index exists the statement fails
        ' and is ignored. It keeps zone names unique.
        mSQLstr = "create unique index FI_ZONE_MASTER_ZONE_NAME ON FI_ZONE_MASTER(ZONE_NAME) "
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "SELECT ZONE_CD FROM FI_ZONE_MASTER"
        mDataSet = GetDataSet(mSQLstr, mErrormsg, "")
        ' Seeds zone 1 ('NA', 'Active') for the current location only when the table has no rows.
        ' The caller tables below default their Zone_CD to 1, so they point at this row.
        If mDataSet.Tables(0).Rows.Count = 0 Then
            'do not remove this default entry************************
            mSQLstr = "Insert into FI_ZONE_MASTER(LOC_CODE,ZONE_CD,ZONE_NAME,Status) values("
            mSQLstr = mSQLstr & "'" & M_Get_Loc_Code() & "'"
            mSQLstr = mSQLstr & "," & 1
            mSQLstr = mSQLstr & ",'NA'"
            mSQLstr = mSQLstr & ",'Active'"
            mSQLstr = mSQLstr & ")"
            Call ExecuteSQL(mSQLstr, mErrormsg)
        End If


        ' Unconditional add: a repeat fails once the column exists, and the following update
        ' touches only null Zone_CD, so older caller rows fall into zone 1.
        mSQLstr = "ALTER TABLE FI_Caller_Master ADD Zone_CD int"
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "UPDATE FI_Caller_Master SET Zone_CD=1 WHERE Zone_CD IS NULL "
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "ALTER TABLE FI_Caller_Master_Additional_Add ADD Zone_CD int"
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "UPDATE FI_Caller_Master_Additional_Add SET Zone_CD=1 WHERE Zone_CD IS NULL "
        Call ExecuteSQL(mSQLstr, mErrormsg)

        '-----------05/03/2017------------
        mSQLstr = "ALTER TABLE fi_company_master ADD ExcelFile_Store_Required_AF_CashOut varchar(3)"
        ' Company flag stored as 'Yes'/'No' text; existing rows get 'No' here.
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "UPDATE fi_company_master SET ExcelFile_Store_Required_AF_CashOut='No' WHERE ExcelFile_Store_Required_AF_CashOut IS NULL "
        Call ExecuteSQL(mSQLstr, mErrormsg)

        '-----------05/29/2017------------

        mSQLstr = "ALTER TABLE fi_company_master ADD Void_Item_BF_Save_Required_In_Sale_Summary varchar(3)"
        ' Same Yes/No text pattern, but existing rows default to 'Yes'.
        Call ExecuteSQL(mSQLstr, mErrormsg)

        mSQLstr = "UPDATE fi_company_master SET Void_Item_BF_Save_Required_In_Sale_Summary='Yes' WHERE Void_Item_BF_Save_Required_In_Sale_Summary IS NULL "
        Call ExecuteSQL(mSQLstr, mErrormsg)


        '------11/23/2017
        Call Credit_CARD_Creation()


        ' Reached after every step above, whatever happened in them.
        Return True
    End Function

    ''' <summary>
    ''' Adds, modifies or deletes one table group from the first row of the XML's first table.
    ''' Values are placed into the SQL text with single quotes doubled, not bound as parameters. On
    ''' success X_Return_String names the action done; on failure it carries the exception's
    ''' message.
    ''' </summary>
    Public Function M_Proc_Save_FI_TABLE_GROUP_MASTER(ByVal pAction As String, _
                                    ByVal X_Loc_code As String, _
                                    ByVal pXML As String, _
                                    ByVal X_ComputerName As String, _
                                    ByVal X_Computer_IP As String, _
                                    ByVal X_MAC_ADDRESS As String, _
                                    ByVal X_Computer_User_Name As String, _
                                    ByRef X_Return_String As String) As Boolean

        Dim mDataSet As New DataSet
        Dim mDataSet_TABLE_GROUP_MASTER As New DataSet
        Dim mSqlCmdText As String = ""
        Dim mInformationString As String = ""
        Dim mTABLE_GRP_CD As Short = 0

        '---------
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
            'All Ok

        Else
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        ' Normalised once, so 'add ' or 'Delete' are accepted and the later comparisons can use
        ' plain upper-case text.
        pAction = pAction.Trim.ToUpper


        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' The result must hold at least one table with one row; that row supplies every value
        ' below.
        mDataSet = M_Proc_XML_TO_DataSet(pXML)

        ' The connection is a class field: it gets a fresh connection string and is opened for
        ' this call, and every statement below runs inside this one transaction.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Or pAction = "MODIFY" Then
                ' IndexOf gives -1 for a missing column, and the > 0 test also passes over a
                ' column standing first. The link is checked only when it parses to a positive
                ' number, so 0 or blank means no link.
                If mDataSet.Tables(0).Columns.IndexOf("Mode_Code_Link") > 0 Then

                    If Val(mDataSet.Tables(0).Rows(0).Item("Mode_Code_Link")).ToString.Trim > 0 Then

                        mSqlCmdText = "select  Mode_Code_Link  from Mode_Master_Link where Mode_Code_Link ="
                        mSqlCmdText = mSqlCmdText & Val(mDataSet.Tables(0).Rows(0).Item("Mode_Code_Link")).ToString.Trim
                        ' A link missing from Mode_Master_Link aborts the whole save through the
                        ' Catch.
                        mDataSet_TABLE_GROUP_MASTER = GetDataSet_FROM_CURRENT_SESSION(mSqlCmdText, mInformationString)
                        If mDataSet_TABLE_GROUP_MASTER Is Nothing Then
                            Throw New Exception("Sorry error while checking Mode Code Line.....!")
                        End If
                        If mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows.Count = 0 Then
                            Throw New Exception("Sorry Mode Code Link ID not found....!")

                        End If
                    End If

                End If
            End If

            If pAction = "ADD" Then

                ' Group codes are numbered per location as max + 1. An empty location gives a null
                ' max, which Val turns into 0, so the first code is 1; with groups 1 to 4 present,
                ' the new one is 5. CShort limits codes to 32767.
                mSqlCmdText = "select max(TABLE_GRP_CD) from FI_TABLE_GROUP_MASTER where loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                mDataSet_TABLE_GROUP_MASTER = GetDataSet_FROM_CURRENT_SESSION(mSqlCmdText, mInformationString)
                If mInformationString.Trim <> "" Then
                    Throw New Exception(mInformationString)
                End If

                mTABLE_GRP_CD = CShort(Val(mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows(0).Item(0).ToString.Trim)) + 1


                mSqlCmdText = "insert into FI_TABLE_GROUP_MASTER("
                '-----------------LOC_CODE,TABLE_GRP_CD,TABLE_GRP_NAME
                mSqlCmdText = mSqlCmdText & " LOC_CODE"
                mSqlCmdText = mSqlCmdText & ",TABLE_GRP_CD"
                mSqlCmdText = mSqlCmdText & ",TABLE_GRP_NAME"
                mSqlCmdText = mSqlCmdText & ",Status"
                If mDataSet.Tables(0).Columns.IndexOf("Mode_Code_Link") > 0 Then
                    mSqlCmdText = mSqlCmdText & ",Mode_Code_Link"
                End If
                mSqlCmdText = mSqlCmdText & ") values("
                ' LOC_CODE of the new row comes from the XML, while the numbering above used
                ' X_Loc_code, so both should name the same location.
                mSqlCmdText = mSqlCmdText & "'" & mDataSet.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                mSqlCmdText = mSqlCmdText & "," & mTABLE_GRP_CD
                ' On SQL Server the N prefix makes the name a Unicode literal, so non-Latin group
                ' names keep their characters.
                If M_MS_Sql_Database = True Then
                    mSqlCmdText = mSqlCmdText & ",N'" & mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSqlCmdText = mSqlCmdText & ",'" & mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                End If

                mSqlCmdText = mSqlCmdText & ",'" & mDataSet.Tables(0).Rows(0).Item("Status").ToString.Trim.Replace("'", "''") & "'"
                If mDataSet.Tables(0).Columns.IndexOf("Mode_Code_Link") > 0 Then
                    mSqlCmdText = mSqlCmdText & ",'" & mDataSet.Tables(0).Rows(0).Item("Mode_Code_Link").ToString.Trim.Replace("'", "''") & "'"
                End If
                mSqlCmdText = mSqlCmdText & ")"

                Call ExecuteSQL_Current_Session(mSqlCmdText, mInformationString)

                If mInformationString.Trim <> "" Then
                    Throw New Exception(mInformationString)
                End If

            End If


            If pAction = "MODIFY" Then

                mSqlCmdText = "UPDATE FI_TABLE_GROUP_MASTER  SET  "

                If M_MS_Sql_Database = True Then
                    mSqlCmdText = mSqlCmdText & " TABLE_GRP_NAME=N'" & mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                Else
                    mSqlCmdText = mSqlCmdText & " TABLE_GRP_NAME='" & mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                End If

                mSqlCmdText = mSqlCmdText & ",STATUS='" & mDataSet.Tables(0).Rows(0).Item("STATUS").ToString.Trim.Replace("'", "''") & "'"
                If mDataSet.Tables(0).Columns.IndexOf("Mode_Code_Link") > 0 Then
                    mSqlCmdText = mSqlCmdText & ",Mode_Code_Link='" & mDataSet.Tables(0).Rows(0).Item("Mode_Code_Link").ToString.Trim.Replace("'", "''") & "'"
                End If

                ' The row is chosen by TABLE_GRP_CD from the XML plus the caller's location. Only
                ' an error message counts as failure, so a code matching no row still reports
                ' success.
                mSqlCmdText = mSqlCmdText & " WHERE TABLE_GRP_CD=" & Val(mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_CD").ToString.Trim)
                mSqlCmdText = mSqlCmdText & " AND LOC_CODE='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                Call ExecuteSQL_Current_Session(mSqlCmdText, mInformationString)

                If mInformationString.Trim <> "" Then
                    Throw New Exception(mInformationString)
                End If

            End If


            If pAction = "DELETE" Then

                ' A group that still holds any table at this location cannot be deleted.
                mSqlCmdText = "select Table_Grp_cd from FI_Table_Master where Table_Grp_cd = " & Val(mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_CD").ToString.Trim) & " and loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                mDataSet_TABLE_GROUP_MASTER = GetDataSet_FROM_CURRENT_SESSION(mSqlCmdText, mInformationString)
                If mInformationString.Trim <> "" Then
                    Throw New Exception(mInformationString)
                End If

                If mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows.Count > 0 Then
                    mInformationString = "Sorry can not delete Table group as table exits in Table Group..."
                    Throw New Exception(mInformationString)
                End If

                ' count(*) always returns one row. The location filter applies to the bill rows,
                ' while the inner list takes this group's table numbers without a location filter.
                mSqlCmdText = "select count(*) from fi_giishead where D_C_P_REF_NO in (select table_no from fi_table_master where Table_Grp_cd=" & Val(mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_CD").ToString.Trim) & ")"
                mSqlCmdText = mSqlCmdText & " and loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                mDataSet_TABLE_GROUP_MASTER = GetDataSet_FROM_CURRENT_SESSION(mSqlCmdText, mInformationString)
                If mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows(0).Item(0)) = False Then
                        If Val(mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                            Throw New Exception("Sorry can not delete table group as table already occupied in un-settled bill.....!")

                        End If
                    End If
                End If


                ' Same test against settled bills, so a group whose tables appear in any bill,
                ' open or settled, is kept.
                mSqlCmdText = "select count(*) from fi_giishead_settled where D_C_P_REF_NO in (select table_no from fi_table_master where Table_Grp_cd=" & Val(mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_CD").ToString.Trim) & ")"
                mSqlCmdText = mSqlCmdText & " and loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                mDataSet_TABLE_GROUP_MASTER = GetDataSet_FROM_CURRENT_SESSION(mSqlCmdText, mInformationString)
                If mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows(0).Item(0)) = False Then
                        If Val(mDataSet_TABLE_GROUP_MASTER.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                            Throw New Exception("Sorry can not delete table group as table already occupied in Settled bill.....!")

                        End If
                    End If

                End If


                ' Reached only after all three checks above have passed.
                mSqlCmdText = "DELETE FROM FI_TABLE_GROUP_MASTER WHERE TABLE_GRP_CD=" & Val(mDataSet.Tables(0).Rows(0).Item("TABLE_GRP_CD").ToString.Trim) & " AND LOC_CODE='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                Call ExecuteSQL_Current_Session(mSqlCmdText, mInformationString)

                If mInformationString.Trim <> "" Then
                    Throw New Exception(mInformationString)
                End If

            End If

            ' Final guard: an error message left by an earlier step that was not checked straight
            ' away still turns into a rollback.
            If mInformationString.Trim <> "" Then
                Throw New Exception(mInformationString)
            End If

        Catch ex As Exception
            ' Rolls back, then closes and disposes the shared connection and command before the
            ' message goes back through X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' Commit happens only when the Try finished without an exception; the class's connection
        ' and command are then closed and disposed just as on failure.
        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        If pAction = "ADD" Then
            X_Return_String = "SuccessFully added data"
        End If

        If pAction = "MODIFY" Then
            X_Return_String = "SuccessFully modified data"
        End If

        If pAction = "DELETE" Then
            X_Return_String = "SuccessFully deleted data"
        End If


        Return True
    End Function

    ''' <summary>
    ''' Runs one statement of the open transaction with its values as ? parameters, in order.
    ''' </summary>
    Private Function M_Proc_Execute_Current_Session_With_Parameters(ByVal pSQl As String, ByVal ParamArray pValues() As Object) As Integer
        mOleDBCommand.CommandText = pSQl
        ' Cleared first, so values left on the shared command by an earlier call can't shift the
        ' positions.
        mOleDBCommand.Parameters.Clear()
        ' OleDb binds parameters by position, not by name, so @P1, @P2 are only labels and the
        ' values must follow the order of the ? marks.
        For I As Integer = 0 To pValues.Length - 1
            mOleDBCommand.Parameters.AddWithValue("@P" & (I + 1), pValues(I))
        Next
        Try
            ' Returns the affected-row count, which the callers in this document ignore; a failing
            ' statement throws into their Catch.
            Return mOleDBCommand.ExecuteNonQuery()
        Finally
            ' Cleared even when the statement throws, so later text-only calls on the same command
            ' carry no stray parameters.
            mOleDBCommand.Parameters.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Reads inside the open transaction with the values as ? parameters; a read error throws.
    ''' </summary>
    Private Function M_Proc_GetDataSet_Current_Session_With_Parameters(ByVal pSQLCommand As String, ByVal ParamArray pValues() As Object) As DataSet
        Dim mError As String = ""
        ' Clears leftovers so the positions start at the first ? mark.
        mOleDBCommand.Parameters.Clear()
        ' The values are attached to the shared mOleDBCommand and GetDataSet_FROM_CURRENT_SESSION
        ' receives only the text, so the binding works only insofar as that call runs the query on
        ' this same command.
        For I As Integer = 0 To pValues.Length - 1
            mOleDBCommand.Parameters.AddWithValue("@P" & (I + 1), pValues(I))
        Next
        Try
            M_Proc_GetDataSet_Current_Session_With_Parameters = GetDataSet_FROM_CURRENT_SESSION(pSQLCommand, mError)
        Finally
            mOleDBCommand.Parameters.Clear()
        End Try
        ' Checked after the parameters are cleared; turning the message into an exception lets the
        ' caller's Catch roll back.
        If mError.Trim <> "" Then Throw New Exception(mError)
    End Function

    ''' <summary>
    ''' Saves the table at one position of a table group: "ADD" puts the table there, replacing the
    ''' one that stood there; "DELETE" removes it, refused while an un-settled bill is on it.
    ''' </summary>
    Public Function M_Proc_Save_FI_Table_Master(ByVal pAction As String, _
                                    ByVal X_Loc_code As String, _
                                    ByVal pXML As String, _
                                    ByVal X_ComputerName As String, _
                                    ByVal X_Computer_IP As String, _
                                    ByVal X_MAC_ADDRESS As String, _
                                    ByVal X_Computer_User_Name As String, _
                                    ByRef X_Return_String As String) As Boolean

        Dim mDataSet As New DataSet
        Dim mDataSet_TABLE_MASTER As New DataSet

        ' The action is compared exactly, so only upper-case 'ADD' or 'DELETE' without spaces
        ' passes, unlike in the table-group save.
        If pAction <> "ADD" And pAction <> "DELETE" Then
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        mDataSet = M_Proc_XML_TO_DataSet(pXML)
        ' Read before the connection opens and outside the Try, so XML without a row raises to the
        ' caller instead of returning False.
        Dim mRow As DataRow = mDataSet.Tables(0).Rows(0)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "DELETE" Then
                ' Blocks a delete while fi_giishead has a bill whose D_C_P_REF_NO is this Table_no
                ' at this location; settled bills are not checked here.
                mDataSet_TABLE_MASTER = M_Proc_GetDataSet_Current_Session_With_Parameters("select count(*) from fi_giishead where D_C_P_REF_NO=? and loc_code=?", mRow("Table_no").ToString.Trim, X_Loc_code.Trim)
                If Val(mDataSet_TABLE_MASTER.Tables(0).Rows(0).Item(0).ToString) > 0 Then
                    Throw New Exception("Sorry can not delete table as table already occupied in un-settled bill.....!")
                End If
            End If

            ' Runs for both actions and matches on the position (location, group, template sr_no),
            ' not on Table_no. For ADD it clears whatever table held that slot so the insert
            ' replaces it; for DELETE it is the removal itself.
            M_Proc_Execute_Current_Session_With_Parameters("delete from FI_Table_Master where loc_code=? and Table_Grp_cd=? and FI_Table_Template_Master_sr_no=?", _
                                                            X_Loc_code.Trim, Val(mRow("Table_Grp_cd").ToString), Val(mRow("FI_Table_Template_Master_sr_no").ToString))

            If pAction = "ADD" Then
                ' Val turns the numeric fields into Double, so blank or non-numeric text is stored
                ' as 0.
                M_Proc_Execute_Current_Session_With_Parameters("insert into FI_Table_Master(loc_code,Table_Grp_cd,FI_Table_Template_Master_sr_no,Table_no,Nos_Of_Persons,Image_File_Name,IOT) values(?,?,?,?,?,?,?)", _
                                                                X_Loc_code.Trim, Val(mRow("Table_Grp_cd").ToString), Val(mRow("FI_Table_Template_Master_sr_no").ToString), _
                                                                mRow("Table_no").ToString.Trim, Val(mRow("Nos_Of_Persons").ToString), mRow("Image_File_Name").ToString.Trim, Val(mRow("IOT").ToString))
            End If

        Catch ex As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"
        Return True
    End Function

    ''' <summary>
    ''' Adds, modifies or deletes one user (FI_USERMAST). "ADD" gives the next User_ID, handed back
    ''' in X_User_ID; the others work on the User_ID in the XML. An Authorize_Code may belong to
    ''' one user only.
    ''' </summary>
    Public Function M_Proc_Save_FI_USERMAST(ByVal pAction As String, _
                                    ByVal X_Loc_code As String, _
                                    ByVal pXML As String, _
                                    ByVal X_ComputerName As String, _
                                    ByVal X_Computer_IP As String, _
                                    ByVal X_MAC_ADDRESS As String, _
                                    ByVal X_Computer_User_Name As String, _
                                    ByRef X_Return_String As String, _
                                    ByRef X_User_ID As Long) As Boolean

        Dim mDataSet As New DataSet
        Dim mDataSet_USERMAST As New DataSet

        ' Exact upper-case match, as in the table-position save.
        If pAction <> "ADD" And pAction <> "MODIFY" And pAction <> "DELETE" Then
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        mDataSet = M_Proc_XML_TO_DataSet(pXML)
        Dim mRow As DataRow = mDataSet.Tables(0).Rows(0)
        ' MODIFY and DELETE act on this id from the XML; ADD replaces it below.
        X_User_ID = Val(mRow("User_ID").ToString)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then
                ' New ids are max + 1 over all locations. An empty table gives a null max, Val
                ' makes it 0, so the first user is 1; with max 12 the next is 13. X_User_ID keeps
                ' this id even if the save later rolls back.
                mDataSet_USERMAST = M_Proc_GetDataSet_Current_Session_With_Parameters("select max(User_ID) from FI_USERMAST")
                X_User_ID = Val(mDataSet_USERMAST.Tables(0).Rows(0).Item(0).ToString) + 1
            End If

            If pAction = "ADD" Or pAction = "MODIFY" Then
                ' Counts other users holding the same code; for ADD the new id has no row yet, so
                ' every user is compared. A blank code is compared like any other value, so a
                ' second blank code is refused.
                mDataSet_USERMAST = M_Proc_GetDataSet_Current_Session_With_Parameters("select count(*) from FI_USERMAST where Authorize_Code=? and User_ID<>?", mRow("Authorize_Code").ToString.Trim, X_User_ID)
                If Val(mDataSet_USERMAST.Tables(0).Rows(0).Item(0).ToString) > 0 Then
                    Throw New Exception("Sorry Authorize Code already given to other user.........!")
                End If
            End If

            If pAction = "DELETE" Then
                ' DELETE removes the row without further checks and skips both blocks below.
                M_Proc_Execute_Current_Session_With_Parameters("delete from FI_USERMAST where User_ID=?", X_User_ID)
            End If

            ' ADD first makes the row with its key, so one update sets its values for ADD and MODIFY alike.
            If pAction = "ADD" Then
                ' Part of the same transaction, so a failure in the update that follows also
                ' undoes this insert.
                M_Proc_Execute_Current_Session_With_Parameters("insert into FI_USERMAST(User_ID,First_name,Job_Tile_ID,loc_code,Authorize_Code) values(?,?,?,?,?)", _
                                                                X_User_ID, mRow("First_name").ToString.Trim, Val(mRow("Job_Tile_ID").ToString), mRow("loc_code").ToString.Trim, mRow("Authorize_Code").ToString.Trim)
            End If

            If pAction = "ADD" Or pAction = "MODIFY" Then
                ' Seventeen values bound in order: sixteen SET values, then User_ID for the WHERE.
                ' Middle_name and Last_Name go in untrimmed. DataRow lookup by name ignores case
                ' when only one column matches, which is how 'Last_Name' and 'web_report_require'
                ' find their columns.
                M_Proc_Execute_Current_Session_With_Parameters("update FI_USERMAST set First_name=?,Middle_name=?,Last_name=?,Job_Tile_ID=?,Mobile_No=?,loc_code=?,Authorize_Code=?,Preferred_Language_ID=?,Active_InActive=?" & _
                                                                ",Cashier_Settlement=?,Cash_Report_Required=?,Rate_Display=?,Return_Amount_Screen=?,Item_Detail_Screen_Yes_No=?,Web_Report_Require=?,Max_Disc_Per_Allowed=? where User_ID=?", _
                                                                mRow("First_name").ToString.Trim, mRow("Middle_name").ToString, mRow("Last_Name").ToString, Val(mRow("Job_Tile_ID").ToString), _
                                                                mRow("Mobile_No").ToString.Trim, mRow("loc_code").ToString.Trim, mRow("Authorize_Code").ToString.Trim, Val(mRow("Preferred_Language_ID").ToString), _
                                                                mRow("Active_InActive").ToString.Trim, mRow("Cashier_Settlement").ToString.Trim, mRow("Cash_Report_Required").ToString.Trim, _
                                                                mRow("Rate_Display").ToString.Trim, mRow("Return_Amount_Screen").ToString.Trim, mRow("Item_Detail_Screen_Yes_No").ToString.Trim, _
                                                                mRow("web_report_require").ToString.Trim, Val(mRow("Max_Disc_Per_Allowed").ToString), X_User_ID)
            End If

        Catch ex As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try

        ' Commit only after the Try completed; the success text follows the exact action checked
        ' at the start.
        mOleDBTransaction.Commit()
        mDataSet.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()
        If pAction = "ADD" Then X_Return_String = "SuccessFully added data"
        If pAction = "MODIFY" Then X_Return_String = "SuccessFully modified data"
        If pAction = "DELETE" Then X_Return_String = "SuccessFully deleted data"
        Return True
    End Function

End Class
