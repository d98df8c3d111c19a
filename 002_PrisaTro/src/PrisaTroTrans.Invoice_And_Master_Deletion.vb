' Holds three database maintenance routines, each of which sends a fixed series of SQL statements
' through ExecuteSQL or GetDataSet and reads any error text from the shared ErrMsg afterwards.
' Invoice deletion first reduces the caller's reference list to plain integers through
' M_Ref_No_List. For each of six tables it then copies the matching rows into a new table named
' with the current minute, and only then deletes them. Master deletion asks one Yes/No question
' per master area, clears the tables of each confirmed area and reseeds a few default rows; some
' resets run with no question. Payment setup creates or extends the payment tables, seeds seven
' default payment methods and tries to create the empty settled copies of the header, footer and
' payment tables that invoice deletion clears first.
Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Backs up and then deletes the given invoices from the settled and live header, footer and
    ''' payment tables. A table is deleted from only after its backup copy is made: when a copy
    ''' fails (its backup table already exists, from a run in the same minute), it returns False
    ''' there and deletes nothing more. A failed delete is not examined.
    ''' </summary>
    Public Function M_Proc_Delete_SELECTED_INVOICE(x_REF_NO As String) As Boolean
        ' ErrMsg is shared by every statement below, and only the backup copies are followed by a
        ' check of it.
        Dim SQLQuery As String = ""
        Dim ErrMsg As String = ""

        ' The caller's list is rebuilt from the integers it holds, so "'12', 7,abc" becomes "12,7"
        ' and the IN lists below get only numbers. When no piece parses, nothing is copied or
        ' deleted and the call still reports True.
        x_REF_NO = M_Ref_No_List(x_REF_NO)
        If x_REF_NO = "" Then
            Return True
        End If

        ' The backup name is the table name plus day, month, four-digit year, 12-hour hour, minute
        ' and AM/PM designator, so at 2:05 PM it ends in _02_05_PM. SELECT INTO creates that table
        ' even when no row matches, leaving an empty copy. Each statement reads Now again, so a
        ' run that crosses a minute boundary gives its copies different suffixes.
        SQLQuery = "SELECT * INTO FI_GIISFTR_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  FROM FI_GIISFTR_SETTLED WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        ' Returning here leaves nothing deleted. A return at any later backup leaves the tables
        ' handled before it already emptied of these invoices.
        If ErrMsg.Trim <> "" Then Return False

        ' Settled footer rows go before the settled payment and header rows; the same footer,
        ' payment, header order repeats for the live tables further down.
        SQLQuery = "DELETE FROM FI_GIISFTR_SETTLED WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        ' Payment rows are matched on Invoice_ID against the same numbers that the header and
        ' footer tables match on REF_NO.
        SQLQuery = "SELECT * INTO FI_Payment_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & " from FI_Payment_SETTLED where Invoice_ID IN ( " & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        If ErrMsg.Trim <> "" Then Return False

        SQLQuery = "delete from FI_Payment_SETTLED where Invoice_ID IN ( " & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        SQLQuery = "SELECT * INTO FI_giishead_SETTLED_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  FROM FI_giishead_SETTLED WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        If ErrMsg.Trim <> "" Then Return False

        SQLQuery = "DELETE FROM FI_giishead_SETTLED WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)


        ' The live tables are handled only after all three settled ones, each again copied first
        ' and then deleted.
        SQLQuery = "SELECT * INTO FI_GIISFTR_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  FROM FI_GIISFTR WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        If ErrMsg.Trim <> "" Then Return False

        SQLQuery = "DELETE FROM FI_GIISFTR WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        SQLQuery = "SELECT * INTO FI_Payment_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  from FI_Payment where Invoice_ID IN ( " & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        If ErrMsg.Trim <> "" Then Return False

        SQLQuery = "delete from FI_Payment where Invoice_ID IN ( " & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        SQLQuery = "SELECT * INTO FI_giishead_" & Format(Now, "dd_MM_yyyy_hh_mm_tt") & "  FROM FI_giishead WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        If ErrMsg.Trim <> "" Then Return False

        SQLQuery = "DELETE FROM FI_giishead WHERE REF_NO IN (" & x_REF_NO & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        ' Reached only when all six backups succeeded.
        Return True
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of base-10 integers from a comma-separated string, for use
    ''' inside an SQL IN (...). Each piece is trimmed, stripped of surrounding single quotes and
    ''' trimmed again, so " '0030' " gives 30 and a leading sign is accepted, so -5 stays -5. Pieces
    ''' that are empty, do not parse or fall outside the Long range are dropped, and duplicates are
    ''' kept. Nothing, or an input with no valid piece, gives an empty string.
    ''' </summary>
    Private Function M_Ref_No_List(x_REF_NO As String) As String
        Dim refNos As New System.Collections.Generic.List(Of String)
        If x_REF_NO Is Nothing Then
            Return ""
        End If
        For Each item As String In x_REF_NO.Split(","c)
            Dim value As Long
            If Long.TryParse(item.Trim().Trim("'"c).Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, value) Then
                ' Writing back the parsed value rather than the piece drops leading zeros and a
                ' leading plus sign, giving the plain invariant form.
                refNos.Add(value.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", refNos)
    End Function


    ''' <summary>
    ''' Runs a series of Yes/No prompts and clears the master tables of each area the user confirms.
    ''' Statement errors are collected in ErrMsg but never read here, so a failed statement does not
    ''' stop the later ones. X_Loc_Code is used only when the table group area is confirmed.
    ''' </summary>
    Public Function M_Proc_Delete_All_Masters(ByVal X_Loc_Code As String) As Boolean
        Dim SQLQuery As String = "", ErrMsg As String = "", n_Resp As Short
        ' An area is cleared only when the answer equals vbYes; DefaultButton2 makes No the
        ' default, so pressing Enter keeps the data.
        n_Resp = MsgBox("Do you want to delete Items........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            SQLQuery = "delete from FI_Itmmast_location"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_Itmmast"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_Combo_Items_Relation"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_ITMMAST_LINK_IXBEVO_ITMMAST"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_Package"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_REST_POS_SALE_LINK_IXBEVO_SALE"
            ExecuteSQL(SQLQuery, ErrMsg)
        End If
        n_Resp = MsgBox("Do you want to delete Caller ID / Customer Master........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            SQLQuery = "delete from FI_Caller_Master"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from fi_card_master"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from fi_card_master_HS"
            ExecuteSQL(SQLQuery, ErrMsg)
        End If
        ' Kitchen stations are cleared on every call, with no prompt.
        SQLQuery = "delete from  Kitchen_Master_Station"
        ExecuteSQL(SQLQuery, ErrMsg)

        n_Resp = MsgBox("Do you want to delete Group.........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            ' Group 00001 is kept because the group seeded below names it as its parent in
            ' FOR_GRP_CD.
            SQLQuery = "delete from FI_GRP_MASTER where  GRP_CD <> '00001'"
            ExecuteSQL(SQLQuery, ErrMsg)

            ' A NUMBER column is dropped only on SQL Server, before the seed row; the insert below
            ' names no NUMBER column.
            If M_MS_Sql_Database = True Then
                SQLQuery = "ALTER TABLE FI_GRP_MASTER DROP COLUMN NUMBER"
                ExecuteSQL(SQLQuery, ErrMsg)
            End If


            ' Reseeds one group, 00002, under parent 00001. LEVEL_TEXT is the group's own code
            ' followed by its parent's, '00002' & '00001', and each colour column holds four
            ' comma-separated numbers as text.
            SQLQuery = "INSERT INTO FI_GRP_MASTER("
            SQLQuery = SQLQuery & " GRP_CD"
            SQLQuery = SQLQuery & ",GRP_SNAME"
            SQLQuery = SQLQuery & ",GRP_NAME"
            SQLQuery = SQLQuery & ",GROUP_YN"
            SQLQuery = SQLQuery & ",FOR_GRP_CD"
            SQLQuery = SQLQuery & ",LEVEL_TEXT"
            SQLQuery = SQLQuery & ",Customer_Profit_Percentage"
            SQLQuery = SQLQuery & ",Order_By"
            SQLQuery = SQLQuery & ",Group_Button_Base_Color_ARGB"
            SQLQuery = SQLQuery & ",Group_Button_Fore_Color_ARGB"
            SQLQuery = SQLQuery & ",Font_Size"
            SQLQuery = SQLQuery & ") VALUES("
            SQLQuery = SQLQuery & "'00002'"
            SQLQuery = SQLQuery & ",'GROUP1'" ' GRP_SNAME
            SQLQuery = SQLQuery & ",'GROUP1'" 'GRP_NAME
            SQLQuery = SQLQuery & ",'N'" 'GROUP_YN
            SQLQuery = SQLQuery & ",'00001'" ' FOR_GRP_CD
            SQLQuery = SQLQuery & ",'0000200001'" 'LEVEL_TEXT
            SQLQuery = SQLQuery & ",99" 'Customer_Profit_Percentage
            SQLQuery = SQLQuery & ",1" 'Order_By
            SQLQuery = SQLQuery & ",'255,255,255,0'" 'Group_Button_Base_Color_ARGB
            SQLQuery = SQLQuery & ",'255,0,0,0'" ' Group_Button_Fore_Color_ARGB
            SQLQuery = SQLQuery & ",8.5" ' Font_Size
            SQLQuery = SQLQuery & ")"
            ExecuteSQL(SQLQuery, ErrMsg)

        End If

        n_Resp = MsgBox("Do you want to delete Tables.........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            SQLQuery = "delete from FI_Table_Master"
            ExecuteSQL(SQLQuery, ErrMsg)

        End If
        n_Resp = MsgBox("Do you want to delete Tables Group.........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            ' The group table is emptied and reseeded with one active group, code 1, for the given
            ' location. Trim is called on X_Loc_Code, so Nothing here raises a
            ' NullReferenceException. Single quotes are doubled, so O'B becomes O''B inside the
            ' literal.
            SQLQuery = "delete from FI_TABLE_GROUP_MASTER"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "insert into FI_TABLE_GROUP_MASTER(LOC_CODE"
            SQLQuery = SQLQuery & ",TABLE_GRP_CD"
            SQLQuery = SQLQuery & ",TABLE_GRP_NAME"
            SQLQuery = SQLQuery & ",Status" & ") values("
            SQLQuery = SQLQuery & "'" & X_Loc_Code.Trim.Replace("'", "''") & "'"
            SQLQuery = SQLQuery & ",1"
            SQLQuery = SQLQuery & ",'DineIN'"
            SQLQuery = SQLQuery & ",'Active'"
            SQLQuery = SQLQuery & ")"
            ExecuteSQL(SQLQuery, ErrMsg)

        End If
        n_Resp = MsgBox("Do you want to delete Users.........?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            ' User rights are cleared for every user. User 1 alone is kept, and its Authorize_Code
            ' is set to 1.
            SQLQuery = "delete from FI_User_Rights_Master"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_USERMAST where User_ID <> 1"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "update fi_usermast set Authorize_Code=1 where User_ID=1"
            ExecuteSQL(SQLQuery, ErrMsg)

        End If
        n_Resp = MsgBox("Do you want to delete Drivers.....?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            SQLQuery = "delete from FI_Driver_Master"
            ExecuteSQL(SQLQuery, ErrMsg)
        End If
        ' SMS command and parameter text is blanked to a single space on every call, with no
        ' prompt; the rows themselves stay.
        SQLQuery = "UPDATE FI_SMS_COMMAND SET SMS_COMMAND=' ',SMS_TO=' ',SMS_MESSAGE=' ' "
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "UPDATE FI_SMS_PARAMETER SET Std_Message=' ' "
        ExecuteSQL(SQLQuery, ErrMsg)
        n_Resp = MsgBox("Do you want to delete Service Provider.....?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            SQLQuery = "delete from  FI_ServiceP_ItemS"
            ExecuteSQL(SQLQuery, ErrMsg)
            SQLQuery = "delete from FI_Service_Provider"
            ExecuteSQL(SQLQuery, ErrMsg)
        End If

        n_Resp = MsgBox("Do you want to delete Payment Method Master.....?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If n_Resp = vbYes Then
            ' Emptying this table leaves Update_Payment_Module to reseed codes 1 to 7 the next
            ' time it runs, since it inserts every missing code in that range.
            SQLQuery = "delete from FI_Payment_Method_Master "
            ExecuteSQL(SQLQuery, ErrMsg)

        End If

    End Function

    ''' <summary>
    ''' Brings the payment schema up to the shape the rest of this class uses, through create and
    ''' alter statements whose errors are not read afterwards. A table, column or index that already
    ''' exists therefore just leaves a failed statement, and the run goes on. Default rows are
    ''' inserted only where they are missing, and null discount fields are backfilled on each run.
    ''' </summary>
    Public Function Update_Payment_Module() As String
        Dim SQLQuery As String
        Dim ErrMsg As String = ""
        Dim I As Short
        SQLQuery = ""
        Dim RS1 As New DataSet

        SQLQuery = "select Code,Type,Name,Conversion,Name_Of_Country "
        SQLQuery = SQLQuery & " from FI_Payment_Method_Master"
        ' The select doubles as an existence probe: any error text is taken to mean the table is
        ' missing, and the table is then created.
        RS1 = GetDataSet(SQLQuery, ErrMsg, "")
        If ErrMsg.Trim <> "" Then
            SQLQuery = "create table FI_Payment_Method_Master( "
            SQLQuery = SQLQuery & " Code int not null "
            SQLQuery = SQLQuery & ",Type varchar(25)"
            SQLQuery = SQLQuery & ",Name varchar(25)"
            SQLQuery = SQLQuery & ",Conversion float"
            SQLQuery = SQLQuery & ",Name_Of_Country varchar(50)"
            SQLQuery = SQLQuery & ",Order_By int"
            SQLQuery = SQLQuery & ")"
            ExecuteSQL(SQLQuery, ErrMsg)

        End If

        ' The existing codes are read once. The loop then inserts only those codes from 1 to 7
        ' that have no row, so rows already present are left as they are.
        SQLQuery = "select Code from FI_Payment_Method_Master"
        RS1 = GetDataSet(SQLQuery, ErrMsg, "")
        For I = 1 To 7
            SQLQuery = ""
            ' DataTable.Select filters the loaded rows in memory, e.g. with "Code =4" when I = 4.
            Dim foundRows() As DataRow = RS1.Tables(0).Select("Code =" & I)
            If foundRows.Count = 0 Then
                If I = 1 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Cash'"
                    SQLQuery = SQLQuery & ",'AED'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    ' Order_By is ten times the code, so Cash sorts at 10 and Cheque at 70, with
                    ' nine free values between neighbours.
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"
                End If


                If I = 2 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Card'"
                    SQLQuery = SQLQuery & ",'Visa'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"

                End If


                If I = 3 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Card'"
                    SQLQuery = SQLQuery & ",'Master'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"

                End If

                If I = 4 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Card'"
                    SQLQuery = SQLQuery & ",'American Express'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"

                End If


                If I = 5 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Card'"
                    SQLQuery = SQLQuery & ",'Debit Card'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"

                End If


                If I = 6 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Card'"
                    SQLQuery = SQLQuery & ",'Complimentary'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"
                End If
                If I = 7 Then
                    SQLQuery = "insert into FI_Payment_Method_Master ("
                    SQLQuery = SQLQuery & "Code"
                    SQLQuery = SQLQuery & ",Type"
                    SQLQuery = SQLQuery & ",Name"
                    SQLQuery = SQLQuery & ",Conversion"
                    SQLQuery = SQLQuery & ",Name_Of_Country"
                    SQLQuery = SQLQuery & ",Order_By"
                    SQLQuery = SQLQuery & ")"
                    SQLQuery = SQLQuery & " values("
                    SQLQuery = SQLQuery & I
                    SQLQuery = SQLQuery & ",'Cheque'"
                    SQLQuery = SQLQuery & ",'Cheque'"
                    SQLQuery = SQLQuery & ",1"
                    SQLQuery = SQLQuery & ",'UAE'"
                    SQLQuery = SQLQuery & "," & I * 10
                    SQLQuery = SQLQuery & ")"

                End If

                ' SQLQuery is reset at the top of each pass, so a pass whose code already exists
                ' sends nothing.
                If SQLQuery <> "" Then
                    ExecuteSQL(SQLQuery, ErrMsg)
                End If

            End If
        Next
        ' The discount columns are added in one ALTER. When the table already has them this fails,
        ' and the null backfills below still run.
        If M_MS_Sql_Database = True Then
            SQLQuery = "alter table FI_Payment_Method_Master add Fix_Disc_Per decimal(18,2),Disc_From_Dt datetime,Disc_To_dt datetime,Disc_Remark varchar(100) "
        Else
            SQLQuery = "alter table FI_Payment_Method_Master add Fix_Disc_Per float,Disc_From_Dt date,Disc_To_dt date,Disc_Remark varchar(100) "
        End If
        ExecuteSQL(SQLQuery, ErrMsg)
        ' Rows that predate these columns, or were inserted above without them, get 0, an empty
        ' remark and a fixed placeholder date instead of NULL.
        SQLQuery = "update FI_Payment_Method_Master set Fix_Disc_Per =0 where Fix_Disc_Per is null "
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "update FI_Payment_Method_Master set Disc_Remark ='' where Disc_Remark is null "
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "update FI_Payment_Method_Master set Disc_From_Dt ='2000-01-01' where Disc_From_Dt is null "
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "update FI_Payment_Method_Master set Disc_To_dt ='2000-01-01' where Disc_To_dt is null "
        ExecuteSQL(SQLQuery, ErrMsg)

        ' The create serves a new database. The ALTER statements after it add single columns that
        ' an older version of the table may lack, each one failing, unread, where the column
        ' already exists.
        SQLQuery = "create table Fi_Payment_Card_Discount_Trans ("
        SQLQuery = SQLQuery & " loc_code varchar(50) Not null"
        SQLQuery = SQLQuery & ",Invoice_No int"
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & ",Invoice_Date datetime"
            SQLQuery = SQLQuery & ",CashierIn_date datetime"
        Else
            SQLQuery = SQLQuery & ",Invoice_Date date"
            SQLQuery = SQLQuery & ",CashierIn_date date"
        End If
        SQLQuery = SQLQuery & ",CashierIN_Process_ID int"
        SQLQuery = SQLQuery & ",Cashier_ID int"
        SQLQuery = SQLQuery & ",Cashier_Name varchar(100)"
        SQLQuery = SQLQuery & ",Card_Code int"
        SQLQuery = SQLQuery & ",Card_Name varchar(70)"
        SQLQuery = SQLQuery & ",Payment_ID_Ref_no int"
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & ",Disc_Per decimal(18,2)"
            SQLQuery = SQLQuery & ",Disc_Amt decimal(18,3)"
        Else
            SQLQuery = SQLQuery & ",Disc_Per float"
            SQLQuery = SQLQuery & ",Disc_Amt float"
        End If
        SQLQuery = SQLQuery & ",Disc_Remark varchar(100)"

        SQLQuery = SQLQuery & ",Station_ID int"
        SQLQuery = SQLQuery & ",Station_Name varchar(100)"
        SQLQuery = SQLQuery & ",PunchDtTime datetime"
        SQLQuery = SQLQuery & ")"
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "alter table  Fi_Payment_Card_Discount_Trans add "

        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & " CashierIn_date datetime"
        Else
            SQLQuery = SQLQuery & " CashierIn_date date"
        End If

        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "alter table  Fi_Payment_Card_Discount_Trans add  Card_Name varchar(70)"
        ExecuteSQL(SQLQuery, ErrMsg)
        ' The impossible condition 1=-1 copies the column layout with no rows. The columns that an
        ' older table gains below, after this copy, are added to the history table there too.
        SQLQuery = "Select * into Fi_Payment_Card_Discount_Trans_HS from Fi_Payment_Card_Discount_Trans where 1=-1"
        ExecuteSQL(SQLQuery, ErrMsg)
        ' The history table gets HS_ columns that the live table lacks. Its date type follows
        ' M_MS_Access_Database, while the statements around it use M_MS_Sql_Database.
        SQLQuery = "alter table Fi_Payment_Card_Discount_Trans_HS add  "
        SQLQuery = SQLQuery & "  HS_Action_No float"
        SQLQuery = SQLQuery & " ,HS_Action_Mode Char(20)"
        SQLQuery = SQLQuery & " ,HS_Computer_Name Char(40)"
        SQLQuery = SQLQuery & " ,HS_Computer_IP Char(15)"
        SQLQuery = SQLQuery & " ,HS_Computer_MAC_ID Char(25)"
        SQLQuery = SQLQuery & " ,HS_Window_User_Name Char(40)"
        SQLQuery = SQLQuery & " ,HS_IXBEVO_User_Name Char(40)"
        If M_MS_Access_Database = True Then
            SQLQuery = SQLQuery & " ,HS_TRANS_CLIENTPC_DATE Date"
            SQLQuery = SQLQuery & " ,HS_TRANS_DEFAULT_DATE Date"
        Else
            SQLQuery = SQLQuery & " ,HS_TRANS_CLIENTPC_DATE DATETIME"
            SQLQuery = SQLQuery & " ,HS_TRANS_DEFAULT_DATE DATETIME"
        End If
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "alter table Fi_Payment_Card_Discount_Trans add "
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & " Invoice_Date datetime"
        Else
            SQLQuery = SQLQuery & " Invoice_Date Date"
        End If
        ExecuteSQL(SQLQuery, ErrMsg)
        ' The search text ends in a space, so it matches the table name where a space follows it,
        ' here before add, and the same ALTER is rerun against the history table.
        ExecuteSQL(SQLQuery.Replace("Fi_Payment_Card_Discount_Trans ", "Fi_Payment_Card_Discount_Trans_HS "), ErrMsg)
        SQLQuery = "alter table Fi_Payment_Card_Discount_Trans add "
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & " CashierIn_date datetime"
        Else
            SQLQuery = SQLQuery & " CashierIn_date Date"
        End If
        ExecuteSQL(SQLQuery, ErrMsg)

        SQLQuery = "alter table  Fi_Payment_Card_Discount_Trans add  Payment_ID_Ref_no int"
        ExecuteSQL(SQLQuery, ErrMsg)
        ExecuteSQL(SQLQuery.Replace("Fi_Payment_Card_Discount_Trans ", "Fi_Payment_Card_Discount_Trans_HS "), ErrMsg)
        SQLQuery = "alter table  Fi_Payment_Card_Discount_Trans add Card_Code int"
        ExecuteSQL(SQLQuery, ErrMsg)
        ExecuteSQL(SQLQuery.Replace("Fi_Payment_Card_Discount_Trans ", "Fi_Payment_Card_Discount_Trans_HS "), ErrMsg)


        If M_MS_Sql_Database = True Then
            SQLQuery = "create table FI_PAYMENT_LAST_NO(LAST_NO int)"
        Else
            SQLQuery = "create table FI_PAYMENT_LAST_NO(LAST_NO Long)"
        End If
        ExecuteSQL(SQLQuery, ErrMsg)

        ' The counter table is seeded with 0 only when it has no rows, so an existing count is
        ' kept across runs.
        SQLQuery = "Select * from FI_PAYMENT_LAST_NO"
        RS1 = GetDataSet(SQLQuery, ErrMsg, "")
        If RS1.Tables(0).Rows.Count = 0 Then
            SQLQuery = "insert into FI_PAYMENT_LAST_NO(LAST_NO) values(0) "
            ExecuteSQL(SQLQuery, ErrMsg)
        End If


        ' Payment_ID is the primary key. Invoice_ID holds the invoice number that
        ' M_Proc_Delete_SELECTED_INVOICE matches against its cleaned REF_NO list.
        SQLQuery = "create table FI_Payment("
        SQLQuery = SQLQuery & " LOC_CODE VARCHAR(30) Not null"
        ' SQL Server has no Long, and its Date drops the time: it gets int and datetime.
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & ",Payment_ID int Not null"
            SQLQuery = SQLQuery & ",Payment_Date datetime"
        Else
            SQLQuery = SQLQuery & ",Payment_ID Long Not null"
            SQLQuery = SQLQuery & ",Payment_Date Date"
        End If
        SQLQuery = SQLQuery & ",Cashier_log_ID int Not null"
        If M_MS_Sql_Database = True Then
            SQLQuery = SQLQuery & ",Invoice_ID int Not null"
        Else
            SQLQuery = SQLQuery & ",Invoice_ID Long Not null"
        End If
        SQLQuery = SQLQuery & ",Payment_Code int Not null"
        SQLQuery = SQLQuery & ",FC_Amount_Tendered float Not null"
        SQLQuery = SQLQuery & ",Currency_Conversion float Not null"
        SQLQuery = SQLQuery & ",BC_Amount_Tendered float Not null"
        SQLQuery = SQLQuery & ",BC_AmountPaid float Not null"
        SQLQuery = SQLQuery & ",constraint PK_FI_Payment_ID Primary key(Payment_ID)"
        SQLQuery = SQLQuery & ")"
        ExecuteSQL(SQLQuery, ErrMsg)

        ' These index creates fail, unread, when the index already exists, as do the table creates
        ' before them.
        SQLQuery = "create index IDX_FI_Payment_Invoice_ID On FI_Payment(Invoice_ID) "
        ExecuteSQL(SQLQuery, ErrMsg)

        SQLQuery = "create index IDX_FI_Payment_Cashier_log_ID On FI_Payment(Cashier_log_ID) "
        ExecuteSQL(SQLQuery, ErrMsg)


        SQLQuery = "Select  Payment_ID,"
        SQLQuery = SQLQuery & ",Payment_Date"
        SQLQuery = SQLQuery & ",Cashier_log_ID"
        SQLQuery = SQLQuery & ",Invoice_ID"
        SQLQuery = SQLQuery & ",Payment_Code"
        SQLQuery = SQLQuery & ",FC_Amount_Tendered"
        SQLQuery = SQLQuery & ",Currency_Conversion"
        SQLQuery = SQLQuery & ",BC_Amount_Tendered"
        SQLQuery = SQLQuery & ",BC_AmountPaid"
        SQLQuery = SQLQuery & " from FI_Payment"
        ' Each SETTLED table is created empty with its source table's columns, using 1 = -1 as the
        ' never-true filter; these are the tables that invoice deletion backs up and clears first.
        ' Where a SETTLED table already exists the statement fails and its rows are untouched.
        SQLQuery = "Select * into FI_giishead_SETTLED from FI_giishead where 1 = -1"
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "Select * into FI_GIISFTR_SETTLED from FI_GIISFTR where 1 = -1"
        ExecuteSQL(SQLQuery, ErrMsg)
        SQLQuery = "Select * into FI_Payment_SETTLED from FI_Payment where 1 = -1"
        ExecuteSQL(SQLQuery, ErrMsg)

        ' The result is always empty, whatever the statements above reported.
        Return ""
    End Function

End Class
