' Supports posting POS invoices to the back office, applying automatic discounts, checking
' per-item discount limits, and preparing database tables for export. The functions work from
' module-wide state such as M_Company_Data, M_FI_StationMaster and connection settings, and read
' data through the GetDataSet and ExecuteSQL helpers. UpdateBackofficeInvoice and
' M_Proc_Give_Discount_AUTO hand their work to the back-office save routine and the PrisaTro
' library. M_Proc_Create_unique_guid_For_Table calls its private helper to give each row a GUID
' before it builds a unique index. Two query helpers, one OleDb and one SqlClient, return Nothing
' when a fill fails and report the message through a ByRef string. ChangeStationName rewrites a
' placeholder in POS.ini and then ends the application.
Imports System.Data.OleDb
Imports PrisaTro
Imports Newtonsoft.Json

Imports VelriTia.General_Class_Function
Imports TorveVan.General_Variables
Imports TorveVan.Main
Imports C1.Win.C1FlexGrid
Imports System.Management
Imports System.Data.SqlClient
Imports TorveVan.General_Variables_Winsock_Client
Imports System.Drawing.Printing
Imports FPZK4500Class
Partial Module Main

   

    ''' <summary>
    ''' Returns False only when the back-office save fails on a non-tablet station. A query error, a
    ''' missing link row, a flag other than "Yes", an MCB other than LOCAL, or a tablet station all
    ''' reach Return True, and X_Error may still carry a query message.
    ''' </summary>
    Public Function UpdateBackofficeInvoice(ByVal X_Return_Invoice_No As Long, ByRef X_Error As String) As Boolean
        Dim sqlstr As String = ""
        Dim DS_X As New DataSet
        sqlstr = "select Generate_Sale_Invoice from  FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & M_Company_Data.LOC_CODE.Trim & "'"
        X_Error = ""
        ' On a TAB station the query is only stored in M_TCP_IP_PASS_QUERY. DS_X stays an empty
        ' DataSet with no tables, so the Tables.Count test below skips the rest of the function.
        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = sqlstr
        Else
            DS_X = GetDataSet(sqlstr, X_Error)
        End If

        If X_Error.Trim = "" AndAlso DS_X.Tables.Count > 0 Then
            If DS_X.Tables(0).Rows.Count > 0 Then
                ' Only the first link row is read. The flag must equal "Yes" after trimming, and
                ' the company MCB must also be "LOCAL".
                If DS_X.Tables(0).Rows(0).Item("Generate_Sale_Invoice").ToString.Trim = "Yes" And M_Company_Data.MCB = "LOCAL" Then
                    X_MsgBoxThinkSoft_Processing.lbl_Caption.Text = "Creating Finance Invoice at BackOffice"
                    If M_FI_StationMaster.StationType = "TAB" Then
                        Dim DS_TabInfo As New DataSet
                        Dim X_Local_IP_Of_TAB As String



                        ' In the tablet branch only the tab information is fetched, and nothing is
                        ' saved before the function reaches Return True.
                        DS_TabInfo = GetTabInformation()

                        X_Local_IP_Of_TAB = ""
                    Else
                        Dim LocalIP As String = ""
                        M_Proc_Open_Connection_Gloablly()
                        Dim X_Invoice_Error As String = ""
                        If Proc_Save_IXBEVO_Sale_Invoice(M_Company_Data.LOC_CODE.Trim, X_Return_Invoice_No, "UnSettle", X_Invoice_Error) = True Then

                        Else
                            MsgBox(X_Invoice_Error, MsgBoxStyle.Exclamation)
                            Logevent("While Making IXBEVO Invoice for POS Invoice No : " & X_Return_Invoice_No & " Message " & X_Invoice_Error)
                            X_Error = "While Making IXBEVO Invoice for POS Invoice No : " & X_Return_Invoice_No & " Message " & X_Invoice_Error

                            Return False
                        End If
                        M_Proc_Open_Connection_Gloablly()


                    End If
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Splits a second count into parts through the ByRef arguments and always returns True. For
    ''' 3725: seconds = 5, minutes = 3720 / 60 = 62, hours = (62 - 2) / 60 = 1, then minutes = 62
    ''' Mod 60 = 2, which gives 1:02:05. Each division is exact, so assigning the Double result to
    ''' an Integer loses nothing.
    ''' </summary>
    Public Function M_Proc_Get_HH_MM_SS_From_Second(ByVal number_of_seconds As Integer, ByRef hours As Integer, ByRef minutes As Integer, ByRef seconds As Integer)
        seconds = number_of_seconds Mod 60
        minutes = (number_of_seconds - seconds) / 60
        hours = (minutes - (minutes Mod 60)) / 60
        minutes = minutes Mod 60
        Return True
    End Function

    ''' <summary>
    ''' X_Disc_Percentage is a whole percentage, for example 10 for ten percent, and any value above
    ''' 100 is refused. Each Exit Function leaves the Boolean result at its default False, with
    ''' X_Error holding the reason.
    ''' </summary>
    Public Function M_Proc_Give_Discount_AUTO(ByVal X_Ref_No As Long, ByVal X_Disc_Percentage As Double, ByRef X_Error As String) As Boolean
        Dim DS_GIISHEAD As New DataSet
        Dim dsf_With_Different_Name As New DataSet
        Dim sqlstr As String = ""
        Dim TCP_IP_PASS_QUERY As Boolean
        Dim ErrorMessage As String = ""
        Dim X As Long = 0
        Dim PC_Identity As String = ""
        Dim LocalIP As String = M_Proc_Get_Local_IP()
        Dim X_Table_Name As String = ""
        Dim X_MAC_Address As String = GetMacAddress()
        Dim x_Discount_Amount As Double = 0
        Dim X_Bill_Amount As Double
        Dim X_Total_Bill_Amount As Double = 0
        Dim ds_invoice As New DataSet("INVOICE")
        Dim dt_invoice As New DataTable("GIISHEAD")
        ' The reference number is numeric, so it is joined into the SQL without quotes. Both the
        ' header and the line queries must return rows before any calculation starts.
        sqlstr = "select * from fi_giishead where ref_no =" & X_Ref_No
        DS_GIISHEAD = GetDataSet(sqlstr, X_Error)
        If X_Error.Trim <> "" Then Exit Function
        If DS_GIISHEAD.Tables(0).Rows.Count = 0 Then
            X_Error = "Sorry Record not exist against ref no : " & X_Ref_No
            Exit Function
        End If
        If X_Disc_Percentage > 100 Then
            X_Error = "Sorry wrong discount percentage"
            Exit Function
        End If
        sqlstr = "select qty,rate,TAX_Price_Mode from fi_giisftr where ref_no=" & X_Ref_No
        dsf_With_Different_Name = GetDataSet(sqlstr, X_Error)
        If X_Error.Trim <> "" Then Exit Function
        If dsf_With_Different_Name.Tables(0).Rows.Count = 0 Then
            X_Error = "Sorry No item Record exist against ref no : " & X_Ref_No
            Exit Function
        End If
        For X_Row As Short = 0 To dsf_With_Different_Name.Tables(0).Rows.Count - 1
            X_Total_Bill_Amount = X_Total_Bill_Amount + (Val(dsf_With_Different_Name.Tables(0).Rows(X_Row).Item("Qty").ToString.Trim) * Val(dsf_With_Different_Name.Tables(0).Rows(X_Row).Item("Rate").ToString.Trim))
        Next
        ' Math.Round with two digits uses the default to-even rounding at a midpoint, so an amount
        ' of 0.125 becomes 0.12.
        x_Discount_Amount = Math.Round((Val(X_Total_Bill_Amount) * (X_Disc_Percentage / 100)), 2)
        ' GetXml turns the DataSet name INVOICE, the table name GIISHEAD and these column names
        ' into the XML element names passed to M_Proc_Save_INVOICE.
        dt_invoice.Columns.Add("REF_NO", GetType(Long))
        dt_invoice.Columns.Add("D_C_P_REF_NO", GetType(String))
        dt_invoice.Columns.Add("OrderType", GetType(Short))
        dt_invoice.Columns.Add("CustomerID", GetType(Long))
        dt_invoice.Columns.Add("REF_DATE", GetType(String))
        dt_invoice.Columns.Add("PARTY_CD", GetType(String))
        dt_invoice.Columns.Add("Discount_Amount", GetType(Double))
        dt_invoice.Columns.Add("Disc_Per", GetType(String))
        dt_invoice.Columns.Add("PARTY_DETAIL_PARTY_CD", GetType(String))
        dt_invoice.Columns.Add("PAX", GetType(Short))
        dt_invoice.Columns.Add("USERID", GetType(Short))
        dt_invoice.Columns.Add("USERNAME", GetType(String))
        dt_invoice.Columns.Add("STATIONID", GetType(Short))
        dt_invoice.Columns.Add("STATIONNAME", GetType(String))
        dt_invoice.Columns.Add("LOC_CODE", GetType(String))
        dt_invoice.Columns.Add("Driver_Id", GetType(Short))
        dt_invoice.Columns.Add("Driver_Name", GetType(String))
        dt_invoice.Columns.Add("bill_note", GetType(String))
        dt_invoice.Columns.Add("TRN", GetType(String))
        dt_invoice.Columns.Add("Disc_Remark_H", GetType(String))
        dt_invoice.Columns.Add("Mode_Code_Link", GetType(Short))
        dt_invoice.Columns.Add("Kot_Remarks", GetType(String))
        Dim dr_invoice As DataRow
        dr_invoice = dt_invoice.NewRow
        dr_invoice.Item("REF_NO") = X_Ref_No
        ' The date is sent as text in 12-hour form with AM/PM, not as a DateTime value.
        dr_invoice.Item("REF_DATE") = Format(DS_GIISHEAD.Tables(0).Rows(0).Item("ref_date"), "dd-MMM-yyyy hh:mm:ss tt")
        dr_invoice.Item("D_C_P_REF_NO") = DS_GIISHEAD.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim
        ' Header fields are assigned as trimmed text, and the DataRow converts each one to its
        ' column's type. Text that does not convert, such as an empty string from a null field in
        ' a Short or Long column, throws. Kot_Remarks is never set, so it stays DBNull, and GetXml
        ' leaves it out of the XML.
        dr_invoice.Item("OrderType") = DS_GIISHEAD.Tables(0).Rows(0).Item("OrderType").ToString.Trim
        dr_invoice.Item("PAX") = DS_GIISHEAD.Tables(0).Rows(0).Item("PAX").ToString.Trim
        dr_invoice.Item("PARTY_CD") = DS_GIISHEAD.Tables(0).Rows(0).Item("PARTY_CD").ToString.Trim
        dr_invoice.Item("PARTY_DETAIL_PARTY_CD") = DS_GIISHEAD.Tables(0).Rows(0).Item("PARTY_DETAIL_PARTY_CD").ToString.Trim
        dr_invoice.Item("Discount_Amount") = x_Discount_Amount
        ' Disc_Per is a String column, so the Double is stored as its text, for example 12.5
        ' becomes "12.5".
        dr_invoice.Item("Disc_Per") = X_Disc_Percentage
        dr_invoice.Item("USERID") = DS_GIISHEAD.Tables(0).Rows(0).Item("USERID").ToString.Trim
        dr_invoice.Item("USERNAME") = DS_GIISHEAD.Tables(0).Rows(0).Item("USERNAME").ToString.Trim
        dr_invoice.Item("STATIONID") = DS_GIISHEAD.Tables(0).Rows(0).Item("STATIONID").ToString.Trim
        dr_invoice.Item("STATIONNAME") = DS_GIISHEAD.Tables(0).Rows(0).Item("STATIONNAME").ToString.Trim
        dr_invoice.Item("LOC_CODE") = DS_GIISHEAD.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim
        dr_invoice.Item("Driver_ID") = DS_GIISHEAD.Tables(0).Rows(0).Item("Driver_ID").ToString.Trim
        dr_invoice.Item("Driver_Name") = DS_GIISHEAD.Tables(0).Rows(0).Item("Driver_Name").ToString.Trim
        dr_invoice.Item("CustomerID") = DS_GIISHEAD.Tables(0).Rows(0).Item("CustomerID").ToString.Trim

        dr_invoice.Item("bill_note") = DS_GIISHEAD.Tables(0).Rows(0).Item("bill_note").ToString.Trim
        dr_invoice.Item("TRN") = DS_GIISHEAD.Tables(0).Rows(0).Item("TRN").ToString.Trim
        dr_invoice.Item("Disc_Remark_H") = DS_GIISHEAD.Tables(0).Rows(0).Item("Disc_Remark_H").ToString.Trim
        dr_invoice.Item("Mode_Code_Link") = DS_GIISHEAD.Tables(0).Rows(0).Item("Mode_Code_Link").ToString.Trim
        dt_invoice.Rows.Add(dr_invoice)
        ds_invoice.Tables.Add(dt_invoice)
        ' Despite its name, X_Table_Name holds the whole single-row invoice XML, not a table name.
        X_Table_Name = ds_invoice.GetXml.Trim

        ' The library object is built from the global user, database-type and server settings. Its
        ' save call returns a Boolean, and on failure its ErrorMessage is copied into X_Error.
        Dim ClsObj As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        TCP_IP_PASS_QUERY = ClsObj.M_Proc_Save_INVOICE(X_Ref_No, M_Company_Data.LOC_CODE, X_Table_Name, M_ComputerName, LocalIP, X_MAC_Address, PC_Identity, ErrorMessage, X)
        If TCP_IP_PASS_QUERY = True Then
            Return True
        Else
            X_Error = ErrorMessage
            Return False
        End If
    End Function
    ''' <summary>
    ''' Takes the file name without its folder or extension, so "C:\App\Tool.exe" gives "Tool", and
    ''' kills every process with that name, including the current process if the names match. A name
    ''' without a dot makes Substring throw, and every exception is swallowed. The function never
    ''' assigns a result, so it returns False.
    ''' </summary>
    Public Function PrevInstance_ExeName_kill_Process(ByVal X_FileName_With_FullPath As String) As Boolean
        Try

            Dim FileName As String = X_FileName_With_FullPath
            Dim name As String = System.IO.Path.GetFileName(FileName)


            Dim name1 As String = name.Substring(0, name.LastIndexOf("."c))
            Dim pro As Process() = Process.GetProcessesByName(name1)
            For Each p As Process In pro
                p.Kill()
            Next
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The steps run in a fixed order: add loc_code, fill it, make sure every row has a
    ''' unique_guid, build the unique index, then add the export columns. No result from ExecuteSQL
    ''' is checked, so a step that fails, such as adding a column that already exists, does not stop
    ''' the steps after it.
    ''' </summary>
    Public Sub M_Proc_Create_unique_guid_For_Table(ByVal X_Table_Name As String)
        Dim SqlStr As String = ""
        Dim X_Error As String = ""
        Dim X_ds_table_buffer As New DataSet
        SqlStr = "alter table " & X_Table_Name & "  add loc_code varchar(100)"
        Call ExecuteSQL(SqlStr, X_Error)
        ' Rows with no loc_code get the current location. This fills LOC_CODE, the other column in
        ' the unique index built below.
        SqlStr = "update " & X_Table_Name & "  set loc_code='" & M_Company_Data.LOC_CODE & "' where loc_code is null"
        Call ExecuteSQL(SqlStr, X_Error)
        ' This query acts as a probe. If it fails, the unique_guid column is treated as missing
        ' and the helper creates and fills it. If it succeeds, the helper runs only when at least
        ' one row still has a null GUID.
        SqlStr = "select unique_guid from " & X_Table_Name
        X_ds_table_buffer = GetDataSet_Without_Show_ErrorMessage(SqlStr, X_Error)
        If X_Error.Trim = "" Then
            X_ds_table_buffer.Dispose()
            SqlStr = "select top 1 unique_guid from " & X_Table_Name & " where unique_guid is null "
            X_ds_table_buffer = GetDataSet_Without_Show_ErrorMessage(SqlStr, X_Error)
            If X_ds_table_buffer.Tables(0).Rows.Count > 0 Then
                M_Proc_Create_unique_guid_For_Table_SUB_PROC01(X_Table_Name)
            End If
            X_ds_table_buffer.Dispose()
        Else
            M_Proc_Create_unique_guid_For_Table_SUB_PROC01(X_Table_Name)
        End If
        ' The index can be created only after every row has a distinct (LOC_CODE, unique_guid)
        ' pair, which is why it follows the GUID fill.
        SqlStr = "create unique index UNX_" & X_Table_Name & " ON " & X_Table_Name & "(LOC_CODE,unique_guid) "
        Call ExecuteSQL(SqlStr, X_Error)
        SqlStr = "alter table " & X_Table_Name & "  add Exported_Date datetime"
        Call ExecuteSQL(SqlStr, X_Error)
        SqlStr = "alter table " & X_Table_Name & "  add Tras_Y_N varchar(3)"
        Call ExecuteSQL(SqlStr, X_Error)
    End Sub
    ''' <summary>
    ''' A temporary identity column numbers every row from 1, so each row can be updated on its own.
    ''' There is one UPDATE per null-GUID row, so a table of N such rows costs N statements. The
    ''' temporary column is dropped at the end.
    ''' </summary>
    Private Sub M_Proc_Create_unique_guid_For_Table_SUB_PROC01(ByVal X_Table_Name As String)
        Dim SqlStr As String = ""
        Dim X_Error As String = ""
        Dim X_ds_table_buffer As New DataSet
        SqlStr = "alter table " & X_Table_Name & " add temp_Identity int  Identity(1, 1)"
        Call ExecuteSQL(SqlStr, X_Error)
        ' When the column already exists, this ALTER fails, and the fill below still runs against
        ' the existing column.
        SqlStr = "alter table " & X_Table_Name & " add unique_guid varchar(100)"
        Call ExecuteSQL(SqlStr, X_Error)
        SqlStr = "select temp_Identity from " & X_Table_Name & " where unique_guid is null "
        X_ds_table_buffer = GetDataSet(SqlStr, X_Error)
        If X_ds_table_buffer.Tables(0).Rows.Count > 0 Then
            Dim X_Temp_Identity As Integer
            For X As Integer = 0 To X_ds_table_buffer.Tables(0).Rows.Count - 1
                X_Temp_Identity = X_ds_table_buffer.Tables(0).Rows(X)("temp_Identity")
                ' ToString("N") gives 32 hex digits with no hyphens, and each row gets a freshly
                ' generated value.
                SqlStr = "update " & X_Table_Name & " set unique_guid='" & Guid.NewGuid.ToString("N") & "' where temp_Identity =" & X_Temp_Identity
                Call ExecuteSQL(SqlStr, X_Error)
            Next
        End If
        SqlStr = "alter table " & X_Table_Name & " drop column temp_Identity "
        Call ExecuteSQL(SqlStr, X_Error)
    End Sub
    ''' <summary>
    ''' Works like GetDataSet but does not show an error message itself. Every double quote is
    ''' removed from the command, the rows go into a table named "RS", and the DataSet is named
    ''' X_NameSpace, or "DS" when that is blank. If the fill fails, the result is Nothing and
    ''' X_Error_Message holds the reason, so callers must check the message before using the result.
    ''' </summary>
    Public Function GetDataSet_Without_Show_ErrorMessage(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "") As DataSet


        Dim ActiveTestString As String = ""
        ActiveTestString = Replace(pSQLCommand, """", "", , , CompareMethod.Binary)
        X_Error_Message = ""
        If X_NameSpace.Trim = "" Then X_NameSpace = "DS"
        Dim lDataSet As DataSet = New DataSet(X_NameSpace)
        Dim xCnn As String
        xCnn = BuildSQLConnectionString()
        Dim lDataAdapter1 As OleDbDataAdapter
        lDataAdapter1 = New OleDbDataAdapter(ActiveTestString, xCnn)
        lDataAdapter1.SelectCommand.CommandTimeout = M_Connection_Time_Out
        If IsNothing(lDataAdapter1) Then
        Else
            Try
                '=======================================================================================================
                Try
                    lDataAdapter1.Fill(lDataSet, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    lDataAdapter1.Dispose()
                    Return Nothing
                End Try
                '=======================================================================================================
            Finally
            End Try
        End If
        lDataAdapter1.Dispose()
        Return lDataSet
    End Function
    ''' <summary>
    ''' X_Disc_Per_Requested is a fraction, so 0.1 means ten percent, because it is compared with
    ''' the limit divided by 100. X_Max_Discount_Allowed and X_X_TotalBillAmount_For_Discount are
    ''' added to and never reset, so the caller must pass them in as zero. The function always
    ''' returns True.
    ''' </summary>
    Public Function m_Discount_Policy_Checking(ByRef X_Lock_Discount_Found As Boolean, ByRef X_Max_Discount_Allowed As Double, ByRef X_X_TotalBillAmount_For_Discount As Double _
                                               , ByVal X_Invoice_No As Long, ByVal X_Disc_Per_Requested As Double, ByRef X_Calculated_Discounted_Amount As Double, ByRef X_RejectDisc As Boolean)
        X_Lock_Discount_Found = False
        Dim sqlstr As String = ""
        Dim X_Error As String = ""
        Dim dsf_With_Different_Name As New DataSet
        X_Calculated_Discounted_Amount = 0
        ' X_RejectDisc starts True and becomes False as soon as any single line allows the full
        ' requested fraction.
        X_RejectDisc = True
        ' Only lines whose ItemID exists in FI_Itmmast are returned by this join, so other lines
        ' take no part in the totals.
        sqlstr = "select a.ItemID,b.Max_Allow_Discount_Per, a.QTY, a.Rate,a.TAX_Price_Mode,a.TAX1_RAmt,a.TAX2_RAmt  from fi_giisftr a, FI_Itmmast b where a.ItemID=b.ItemID and a.REF_NO=" & X_Invoice_No
        Dim X_Total_Bill_Amount As Double = 0
        dsf_With_Different_Name = GetDataSet(sqlstr, X_Error)
        If dsf_With_Different_Name.Tables(0).Rows.Count > 0 Then


            For X As Short = 0 To dsf_With_Different_Name.Tables(0).Rows.Count - 1
                ' A limit of zero means no limit set and is raised to 100; so does a null limit,
                ' which the update routine that adds the column also takes as 0. After this, only a
                ' negative limit fails the >= 0 test and marks the bill as having a locked item.
                If Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per") & "") = 0 Then dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per") = 100
            Next
            For X As Short = 0 To dsf_With_Different_Name.Tables(0).Rows.Count - 1
                ' X_Total_Bill_Amount holds only the current line's value, and it is reset for
                ' each row.
                X_Total_Bill_Amount = 0
                If Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) >= 0 Then
                    ' The Inclusive and Exclusive branches compute the same thing: the line value
                    ' is qty times rate. Each line adds to the discount either the requested
                    ' fraction or, if that is over its limit, its own limit. Example: 2 x 50 with
                    ' a 20 percent limit and a request of 0.1 adds 10 to the discount and 20 to
                    ' the maximum. 1 x 30 with a 5 percent limit adds 1.5 to both. The discount is
                    ' then 11.5 of a total of 130.
                    If dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX_Price_Mode").ToString.Trim = "Inclusive" Then
                        X_X_TotalBillAmount_For_Discount = X_X_TotalBillAmount_For_Discount + (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate")))
                        X_Total_Bill_Amount = (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate")))
                        X_Max_Discount_Allowed = X_Max_Discount_Allowed + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        If (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100) >= X_Disc_Per_Requested Then
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * X_Disc_Per_Requested)
                            X_RejectDisc = False
                        Else
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        End If
                    ElseIf dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX_Price_Mode").ToString.Trim = "Exclusive" Then
                        X_X_TotalBillAmount_For_Discount = X_X_TotalBillAmount_For_Discount + (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate")))
                        X_Total_Bill_Amount = (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate")))
                        X_Max_Discount_Allowed = X_Max_Discount_Allowed + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        If (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100) >= X_Disc_Per_Requested Then
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * X_Disc_Per_Requested)
                            X_RejectDisc = False
                        Else
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        End If
                    Else ' When Discount is allowed but Tax Mode is Not Defined
                        ' When the mode is neither Inclusive nor Exclusive, the two tax amounts
                        ' are added to the line value. For 2 x 50 with taxes of 5 and 3, the line
                        ' counts as 108.
                        X_X_TotalBillAmount_For_Discount = X_X_TotalBillAmount_For_Discount + ((Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate"))) + Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX1_RAmt")) + Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX2_RAmt")))

                        X_Total_Bill_Amount = (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Qty")) * Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Rate"))) + Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX1_RAmt")) + Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("TAX2_RAmt"))
                        X_Max_Discount_Allowed = X_Max_Discount_Allowed + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        If (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100) >= X_Disc_Per_Requested Then
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * X_Disc_Per_Requested)
                            X_RejectDisc = False
                        Else
                            X_Calculated_Discounted_Amount = X_Calculated_Discounted_Amount + (X_Total_Bill_Amount * (Val(dsf_With_Different_Name.Tables(0).Rows(X).Item("Max_Allow_Discount_Per")) / 100))
                        End If
                    End If
                Else
                    ' A line with a negative limit is left out of all three totals and only sets
                    ' the lock flag.
                    X_Lock_Discount_Found = True
                End If
            Next
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds a SQL Server login string from the global settings and replaces the caller's
    ''' connection through ByRef, closing it first if it is open. The argument must not be Nothing,
    ''' because its State is read before the Try. If opening fails, the message is shown in a dialog
    ''' and the function returns False.
    ''' </summary>
    Private Function M_Proc_Open_Connection_Gloablly_EVVOTIA(ByRef xSqlConnection As SqlClient.SqlConnection) As Boolean
        Dim Backoffice_SQL_Expresss_connection_Name As String = "Data Source=" & M_Evvotia_Server_Name & ";Initial Catalog=" & M_Evvotia_Server_DBName & ";User ID=" & M_Evvotia_Server_UserName & ";Password=" & M_Evvotia_Server_PWD
        If xSqlConnection.State = ConnectionState.Open Then xSqlConnection.Close()
        xSqlConnection = New SqlClient.SqlConnection
        Try
            xSqlConnection.ConnectionString = Backoffice_SQL_Expresss_connection_Name
            xSqlConnection.Open()
        Catch ex As Exception
            Dim MsgBoxthinkSoft_V As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            MsgBoxthinkSoft_V.ShowDialog()
            MsgBoxthinkSoft_V.Dispose()
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Runs the command as given on the caller's connection with a 600-second timeout. If the
    ''' connection is closed, Fill opens and closes it itself. The rows land in a table named
    ''' "Table". If the fill fails, the result is Nothing and the message is in X_Error_Message.
    ''' </summary>
    Private Function GetDataSet_EVVOTIA(ByVal pSQLCommand As String, ByVal xCnn As SqlClient.SqlConnection, ByRef X_Error_Message As String) As DataSet
        Dim a_Command_Without_Space As String = ""
        Dim ActiveTestString As String = ""
        a_Command_Without_Space = pSQLCommand.Replace(ControlChars.NewLine, "")


        ActiveTestString = Replace(pSQLCommand, """", "", , , CompareMethod.Binary)
        Dim lDataSet As DataSet = New DataSet("DS")

        X_Error_Message = ""
        Dim lDataAdapter1 As New SqlClient.SqlDataAdapter
        Dim CommandX As New SqlClient.SqlCommand
        CommandX.Connection = xCnn
        CommandX.CommandText = pSQLCommand
        lDataAdapter1.SelectCommand = CommandX
        lDataAdapter1.SelectCommand.CommandTimeout = 600
        If IsNothing(lDataAdapter1) Then
        Else
            Try
                '=======================================================================================================
                Try
                    lDataAdapter1.Fill(lDataSet)
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    lDataAdapter1.Dispose()
                    Return Nothing
                End Try
                '=======================================================================================================
            Finally
            End Try
        End If
        lDataAdapter1.Dispose()
        Return lDataSet
    End Function
    ''' <summary>
    ''' The station name is the cloud email ID with special characters removed. It is saved to the
    ''' registry first, and then the "xxStationNamexx" placeholder in POS.ini is replaced with it.
    ''' After a successful rewrite the user is asked to restart and End stops the application, so
    ''' the function returns only when the placeholder is absent or a caught error is passed over.
    ''' </summary>
    Private Function ChangeStationName() As Boolean

        Dim StationNameXXX As String = M_Proc_Remove_Special_Character(XXX_Cloud_EmailID)
        Try
            Dim X_General_File_Buffer_Content As String = ""
            Dim X_General_File_Name As String = Application.StartupPath + "\POS.ini"
            Dim X_General_File_Name_SHADOW As String = Application.StartupPath + "\POStest.ini"
            SaveSetting(Application.ProductName, "RestaurantCloudSettings", "StationName", StationNameXXX)
            Dim X_General_stream_File As IO.FileStream = IO.File.Open(X_General_File_Name, IO.FileMode.Open, IO.FileAccess.Read)
            ' A VB array bound of 1024 gives 1025 bytes, so the file is read in chunks of that
            ' size.
            Dim X_General_read_byte As Byte() = New Byte(1024) {}
            Dim X_General_utf As New System.Text.UTF8Encoding(True)
            ' One Decoder is kept for all reads, so a UTF-8 character split across two chunks is
            ' still decoded correctly.
            Dim X_General_Decoder As System.Text.Decoder = X_General_utf.GetDecoder()
            Dim X_General_read_char As Char() = New Char(X_General_utf.GetMaxCharCount(X_General_read_byte.Length)) {}
            Dim X_General_Bytes_Read As Integer = X_General_stream_File.Read(X_General_read_byte, 0, X_General_read_byte.Length)
            While X_General_Bytes_Read > 0
                X_General_File_Buffer_Content &= New String(X_General_read_char, 0, X_General_Decoder.GetChars(X_General_read_byte, 0, X_General_Bytes_Read, X_General_read_char, 0))
                X_General_Bytes_Read = X_General_stream_File.Read(X_General_read_byte, 0, X_General_read_byte.Length)
            End While
            X_General_stream_File.Close()
            If X_General_File_Buffer_Content.Contains("StationName=xxStationNamexx") Then
                X_General_File_Buffer_Content = X_General_File_Buffer_Content.Replace("StationName=xxStationNamexx", "StationName=" & StationNameXXX)
                ' The old file is deleted and a new one written. File.CreateText writes UTF-8
                ' without a byte-order mark.
                System.IO.File.Delete(X_General_File_Name)
                Dim X_General_Sw As IO.StreamWriter = IO.File.CreateText(X_General_File_Name)
                X_General_Sw.Write(X_General_File_Buffer_Content)
                X_General_Sw.Flush()
                X_General_Sw.Close()
                MsgBox("The System Setting is configured ,Please re-start the software", MsgBoxStyle.Information, M_MsgBox_Title)
                End
            End If
        Catch ex As Exception
            ' If SaveSetting succeeded before the exception, the stored name matches
            ' StationNameXXX. In that case the error is passed over and the function returns its
            ' default False. Otherwise a message is shown and the application ends.
            Dim X_StationName_From_Registry_General As String = GetSetting(Application.ProductName, "RestaurantCloudSettings", "StationName", "")
            If X_StationName_From_Registry_General = StationNameXXX Then Exit Try
            MsgBox("There is error while setting Station Configuration.......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End
        End Try

    End Function









End Module
