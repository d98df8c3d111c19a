' Turns one restaurant POS invoice into a back-office sale invoice, or removes the back-office
' invoice when the POS invoice row no longer exists. Each query goes through
' GetDataSet_SERVER/ExecuteSQL_SERVER when M_Company_Data.MCB is "CLIENT", and through
' GetDataSet/ExecuteSQL otherwise. The POS invoice row decides the action: ADD or MODIFY when the
' row exists, DELETE when only the POS-to-back-office link row remains. For ADD and MODIFY, the
' POS amounts are copied into a per-user temp table and summed by date. A header row and one
' detail row are then filled from a template DataSet. All of it goes as XML to
' VelriTia.Transactions.M_Proc_Transactions_Sale. The temp table is dropped in the Finally block.
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text.RegularExpressions
Imports System.Net.Mail

Partial Module Main
    ''' <summary>
    ''' x_Settled_OR_UnSettle = "Settle" reads the settled POS tables instead of the open ones.
    ''' X_Result_Message carries the error or the save message back to the caller. The return value
    ''' is True only when the back-office save reports success.
    ''' </summary>
    Public Function Proc_Save_IXBEVO_Sale_Invoice(ByVal x_Loc_Code As String, ByVal x_Ref_No As Long, ByVal x_Settled_OR_UnSettle As String, ByRef X_Result_Message As String) As Boolean
        Proc_Save_IXBEVO_Sale_Invoice = False

        Dim X_Temp_rndgen_Table As String
        Dim X_Temp_rndgen_fi001 As String
        Dim X_Temp_rndgen_fi002, X_Temp_rndgen_fi003 As String
        Dim X_Temp_rndgen_xml As String = ""
        Dim X_SQL_Stat As String = ""
        Dim X_Err As String = ""
        Dim x_Created_Temp_file As Boolean = False
        Dim X_Temp_File_Name As String = ""
        Dim X_Temp_File_Name_PTMAST As String = ""
        Dim X_In_Record_Number As String = ""
        Dim X_Temp_Description As String = ""
        Dim X_DataSet_Temp As New DataSet
        Dim X_Save_Status As Boolean
        Dim X_Sub_Ledger_Name As String = ""
        Dim X_Data_Set_Giishead As New DataSet("SALE")
        Dim X_DataSet_Temp1 As New DataSet
        Dim X_DataSet_CUSTTYPE_MAST As New DataSet
        Dim X_Data_Set_Giishead_XMLSTR As String = ""
        Dim X_Ref_No_Return As String = ""
        Dim X_Referance_No As Long = 0
        Dim X_Order_type As Short = 0
        Dim X_DataSet_Temp_LinkTable As New DataSet
        Dim X_IXBEVO_DB_TYPE As String = ""
        Dim X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME As String = ""
        Dim X_IXBEVO_SERVER_NAME As String = ""
        Dim X_Temp_File_Name_ITMMAST As String = ""

        ' Picks the back-office database type, path or name, and server that are passed to each
        ' VelriTia.Transactions object below. "CLIENT" takes them from the company record, and any
        ' other value takes them from the local globals.
        If M_Company_Data.MCB = "CLIENT" Then
            X_IXBEVO_DB_TYPE = M_Company_Data.RSDB_Type
            X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME = M_Company_Data.RSDB_Name
            X_IXBEVO_SERVER_NAME = M_Company_Data.RServer_Name
        Else
            X_IXBEVO_DB_TYPE = M_DB_TYPE
            X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME = M_IXBEVO_DB_Path_For_access
            X_IXBEVO_SERVER_NAME = M_IXBEVO_SQL_SERVER_NAME
        End If


        Try
            Dim X_New_Date As String = Format(Now, "dd-MMM-yyyy")
            Dim X_Check_Invoice_Already_Generated As New DataSet
            Dim X_Action_Type As String = "ADD"
            Dim X_IXBEVO_Ref_No As String = ""
            'CHECKING INVOICE ALREADY PROCESSING AND POSTED INVOICE STARTS
            X_SQL_Stat = "Select IXBEVO_REF_NO_SI_NO from FI_GIISHEAD WHERE REF_NO=" & x_Ref_No
            ' Replace is case-sensitive, so it only matches the upper-case table name written in
            ' the query just above.
            If x_Settled_OR_UnSettle = "Settle" Then
                X_SQL_Stat = X_SQL_Stat.Replace("FI_GIISHEAD", "fi_giishead_settled")
            End If
            If M_Company_Data.MCB = "CLIENT" Then
                X_Check_Invoice_Already_Generated = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_Check_Invoice_Already_Generated = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If

            ' A POS row exists, so the invoice is added or modified. A null or blank
            ' IXBEVO_REF_NO_SI_NO means no back-office invoice was made yet, so it is ADD. A
            ' stored number makes it MODIFY against that invoice.
            If X_Check_Invoice_Already_Generated.Tables(0).Rows.Count > 0 Then
                'MODIFY

                If IsDBNull(X_Check_Invoice_Already_Generated.Tables(0).Rows(0)("IXBEVO_REF_NO_SI_NO")) Then
                    X_IXBEVO_Ref_No = ""
                    X_Action_Type = "ADD"
                Else
                    If X_Check_Invoice_Already_Generated.Tables(0).Rows(0)("IXBEVO_REF_NO_SI_NO").ToString.Trim = "" Then
                        X_IXBEVO_Ref_No = ""
                        X_Action_Type = "ADD"
                    Else
                        X_IXBEVO_Ref_No = X_Check_Invoice_Already_Generated.Tables(0).Rows(0)("IXBEVO_REF_NO_SI_NO").ToString.Trim
                        X_Action_Type = "MODIFY"
                    End If

                End If

            Else
                ' No POS row was found, so the back-office invoice linked to this POS ref is
                ' deleted. The link is matched on the company's LOC_CODE rather than x_Loc_Code.
                ' It is read through GetDataSet in both modes.
                X_SQL_Stat = "SELECT IXBEVO_REF_NO FROM FI_REST_POS_SALE_LINK_IXBEVO_SALE where POS_REF_NO=" & x_Ref_No & " AND LOC_CODE='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"
                X_Check_Invoice_Already_Generated = GetDataSet(X_SQL_Stat, X_Err, "", True)
                If X_Check_Invoice_Already_Generated.Tables(0).Rows.Count = 0 Then
                    X_Result_Message = "BACKOFFICE INVOICE NOT FOUND FOR REF NO :" & x_Ref_No
                    Return False
                End If

                X_IXBEVO_Ref_No = X_Check_Invoice_Already_Generated.Tables(0).Rows(0)("IXBEVO_REF_NO").ToString.Trim
                ' The DELETE request needs only the existing back-office header (ttype_cd, type,
                ' REF_NO), fetched next, and no amounts.
                X_Action_Type = "DELETE"

                X_SQL_Stat = "select ttype_cd,type,REF_NO from giishead where ref_no='" & X_IXBEVO_Ref_No.Replace("'", "''") & "'"
                If M_Company_Data.MCB = "CLIENT" Then
                    X_Check_Invoice_Already_Generated = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
                Else
                    X_Check_Invoice_Already_Generated = GetDataSet(X_SQL_Stat, X_Err, "", True)
                End If
                If X_Check_Invoice_Already_Generated.Tables(0).Rows.Count = 0 Then
                    X_Result_Message = "BACKOFFICE INVOICE NOT FOUND FOR MODIFICATION FOR REF NO :" & x_Ref_No
                    Return False
                End If

                ' Copy is needed because a DataTable can belong to only one DataSet. The table is
                ' renamed SALE_HEADER so the XML carries the element name the save routine reads.
                X_Data_Set_Giishead.Tables.Add(X_Check_Invoice_Already_Generated.Tables(0).Copy)
                X_Data_Set_Giishead.Tables(0).TableName = "SALE_HEADER"


                ' Fixed credentials and an empty SQL password are used here, matching the save
                ' object built for ADD/MODIFY further down.
                Dim oTRa As New VelriTia.Transactions("SAPOSRetailOffice", "NR", X_IXBEVO_DB_TYPE, X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME, X_IXBEVO_SERVER_NAME, M_SQL_User, "")
                X_Data_Set_Giishead_XMLSTR = X_Data_Set_Giishead.GetXml

                ' A failed pre-check is only a warning. The user may go on, while any answer but
                ' Yes leaves the function with the False set at the top.
                If Not oTRa.M_Proc_Sale_Transaction_PRE_CHECKING("111", "222", X_Result_Message) Then
                    If MsgBox(X_Result_Message & vbCrLf & vbCrLf & "Do you want to continune.....?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, M_MsgBox_Title) <> MsgBoxResult.Yes Then
                        Exit Function
                    End If
                End If

                X_Save_Status = oTRa.M_Proc_Transactions_Sale(X_Action_Type, X_Data_Set_Giishead_XMLSTR, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_IXBEVO_Ref_No, X_Result_Message)

                If Not X_Save_Status Then
                    MsgBox(X_Result_Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    Return False
                End If

                ' The DELETE path ends here. x_Created_Temp_file is still False, so the Finally
                ' block has no temp table to drop.
                Return True

            End If

            'DATA FOR BACKOFFICE SALE
            X_SQL_Stat = "select "
            ' Loads the mapping for this POS location: back-office location, template codes,
            ' party, item, and one credit-to party per order type. The mapping must have a row or
            ' the invoice cannot be built.
            X_SQL_Stat = X_SQL_Stat & " Pos_Loc_Code"
            X_SQL_Stat = X_SQL_Stat & ",Ixbevo_Loc_Code"
            X_SQL_Stat = X_SQL_Stat & ",Sale_Template_Code"
            X_SQL_Stat = X_SQL_Stat & ",Sale_Return_Template_Code"
            X_SQL_Stat = X_SQL_Stat & ",Party_Cd"
            X_SQL_Stat = X_SQL_Stat & ",Credit_to"
            X_SQL_Stat = X_SQL_Stat & ",Debit_to"
            X_SQL_Stat = X_SQL_Stat & ",curr_code"
            X_SQL_Stat = X_SQL_Stat & ",Conv_Fac"
            X_SQL_Stat = X_SQL_Stat & ",SalePer_Id"
            X_SQL_Stat = X_SQL_Stat & ",Deposite_Bank_code"
            X_SQL_Stat = X_SQL_Stat & ",COST_CODE"
            X_SQL_Stat = X_SQL_Stat & ",Branch_code"
            X_SQL_Stat = X_SQL_Stat & ",Receipt_Template_Code"
            X_SQL_Stat = X_SQL_Stat & ",FI_Sale_Template_Code"
            X_SQL_Stat = X_SQL_Stat & ",Item_Cd"
            X_SQL_Stat = X_SQL_Stat & ",PAY01"
            X_SQL_Stat = X_SQL_Stat & ",PAY02"
            X_SQL_Stat = X_SQL_Stat & ",PAY03"
            X_SQL_Stat = X_SQL_Stat & ",PAY04"
            X_SQL_Stat = X_SQL_Stat & ",PAY05"
            X_SQL_Stat = X_SQL_Stat & ",PAY06"
            X_SQL_Stat = X_SQL_Stat & ",PAY07,Item_Consumption"
            X_SQL_Stat = X_SQL_Stat & ",Generate_Sale_Invoice"
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_CORPORATE"
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_DINEIN "
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_COUNTER "
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_DELIVERY "
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_STAFF "
            X_SQL_Stat = X_SQL_Stat & ",Credit_to_DRIVERTH "
            X_SQL_Stat = X_SQL_Stat & " from FI_POS_LOC_TO_IXBEVO_LOC_LINK"
            X_SQL_Stat = X_SQL_Stat & " where Pos_Loc_Code ='" & x_Loc_Code.Trim.Replace("'", "''") & "'"

            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp_LinkTable = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp_LinkTable = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            ' The error is checked before the row count, because a failed query cannot be trusted
            ' to return a table with zero rows.
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If

            If X_DataSet_Temp_LinkTable.Tables(0).Rows.Count = 0 Then
                X_Result_Message = "POS Configuration not found for location : " & x_Loc_Code
                Return False
            End If

            ' Names are generated per user so that concurrent users do not collide. Only the SI001
            ' name receives a table below.
            X_Temp_rndgen_fi001 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SI001")
            X_Temp_rndgen_fi002 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SI002")
            X_Temp_rndgen_fi003 = M_Proc_Generate_Temp_File_Name(M_User_Name, True, "SI003")
            X_Temp_rndgen_xml = ""

            X_Temp_rndgen_Table = "Temp_Rnd_Generate_FI_SI"
            ' Dropping a table that does not exist fails. The error text is discarded by clearing
            ' X_Err two lines down.
            X_SQL_Stat = "drop table " & X_Temp_rndgen_Table
            If M_Company_Data.MCB = "CLIENT" Then
                ExecuteSQL_SERVER(X_SQL_Stat, X_Err)
            Else
                ExecuteSQL(X_SQL_Stat, X_Err)
            End If

            ' The flag is raised before the SELECT INTO runs, so the Finally block tries the drop
            ' even when creating the table fails. An error from that drop is never reported.
            x_Created_Temp_file = True
            X_Err = ""

            X_Data_Set_Giishead.Dispose()
            X_Data_Set_Giishead.Clear()

            ' SELECT ... INTO creates the temp table from the POS invoice row for this ref and
            ' location. The location is stored as a literal column, so the copy keeps it.
            X_SQL_Stat = "SELECT '" & x_Loc_Code.Replace("'", "''") & "' AS [LOC_CODE]"
            X_SQL_Stat = X_SQL_Stat & ",REF_NO"
            X_SQL_Stat = X_SQL_Stat & ",REF_DATE "
            ' ProcessDate is the grouping key below, so it must be text without a time part. In
            ' SQL Server, style 106 gives "dd mon yyyy". The other branch uses Format with the
            ' same day-month-year order.
            If M_MS_Sql_Database Then
                X_SQL_Stat = X_SQL_Stat & " ,convert(varchar(50),ref_date,106) as [ProcessDate] "
            Else
                X_SQL_Stat = X_SQL_Stat & " ,format(ref_date,'dd-MMM-yyyy') as [ProcessDate] "
            End If
            X_SQL_Stat = X_SQL_Stat & ",ref_date as Cashier_Settled_Date"
            X_SQL_Stat = X_SQL_Stat & ",gross_amount"
            X_SQL_Stat = X_SQL_Stat & ",discount_amount "
            X_SQL_Stat = X_SQL_Stat & ",net_amount"
            X_SQL_Stat = X_SQL_Stat & ",D_C_P_REF_NO"
            X_SQL_Stat = X_SQL_Stat & ",CustomerID"
            X_SQL_Stat = X_SQL_Stat & ",OrderType"
            X_SQL_Stat = X_SQL_Stat & ",TAX1_AMOUNT as [GST_AMT]"
            X_SQL_Stat = X_SQL_Stat & ",TAX2_AMOUNT as [GST_AMT2]"
            X_SQL_Stat = X_SQL_Stat & "  INTO " & X_Temp_rndgen_fi001
            X_SQL_Stat = X_SQL_Stat & " from fi_giishead "
            X_SQL_Stat = X_SQL_Stat & " where ref_no=" & x_Ref_No
            X_SQL_Stat = X_SQL_Stat & " and loc_code='" & x_Loc_Code.Trim.Replace("'", "''") & "'"
            ' Only the FROM clause holds the lower-case table name, so only the source table is
            ' switched.
            If x_Settled_OR_UnSettle = "Settle" Then
                X_SQL_Stat = X_SQL_Stat.Replace("fi_giishead", "fi_giishead_settled")
            End If
            If M_Company_Data.MCB = "CLIENT" Then
                ExecuteSQL_SERVER(X_SQL_Stat, X_Err)
            Else
                ExecuteSQL(X_SQL_Stat, X_Err)
            End If

            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If


            X_SQL_Stat = "SELECT * FROM " & X_Temp_rndgen_fi001
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If


            ' CustomerID is converted implicitly into a Long and OrderType into a Short. Blank or
            ' non-numeric text throws, and the Catch turns that into the result message. With no
            ' row, the defaults are "NR" and order type 0, which selects the generic Credit_to
            ' party further down.
            If X_DataSet_Temp1.Tables(0).Rows.Count > 0 Then
                X_Ref_No_Return = X_DataSet_Temp1.Tables(0).Rows(0)("D_C_P_REF_NO").ToString.Trim
                X_Referance_No = X_DataSet_Temp1.Tables(0).Rows(0)("CustomerID").ToString.Trim
                X_Order_type = X_DataSet_Temp1.Tables(0).Rows(0)("OrderType").ToString.Trim
            Else
                X_Ref_No_Return = "NR"
                X_Referance_No = 0
                X_Order_type = 0
            End If

            ' The table is always named FI_GIISHEAD_SETTLED, whichever POS table it came from. It
            ' stays at index 0, SALE_HEADER becomes index 1 and SALE_DETAIL index 2, and the later
            ' Tables(1) and Tables(2) renames depend on this order.
            X_Data_Set_Giishead.Tables.Add(X_DataSet_Temp1.Tables(0).Copy)
            X_Data_Set_Giishead.Tables(0).TableName = "FI_GIISHEAD_SETTLED"

            ' A single ref_no normally yields one group. With no POS row it yields none, and the
            ' first Rows(0) read of X_DataSet_Temp (DISCOUNT_AMOUNT) throws into the Catch.
            X_SQL_Stat = "select  "
            X_SQL_Stat = X_SQL_Stat & " ProcessDate "
            X_SQL_Stat = X_SQL_Stat & " ,sum(gross_amount) as [GrossAmount],sum(discount_amount) as [DiscountAmount]"
            X_SQL_Stat = X_SQL_Stat & ",sum(net_amount) as [NetAmount] "
            X_SQL_Stat = X_SQL_Stat & " from " & X_Temp_rndgen_fi001
            X_SQL_Stat = X_SQL_Stat & " GROUP by ProcessDate "

            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If


            Dim X_Key As String = "testschema"
            Dim X_Filter As String = ""
            Dim oTra_XML As New VelriTia.Transactions(M_User_Name, M_User_PassWord, X_IXBEVO_DB_TYPE, X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME, X_IXBEVO_SERVER_NAME, M_SQL_User, M_SQL_Password)
            Dim X_Data_Set_TDS As New DataSet

            X_Data_Set_Giishead_XMLSTR = oTra_XML.M_Proc_Sale_Transaction_XML_Template(X_Key, X_Filter, False, "testdata", "testschema", X_Data_Set_TDS, "SALE")

            Dim X_Data_Row_Header As DataRow = X_Data_Set_TDS.Tables(0).NewRow

            X_Data_Row_Header("DEVICE_ID") = My.Computer.Name.ToString.Trim
            X_Data_Row_Header("TTYPE_CD") = X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("FI_Sale_Template_Code").ToString.Trim

            ' The back-office header wants the cost centre's short name, not the code stored in
            ' the mapping. A missing cost centre stops the save.
            X_SQL_Stat = "select cost_sname from COSTCENTER_MASTER where cost_code='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("COST_CODE").ToString.Trim.Replace("'", "''") & "'"
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = "Error while taking Cost Short Name.....!"
                Return False
            End If

            If X_DataSet_Temp1.Tables(0).Rows.Count = 0 Then
                X_Result_Message = "Cost Code not found .....!"
                Return False
            End If

            X_Sub_Ledger_Name = X_DataSet_Temp1.Tables(0).Rows(0)(0).ToString.Trim

            X_Data_Row_Header("COST_SNAME") = X_Sub_Ledger_Name
            X_Data_Row_Header("REQUEST") = "SALE"
            X_Data_Row_Header("TYPE") = "S"

            ' This is blank for ADD, which leaves the number to the save routine, and holds the
            ' existing invoice number for MODIFY.
            X_Data_Row_Header("REF_NO") = X_IXBEVO_Ref_No

            ' With no POS row, a fixed placeholder date is used. The DISCOUNT_AMOUNT line still
            ' throws in that case, as noted at the totals query.
            If X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows.Count = 0 Then
                X_Data_Row_Header("REF_DATE") = "01-01-2000"
                X_Data_Row_Header("DUE_DATE") = "01-01-2000"
            Else
                X_Data_Row_Header("REF_DATE") = X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("REF_DATE")
                X_Data_Row_Header("DUE_DATE") = X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("REF_DATE")
            End If

            ' CHECKING PARTY CODE FOR PARTY CODE
            X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("PARTY_CD").ToString.Trim.Replace("'", "''") & "'"
            ' The invoice party is the mapping's Party_Cd, and it must exist in PTMAST, whose
            ' party name is what the header stores.
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If
            If X_DataSet_Temp1.Tables(0).Rows.Count = 0 Then
                X_Result_Message = "PARTY NAME NOT FOUND WHILE GENERATING INVOICE AT BACKOFFICE.....!"
                Return False
            End If
            X_Sub_Ledger_Name = X_DataSet_Temp1.Tables(0).Rows(0)("PARTY_NM").ToString.Trim
            X_Data_Row_Header("PARTY_NM") = X_Sub_Ledger_Name

            ' CREDIT TO WHOM
            If X_Order_type = 1 Then
                ' OrderType picks the credit-to party: 1 dine-in, 2 counter, 3 delivery, 4
                ' corporate, 5 DRIVERTH, 6 staff, and any other value, including the default 0,
                ' uses Credit_to. For example, OrderType 3 reads Credit_to_DELIVERY.
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_DINEIN").ToString.Trim.Replace("'", "''") & "'"
            ElseIf X_Order_type = 2 Then
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_COUNTER").ToString.Trim.Replace("'", "''") & "'"
            ElseIf X_Order_type = 3 Then
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_DELIVERY").ToString.Trim.Replace("'", "''") & "'"
            ElseIf X_Order_type = 4 Then
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_CORPORATE").ToString.Trim.Replace("'", "''") & "'"
            ElseIf X_Order_type = 5 Then
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_DRIVERTH").ToString.Trim.Replace("'", "''") & "'"
            ElseIf X_Order_type = 6 Then
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to_STAFF").ToString.Trim.Replace("'", "''") & "'"
            Else
                X_SQL_Stat = "SELECT PARTY_CD,PARTY_NM FROM PTMAST WHERE PARTY_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Credit_to").ToString.Trim.Replace("'", "''") & "'"
            End If
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If

            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If
            If X_DataSet_Temp1.Tables(0).Rows.Count = 0 Then
                ' This message is also used when the chosen credit-to code is blank, since the
                ' lookup then finds no party.
                X_Result_Message = "Credit To Account.....!"
                Return False
            End If


            X_Data_Row_Header("DEBIT_CREDIT_NAME") = X_DataSet_Temp1.Tables(0).Rows(0)("PARTY_NM").ToString.Trim

            X_Data_Row_Header("CURRENCY_SHORT_NAME") = X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("curr_code").ToString.Trim
            ' The rate is fixed at 1 instead of taking the mapping's Conv_Fac. CURRENCY_RATE and
            ' UNIT_CONV_FAC in the detail row are also 1.
            X_Data_Row_Header("CURR_CONV_FAC") = 1
            X_Data_Row_Header("DISCOUNT") = 0
            X_Data_Row_Header("DISCOUNT_AMOUNT") = X_DataSet_Temp.Tables(0).Rows(0)("DiscountAmount").ToString.Trim
            X_Data_Row_Header("REMARK") = "Invoice Generate for POS Loc:" & x_Loc_Code & " Rest. POS Invoice No : " & x_Ref_No
            X_Data_Row_Header("EXTR_RATE_MULTIPAL") = 1
            X_Data_Row_Header("DUE_PERIOD_DAYS") = 0
            ' The same NetAmount goes into TOTAL_VALUE, CLEARED_AMOUNT and PAY_CASH_BANK_AMOUNT.
            X_Data_Row_Header("TOTAL_VALUE") = X_DataSet_Temp.Tables(0).Rows(0)("NetAmount").ToString.Trim
            ' This 0 is overwritten with GrossAmount further down, before the row is added.
            X_Data_Row_Header("TOTAL_VALUE_BASIC_CURRENCY") = 0
            X_Data_Row_Header("CLEARED_AMOUNT") = X_DataSet_Temp.Tables(0).Rows(0)("NetAmount").ToString.Trim
            X_Data_Row_Header("PAY_CASH_BANK_AMOUNT") = X_DataSet_Temp.Tables(0).Rows(0)("NetAmount").ToString.Trim

            X_Data_Row_Header("SALEPER_NAME") = "Default"
            X_Data_Row_Header("SALE_EXE_COMM_PER") = 0
            X_Data_Row_Header("SALE_EXE_COMM_AMT") = 0
            X_Data_Row_Header("SALE_EXE_CREDIT_CD") = ""
            X_Data_Row_Header("SALE_EXE_DEBIT_CD") = ""
            X_Data_Row_Header("USER_NAME") = M_User_Name.Trim
            X_Data_Row_Header("PAY_TYPE") = "Credit"
            ' The default walk-in name is the POS D_C_P_REF_NO, or "NR" when no POS row was read.
            X_Data_Row_Header("CASH_PARTY_NM") = X_Ref_No_Return

            If X_Order_type = 1 Or X_Order_type = 2 Then
                X_Data_Row_Header("CASH_PARTY_NM") = X_Ref_No_Return
            End If

            ' For order types 3 and 4, CustomerID is matched against FI_Caller_Master. A match
            ' supplies the caller's first name. Without a match, type 3 shows "Delivery Mode" and
            ' type 4 keeps the default set above.
            If X_Order_type = 3 Or X_Order_type = 4 Then
                X_SQL_Stat = "select CallerIDNumber,Fname from FI_Caller_Master where CallerIDNumber=" & X_Referance_No
                If M_Company_Data.MCB = "CLIENT" Then
                    X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
                Else
                    X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
                End If

                If X_DataSet_Temp1.Tables(0).Rows.Count > 0 Then
                    X_Data_Row_Header("CASH_PARTY_NM") = X_DataSet_Temp1.Tables(0).Rows(0)("Fname").ToString.Trim
                Else
                    If X_Order_type = 3 Then
                        X_Data_Row_Header("CASH_PARTY_NM") = "Delivery Mode"
                    End If
                End If
            End If

            X_Data_Row_Header("POST") = "N"
            X_Data_Row_Header("PAY_CASH_BANK") = "None"
            X_Data_Row_Header("BRANCH_SNAME") = "COMMON"
            X_Data_Row_Header("OPTICAL_REGULAR") = "Regular"

            X_Data_Row_Header("TOTAL_VALUE_BASIC_CURRENCY") = X_DataSet_Temp.Tables(0).Rows(0)("GrossAmount").ToString.Trim
            X_Data_Row_Header("EXPORTER_REF") = ""
            X_Data_Row_Header("OTHER_REF") = ""
            X_Data_Row_Header("VESSEL_FLLIGHT_NO") = "."
            X_Data_Row_Header("PORT_OF_LOADING") = ""
            X_Data_Row_Header("PORT_OF_DISCHARGE") = ""
            X_Data_Row_Header("FINAL_DESTINATION") = ""

            X_Data_Row_Header("COUNTRY_ORIGIN_GOODS") = ""
            X_Data_Row_Header("OTHER_CHARGE") = 0
            X_Data_Row_Header("OTHER_REF") = ""
            X_Data_Row_Header("BUYERPO_AND_DATE") = ""
            X_Data_Row_Header("TERMS_OF_PAYMENT") = ""
            X_Data_Row_Header("BUYERPO_DATE") = X_New_Date
            X_Data_Row_Header("COURIER_CODE") = "None"
            X_Data_Row_Header("COURIER_CONSIGNEE_NO") = ""
            X_Data_Row_Header("PARTY_REF_DATE") = X_New_Date

            X_Data_Row_Header("W_R") = "R"
            ' Val reads the leading number from the text, so a null tax column (empty string)
            ' counts as 0 instead of throwing.
            X_Data_Row_Header("GST_AMT") = Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString)
            X_Data_Row_Header("GST_AMT_SETTLE") = Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString)

            X_Data_Row_Header("GST_AMT2") = Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT2").ToString)

            X_Data_Row_Header("COUNTRY_FINAL_DESTINATION") = ""
            X_Data_Row_Header("BILL_OF_LAD_NO") = ""
            X_Data_Row_Header("PRINT_DISCOUNT_Y_N") = "Y"

            ' The VAT option follows only the first tax. A row that carries only TAX2 is marked
            ' "ZERO VAT".
            If Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString) > 0 Then
                X_Data_Row_Header("VAT_OPTION") = "VAT"
            Else
                X_Data_Row_Header("VAT_OPTION") = "ZERO VAT"
            End If

            X_Data_Row_Header("Loyalty_Points_H") = 0
            X_Data_Row_Header("Party_Ref_no") = " "


            ' After the add, the table is copied into the outgoing DataSet at index 1, behind
            ' FI_GIISHEAD_SETTLED.
            X_Data_Set_TDS.Tables(0).Rows.Add(X_Data_Row_Header)

            X_Data_Set_Giishead.Tables.Add(X_Data_Set_TDS.Tables(0).Copy)
            X_Data_Set_Giishead.Tables(1).TableName = "SALE_HEADER"

            ' The whole POS invoice becomes one detail line of the mapped item, with quantity 1
            ' and RECORD_NO 1, so the amount rides on the rate.
            Dim X_Data_Row_DETAIL As DataRow = X_Data_Set_TDS.Tables(1).NewRow

            X_Data_Row_DETAIL("ITEM_CD") = X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Item_Cd").ToString.Trim
            X_Data_Row_DETAIL("RECORD_NO") = 1

            ' The detail needs the short name of the mapped back-office location, not of the POS
            ' location.
            X_SQL_Stat = "SELECT LOC_SNAME FROM LOC_MASTER WHERE LOC_CODE = '" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim.Replace("'", "''") & "'"
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err.Trim
                Return False
            End If
            If X_DataSet_Temp1.Tables(0).Rows.Count = 0 Then
                X_Result_Message = "Location Code not found.......!"
                Return False
            End If

            X_Data_Row_DETAIL("LOC_SNAME") = X_DataSet_Temp1.Tables(0).Rows(0)(0).ToString.Trim
            X_Data_Row_DETAIL("ENTERED_QTY") = 1
            X_Data_Row_DETAIL("UNIT_CONV_FAC") = 1

            ' The column order matters because the reads below use positions: 0 is UNIT and 1 is
            ' ITEM_DESC.
            X_SQL_Stat = "SELECT UNIT,ITEM_DESC FROM ITMMAST WHERE ITEM_CD='" & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Item_Cd").ToString.Trim.Replace("'", "''") & "'"
            If M_Company_Data.MCB = "CLIENT" Then
                X_DataSet_Temp1 = GetDataSet_SERVER(X_SQL_Stat, X_Err, "", False)
            Else
                X_DataSet_Temp1 = GetDataSet(X_SQL_Stat, X_Err, "", True)
            End If
            If X_Err.Trim <> "" Then
                X_Result_Message = X_Err
                Return False
            End If
            If X_DataSet_Temp1.Tables(0).Rows.Count = 0 Then
                X_Result_Message = "Item Code : " & X_DataSet_Temp_LinkTable.Tables(0).Rows(0)("Item_Cd").ToString.Trim & " not found.....!"
                Return False
            End If

            X_Data_Row_DETAIL("UNIT") = X_DataSet_Temp1.Tables(0).Rows(0)(0).ToString.Trim
            X_Data_Row_DETAIL("CURRENCY_RATE") = 1
            ' The rate is the pre-discount amount. For example, NetAmount 105 and DiscountAmount 5
            ' give ENTERED_RATE 110. CDbl throws on a blank NetAmount, while Val turns a blank
            ' discount into 0.
            X_Data_Row_DETAIL("ENTERED_RATE") = CDbl(X_DataSet_Temp.Tables(0).Rows(0)("NetAmount").ToString.Trim) + Val(X_DataSet_Temp.Tables(0).Rows(0)("DiscountAmount").ToString.Trim)
            X_Data_Row_DETAIL("ITEM_DESC") = X_DataSet_Temp1.Tables(0).Rows(0)(1).ToString.Trim
            X_Data_Row_DETAIL("REMARK_MEMO_GIISFTR") = ""

            ' The zero check keeps the two percentage divisions from dividing by a zero gross
            ' amount. For a zero gross, all five tax columns are 0.
            If Val(X_DataSet_Temp.Tables(0).Rows(0)("GrossAmount").ToString.Trim) <> 0 Then
                ' With NetAmount 115, GST_AMT 10 and GST_AMT2 5, the price without VAT is 100.
                ' This matches SP_INCLUSIVE_VAT "Yes", where the net amount includes both taxes.
                X_Data_Row_DETAIL("SALE_PRICE_WITHOUT_VAT") = CDbl(X_DataSet_Temp.Tables(0).Rows(0)("NetAmount").ToString.Trim) - Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString) - Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT2").ToString)
                ' This is a fraction of GrossAmount, not a value times 100. GST_AMT 10 on
                ' GrossAmount 110 stores about 0.0909, and TAX02_PER below works the same way.
                ' VAT_RATE and TAX02_AMT hold the tax amounts themselves.
                X_Data_Row_DETAIL("VAT_PERCENTAGE") = Val(Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString)) / Val(X_DataSet_Temp.Tables(0).Rows(0)("GrossAmount").ToString.Trim)
                X_Data_Row_DETAIL("VAT_RATE") = Val(Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT").ToString))
                X_Data_Row_DETAIL("TAX02_PER") = Val(Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT2").ToString)) / Val(X_DataSet_Temp.Tables(0).Rows(0)("GrossAmount").ToString.Trim)
                X_Data_Row_DETAIL("TAX02_AMT") = Val(Val(X_Data_Set_Giishead.Tables("FI_GIISHEAD_SETTLED").Rows(0)("GST_AMT2").ToString))

            Else
                X_Data_Row_DETAIL("SALE_PRICE_WITHOUT_VAT") = 0
                X_Data_Row_DETAIL("VAT_PERCENTAGE") = 0
                X_Data_Row_DETAIL("VAT_RATE") = 0
                X_Data_Row_DETAIL("TAX02_PER") = 0
                X_Data_Row_DETAIL("TAX02_AMT") = 0
            End If
            X_Data_Row_DETAIL("SP_INCLUSIVE_VAT") = "Yes"

            X_Data_Row_DETAIL("Disc_Per") = 0
            X_Data_Row_DETAIL("Disc_Amt") = 0

            X_Data_Set_TDS.Tables(1).Rows.Add(X_Data_Row_DETAIL)

            ' The detail is copied in as table index 2, so the outgoing DataSet holds POS row,
            ' header and detail in that order.
            X_Data_Set_Giishead.Tables.Add(X_Data_Set_TDS.Tables(1).Copy)
            X_Data_Set_Giishead.Tables(2).TableName = "SALE_DETAIL"


            Dim oTRa1 As New VelriTia.Transactions("SAPOSRetailOffice", "NR", X_IXBEVO_DB_TYPE, X_IXBEVO_DB_PATH_SERVER_PATH_OR_NAME, X_IXBEVO_SERVER_NAME, M_SQL_User, "")

            ' As on the DELETE path, the user may override a failed pre-check. Declining leaves
            ' with False, and the Finally block still drops the temp table.
            If Not oTRa1.M_Proc_Sale_Transaction_PRE_CHECKING("111", "222", X_Result_Message) Then
                If MsgBox(X_Result_Message & vbCrLf & vbCrLf & "Do you want to continune.....?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, M_MsgBox_Title) <> MsgBoxResult.Yes Then
                    Exit Function
                End If
            End If

            ' The XML of the three-table "SALE" DataSet is the payload. Table names become element
            ' names, so the renames above must match what the save routine expects.
            X_Data_Set_Giishead_XMLSTR = X_Data_Set_Giishead.GetXml
            ' X_Action_Type is "ADD" or "MODIFY" here. For MODIFY, X_IXBEVO_Ref_No names the
            ' invoice being replaced.
            X_Save_Status = oTRa1.M_Proc_Transactions_Sale(X_Action_Type, X_Data_Set_Giishead_XMLSTR, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, X_IXBEVO_Ref_No, X_Result_Message)

            ' On failure the user sees two boxes: the save routine's own message, then one naming
            ' the POS invoice number.
            If Not X_Save_Status Then MsgBox(X_Result_Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            If Not X_Save_Status Then
                MsgBox("While Making BACKOFFICE IXBEVO Invoice for POS Invoice No : " & x_Ref_No & " Message " & X_Result_Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End If

            ' The save result is the function's result. The log line below is written on both
            ' success and failure.
            Proc_Save_IXBEVO_Sale_Invoice = X_Save_Status
            Logevent("While Making IXBEVO Invoice for POS Invoice No : " & x_Ref_No & " Message " & X_Result_Message)

        Catch ex As Exception
            X_Result_Message = ex.Message.Trim
            Logevent("Error While Making Invoice for POS Invoice No : " & x_Ref_No & " Error " & ex.Message.Trim)
        Finally
            'DROPPING TEMP TABLE
            If x_Created_Temp_file Then
                ' Only the SI001 table is dropped. Its error goes into X_Err and is not passed to
                ' the caller.
                X_SQL_Stat = "drop table " & X_Temp_rndgen_fi001
                If M_Company_Data.MCB = "CLIENT" Then
                    ExecuteSQL_SERVER(X_SQL_Stat, X_Err)
                Else
                    ExecuteSQL(X_SQL_Stat, X_Err)
                End If
            End If
        End Try
    End Function

End Module
