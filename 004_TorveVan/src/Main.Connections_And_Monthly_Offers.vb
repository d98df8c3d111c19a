' Manages the module's shared database connections and provides the lookups, price rules and
' dialogs that the rest of the program calls through them. The open routines always close first,
' then set a connection string, open the connection and attach it to a shared command object. The
' main connection and the KOT connection use separate global objects, and the SQL Server
' connection is touched only when M_MS_Sql_Database is True. Many lookups build SQL text, run it
' through GetDataSet, and then either return a value or show the rows in a Frm_Help dialog. Most
' failures are shown in MsgBoxThinkSoft dialogs or handed back in string parameters rather than
' thrown.
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports System.Management
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports System.Net
Imports PrisaTro
Imports PrisaTro.Reports
Imports VelriTia.VelriTiaTrans


Partial Module Main

	''' <summary>
	''' Closing first lets this run repeatedly without opening an already open connection, which
	''' OleDb rejects. An OleDb failure is shown but does not stop the SQL Server attempt.
	''' </summary>
	Public Sub M_Proc_Open_Connection_Gloablly()
		M_Proc_Close_Connection_Gloablly()
		Try
			gOleDBCnn.ConnectionString = BuildSQLConnectionString()
			gOleDBCnn.Open()
			gOleDBCommand.Connection = gOleDBCnn
		Catch ex As Exception
			Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
			frmMsgBox.ShowDialog()
			frmMsgBox.Dispose()
		End Try
		' The second connection is opened only in the SQL Server setup. Its failure message has a
		' prefix so it can be told apart from the OleDb message.
		If M_MS_Sql_Database = True Then
			Try
				gSQLCnn.ConnectionString = BuildSQLConnectionString_SQL()
				gSQLCnn.Open()
				gSQLCommand.Connection = gSQLCnn
			Catch ex As Exception
				Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Error While SQL open : " & ex.Message.Trim, "", True, 0, True)
				frmMsgBox.ShowDialog()
				frmMsgBox.Dispose()
			End Try

		End If

	End Sub
	''' <summary>
	''' Follows the same steps as the main open routine, but on the separate gKot connection and
	''' command, so KOT work has a connection of its own. There is no SQL Server counterpart.
	''' </summary>
	Public Sub M_Proc_KOT_Open_Connection_Gloablly()
		M_Proc_Kot_Close_Connection_Gloablly()
		Try
			gKotOleDBCnn.ConnectionString = BuildSQLConnectionString()
			gKotOleDBCnn.Open()
			gKotOleDBCommand.Connection = gKotOleDBCnn
		Catch ex As Exception
			Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
			frmMsgBox.ShowDialog()
			frmMsgBox.Dispose()
		End Try
	End Sub
	''' <summary>
	''' Exceptions while releasing the OleDb objects are swallowed. The SQL Server part sits outside
	''' any Try, so its exceptions reach the caller.
	''' </summary>
	Public Sub M_Proc_Close_Connection_Gloablly()
		Try
			gOleDBCommand.Dispose()
			gOleDBCnn.Close()
			gOleDBCnn.Dispose()

		Catch ex As Exception
		End Try
		If M_MS_Sql_Database = True Then
			gSQLCommand.Dispose()
			gSQLCnn.Dispose()
			gSQLCnn.Close()
		End If

	End Sub
	Public Sub M_Proc_Kot_Close_Connection_Gloablly()
		Try
			gKotOleDBCommand.Dispose()
			gKotOleDBCnn.Close()
			gKotOleDBCnn.Dispose()
		Catch ex As Exception
		End Try
	End Sub


	''' <summary>
	''' Walks the whole control tree and replaces each control's Text with the Right_name whose
	''' Right_ID equals the control's numeric Tag. For example, a button tagged "10025" gets the
	''' name from the row with Right_ID 10025. Tags that are empty, zero or non-numeric leave the
	''' control unchanged.
	''' </summary>
	Public Sub M_Proc_Second_Language_Change(ByVal X_Form As Control, ByVal X_Ds As DataSet)
		For Each obj As Control In X_Form.Controls
			' Resume Next means a control whose Tag or Text access fails skips only that
			' statement, and the walk carries on.
			On Error Resume Next
			If obj.Tag IsNot Nothing Then
				If Val(obj.Tag.ToString.Trim) > 0 Then
					For i As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1 Step 1
						' Every row is checked, so if several rows share a Right_ID, the last one
						' with a non-empty name wins. An empty name never overwrites the text.
						If Val(obj.Tag.ToString.Trim) = Val(X_Ds.Tables(0).Rows(i).Item("Right_ID").ToString.Trim) Then
							If X_Ds.Tables(0).Rows(i).Item("Right_name").ToString.Trim <> "" Then
								obj.Text = X_Ds.Tables(0).Rows(i).Item("Right_name").ToString.Trim
							End If
						End If
					Next i
				End If
			End If
			' Recursing into each child reaches controls nested inside panels, group boxes and tab
			' pages.
			M_Proc_Second_Language_Change(obj, X_Ds)
			On Error GoTo 0
		Next
	End Sub

	''' <summary>
	''' Sends the lines of the newest KOT on an invoice to the KOT monitor log, either by a socket
	''' request on TAB2 stations or through PrisaTroTrans elsewhere.
	''' </summary>
	Public Sub Update_KOT_Mintor_Record(X_INVOICE_NO As Long)
		Dim SQLSTR As String = ""
		Dim Errmsg As String = ""
		Dim Dt As New DataSet
		Dim DtStation As New DataSet
		Dim xml As String = ""
		Dim KOT_NO As Long = 0
		' The highest KOTNO on the invoice is the KOT that gets sent. If this query errors or
		' returns null, KOT_NO stays 0 and the detail query filters on KOTNO = 0. Only an explicit
		' 0 result leaves early.
		SQLSTR = "select max(KOTNO) from FI_giisftr where ref_no =" & X_INVOICE_NO
		Dt = GetDataSet(SQLSTR, Errmsg, "", True)
		If Errmsg.Trim = "" Then
			If Dt.Tables(0).Rows.Count > 0 Then
				If IsDBNull(Dt.Tables(0).Rows(0).Item(0)) = False Then
					KOT_NO = Val(Dt.Tables(0).Rows(0).Item(0))
					If KOT_NO = 0 Then Exit Sub
				End If
			End If
		End If
		Dim Rec_CNT As Long = 0
		SQLSTR = "select a.ref_no AS [Giisftr_Header_ID]"
		SQLSTR = SQLSTR & ",b.Record_No AS [giisftr_detail_ID]"
		SQLSTR = SQLSTR & ",b.itemid"
		SQLSTR = SQLSTR & ",b.item_cd"
		SQLSTR = SQLSTR & ",b.item_desc"
		SQLSTR = SQLSTR & ",Qty"
		SQLSTR = SQLSTR & ",b.kotno AS [KOT_NO]"
		SQLSTR = SQLSTR & ",b.FTR_REF_DATE  AS [kot_datetime]"
		SQLSTR = SQLSTR & ",b.stationID AS [kot_station_id]"
		SQLSTR = SQLSTR & ",b.stationName AS [kot_station_name]"
		' Correlated subqueries pull item settings from fi_itmmast for each line. A ComboID with
		' no matching item gives a null ComboName.
		SQLSTR = SQLSTR & ",(select KOT_Display_At_Station_ID from fi_itmmast where ItemID=b.ItemID) as [Display_Station_ID]"
		SQLSTR = SQLSTR & ",a.CustomerID"
		SQLSTR = SQLSTR & ",a.D_C_P_REF_NO"
		SQLSTR = SQLSTR & ",a.OrderType"
		SQLSTR = SQLSTR & ",(SELECT bar_code_non_bar_code FROM fi_ITMMAST WHERE ITEMID = B.ITEMID) AS [BAR_NONBAR] "
		SQLSTR = SQLSTR & ",Service_Provider_ID"
		SQLSTR = SQLSTR & ",(select Make_Time from fi_itmmast where itemId = b.itemID) as [Make_Time]"
		SQLSTR = SQLSTR & ",a.StationName"
		SQLSTR = SQLSTR & ",b.ComboID"
		SQLSTR = SQLSTR & ",(select item_desc from fi_itmmast where ItemID = b.ComboID) as [ComboName]"
		SQLSTR = SQLSTR & ",b.Record_No"
		SQLSTR = SQLSTR & " from FI_GIISHEAD A "
		SQLSTR = SQLSTR & " ,FI_GIISFTR B "
		SQLSTR = SQLSTR & " WHERE A.REF_NO= B.REF_NO "

		' Rows are selected by KOT number within this invoice. Record_No order sets the line
		' order on the monitor.
		SQLSTR = SQLSTR & " AND A.REF_NO = " & X_INVOICE_NO
		SQLSTR = SQLSTR & " AND KOTNO = " & KOT_NO
		SQLSTR = SQLSTR & " order by Record_No "

		' Errmsg from this query is not checked. An empty result shows a message and ends the
		' routine.
		Dt = GetDataSet(SQLSTR, Errmsg, "", True)
		If Dt.Tables(0).Rows.Count = 0 Then
			Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Record not found for KOT Display on Monitor......!", "", True, 0, True)
			frmMsgBox.ShowDialog()
			frmMsgBox.Dispose()
			Exit Sub
		Else
			' The non-TAB2 path saves this XML, while the TAB2 path sends Dt itself.
			xml = Dt.GetXml.Trim
		End If

		Dim LOCAL_IPADDRESS As String = M_Proc_Get_Local_IP()
		Dim REMOTE_IPADDRESS As String = ""
		Dim MAC_ADDRESS As String = GetMacAddress()
		Dim RESULTSTRING As String = ""

		If M_FI_StationMaster.StationType = "TAB2" Then
			Dim SocketDataSet As New DataSet("SocketDetail")
			Dim StrData As String = ""
			SocketDataSet = GetTabInformation()
			StrData = GetDataFromSocket_NEW("RQ_FI_SAVE_KOT_MONITOR_LOG", SocketDataSet, Dt, 60, 5, "", "Saving INVOICE", Nothing)
			ShowPrograssForm_Close()
			If StrData.Trim = "" Then
				Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Error not generate from Server", "", True, 0, True)
				frmMsgBox.ShowDialog()
				frmMsgBox.Dispose()
			Else
				' Removes the framing markers so that only XML reaches M_Proc_XML_TO_DataSet.
				StrData = StrData.Replace(gSocketStart, "")
				StrData = StrData.Replace(gSocketEnd, "")

				Dim dsResult As New DataSet
				dsResult = M_Proc_XML_TO_DataSet(StrData)

				' A Result of "1" means success and shows nothing. Any other value shows the
				' server's ResultString. Only the first row of the first table is read.
				If dsResult.Tables(0).Rows(0)("Result") = "1" Then
				Else
					Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, dsResult.Tables(0).Rows(0)("ResultString").ToString.Trim, "", True, 0, True)
					frmMsgBox.ShowDialog()
					frmMsgBox.Dispose()
				End If
			End If
		Else
			Dim ObjClsHP As New PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
			Dim RETURN_VALUE As Boolean = ObjClsHP.M_Proc_Save_KOT_MONITOR_LOG(M_Company_Data.LOC_CODE, xml, M_ComputerName, LOCAL_IPADDRESS, MAC_ADDRESS, REMOTE_IPADDRESS, RESULTSTRING)
			If RETURN_VALUE = False Then
				Dim frmMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "While Saving KOT Display : " & RESULTSTRING, "", True, 0, True)
				frmMsgBox.ShowDialog()
				frmMsgBox.Dispose()
			End If
			ShowPrograssForm_Close()
			' The main global connections are reopened after the save. The open routine closes
			' them first.
			M_Proc_Open_Connection_Gloablly()

		End If
		Dt.Dispose()
		Dt = Nothing
	End Sub

	''' <summary>
	''' Compares rows by position, not by key, and checks only the listed column indexes. Tables
	''' with equal row counts and an empty column list count as equal.
	''' </summary>
	Function CompareTables(table1 As DataTable, table2 As DataTable, columnsToCompare As IEnumerable(Of Integer)) As Boolean
		' Check number of rows
		If Not (table1.Rows.Count = table2.Rows.Count) Then
			Return False
		End If

		' Compare each row
		For row As Integer = 0 To table1.Rows.Count - 1
			For Each Column As Integer In columnsToCompare
				' Equals on the boxed values needs both the type and the value to match, so an
				' Integer 1 and a Long 1 are unequal, while two DBNull values are equal.
				If Not (table1.Rows(row)(Column).Equals(table2.Rows(row)(Column))) Then
					Return False
				End If
			Next
		Next

		Return True ' All rows are equal
	End Function

	''' <summary>
	''' Only language IDs above 1 load a translation; otherwise the form keeps its designed text.
	''' Only rights above 10000 are loaded, so only controls tagged above 10000 can change.
	''' </summary>
	Public Sub Change_Language(ByVal XX_LanguageID As Long, ByVal Xme As Form)
		Dim SSQL As String = ""
		Dim ErrMsg As String = ""
		If XX_LanguageID > 1 Then
			SSQL = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID=" & XX_LanguageID & " and Right_ID > 10000 "
			Dim DS_Pack As New DataSet
			SSQL = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID=" & XX_LanguageID & " and Right_ID > 10000 "
			DS_Pack = GetDataSet(SSQL, ErrMsg, "", True)
			M_Proc_Second_Language_Change(Xme, DS_Pack)
		End If
	End Sub
	Public Sub M_Proc_POPUP_Mature_MONTHLY_OFFER_TRANS()
		Dim SQLSTR As String = ""
		Dim Qryerrmsg As String = ""
		Dim Dt As New DataSet
		' The cut-off is today plus the advance days. With 3 advance days, offers ending up to
		' three days ahead are listed along with those already ended. The dd-MMM-yyyy format drops
		' the time of day.
		Dim X_Date_Time As DateTime = DateAdd(DateInterval.Day, M_FI_MONTHLY_OFFER_TRANS_ADVANCE_DAY, Now)

		SQLSTR = "select RecordID"
		SQLSTR = SQLSTR & ",(select FName from FI_Caller_Master  where CallerIDNumber=a.CustomerID) as [FirstName]"
		SQLSTR = SQLSTR & ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [MobileNo]"
		SQLSTR = SQLSTR & ",FOOD_NAME"
		SQLSTR = SQLSTR & ",Ref_Code"
		SQLSTR = SQLSTR & ",Amount"
		SQLSTR = SQLSTR & ",From_Dt"
		SQLSTR = SQLSTR & ",To_Dt"
		SQLSTR = SQLSTR & " from FI_MONTHLY_OFFER_TRANS a"
		' Both database types get the date filter.
		If M_MS_Sql_Database = True Then
			SQLSTR = SQLSTR & " where to_dt <=#" & Format(X_Date_Time, "dd-MMM-yyyy") & "#"
		Else
			SQLSTR = SQLSTR & " where to_dt <=#" & Format(X_Date_Time, "dd-MMM-yyyy") & "#"
		End If
		SQLSTR = SQLSTR & " Order By RecordID"

		' SQL Server takes quoted date text, so the # delimiters become single quotes and
		' #dd-MMM-yyyy# turns into 'dd-MMM-yyyy'.
		If M_MS_Sql_Database = True Then
			SQLSTR = SQLSTR.Replace("#", "'")
		End If

		Dt = GetDataSet(SQLSTR, Qryerrmsg, "", True)
		If Qryerrmsg = "" Then
			If Dt.Tables(0).Rows.Count > 0 Then
				' Dt only decides whether the dialog opens. Frm_Help receives the SQL text, not
				' the rows.
				Dim frmHelp As New Frm_Help("List of Mature Coupon Issued", SQLSTR, DateTime.MinValue, DateTime.MinValue, Nothing, Nothing, "")
				frmHelp.ShowDialog()
				frmHelp.Dispose()
			End If
		End If
	End Sub
	Public Sub M_Matured_Monthly_Bill_List(ByVal X_Days As Int16, ByVal X_No_Record_Message_Required As Boolean)
		' Val gives 0 for zero, empty or non-numeric MESS_MBR, and each of these skips the list.
		If Val(M_FI_StationMaster.MESS_MBR.ToString.Trim) = 0 Then Exit Sub
		Dim Dt1 As New DataSet
		Dim OBJTRN As New PrisaTro.Reports(True, M_User_First_Name, "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
		Dim QRYERRMSG As String = ""
		' QRYERRMSG is not examined. Only the row count of the first table decides what happens.
		Dt1 = OBJTRN.Matured_Monthly_Bills(True, X_Days, QRYERRMSG)
		If Dt1.Tables(0).Rows.Count > 0 Then
			Dim frmBRAND As New Frm_Help("List of Mature bill more than days : " & X_Days, "", DateTime.MinValue, DateTime.MinValue, Nothing, Dt1, "")
			frmBRAND.ShowDialog()
			frmBRAND.Dispose()
		Else
			' The flag lets callers run silently when nothing matches.
			If X_No_Record_Message_Required = True Then
				Dim FRMMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Record not found.....!", "", True, 0, True)
				FRMMsgBox.ShowDialog()
				FRMMsgBox.Dispose()
			End If
		End If
	End Sub
	''' <summary>
	''' Same flow as the matured-bill list, but with no station check and no day limit.
	''' </summary>
	Public Sub M_Monthly_Pending_Bill_List(ByVal X_No_Record_Message_Required As Boolean)
		Dim Dt1 As New DataSet
		Dim OBJTRN As New PrisaTro.Reports(True, M_User_First_Name, "", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, M_SQL_Password)
		Dim QRYERRMSG As String = ""
		Dt1 = OBJTRN.Monthly_Pending_Bills_List(True, QRYERRMSG)
		If Dt1.Tables(0).Rows.Count > 0 Then
			Dim frmBRAND As New Frm_Help("List of Pending bill(Monthly System)", "", DateTime.MinValue, DateTime.MinValue, Nothing, Dt1, "")
			frmBRAND.ShowDialog()
			frmBRAND.Dispose()
		Else
			If X_No_Record_Message_Required = True Then
				Dim FRMMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Record not found.....!", "", True, 0, True)
				FRMMsgBox.ShowDialog()
				FRMMsgBox.Dispose()
			End If
		End If
	End Sub
	''' <summary>
	''' Returns an empty table with the FI_Payment column layout for callers to fill. The two log
	''' IDs and Payment_Code are Short, so they cannot hold values above 32767.
	''' </summary>
	Public Function M_Proce_Create_Table_Receipt() As DataTable
		Dim DT1 As New DataTable("FI_Payment")
		DT1.Columns.Add("LOC_CODE", GetType(String))
		DT1.Columns.Add("Payment_ID", GetType(Integer))
		DT1.Columns.Add("Payment_Date", GetType(Date))
		DT1.Columns.Add("Cashier_log_ID", GetType(Short))
		DT1.Columns.Add("Record_ID_FI_Cashier_IN_OUT_Log", GetType(Short))
		DT1.Columns.Add("Invoice_ID", GetType(Integer))
		DT1.Columns.Add("Payment_Code", GetType(Short))
		DT1.Columns.Add("FC_Amount_Tendered", GetType(Double))
		DT1.Columns.Add("Currency_Conversion", GetType(Double))
		DT1.Columns.Add("BC_Amount_Tendered", GetType(Double))
		DT1.Columns.Add("BC_AmountPaid", GetType(Double))
		DT1.Columns.Add("Last_4Digit_Card_No", GetType(String))
		DT1.Columns.Add("Approval_Code", GetType(String))
		Return DT1

	End Function
	''' <summary>
	''' Chooses an item's price for the current mode. A positive mode-link price comes first;
	''' otherwise the mode's own price column is used, falling back to Sale_Price when that column
	''' is zero or less.
	''' </summary>
	Public Function M_Get_Price_Sub01(ByVal X_Data As DataRow, ByVal XItemId As Long) As Double
		If M_Mode_Code_Link > 0 Then
			Dim SQLSTR As String = ""
			Dim Errormsg As String = ""
			Dim Dt As New DataSet
			Dim Mode_Link_Sale_Price As Double = 0
			SQLSTR = "select Mode_Link_Sale_Price from  MODE_Code_Link_fi_itmmast where Mode_Code=" & M_Mode_Type & " and Mode_Code_Link =" & M_Mode_Code_Link & " and ItemId =" & XItemId
			Dt = GetDataSet(SQLSTR, Errormsg, "", True)
			If Dt.Tables(0).Rows.Count > 0 Then
				If IsDBNull(Dt.Tables(0).Rows(0).Item(0)) = False Then
					Mode_Link_Sale_Price = Val(Dt.Tables(0).Rows(0).Item(0).ToString.Trim)
				End If
			End If
			Dt.Dispose()
			' Only a positive link price overrides. A zero or missing link price falls through to
			' the mode prices.
			If Mode_Link_Sale_Price > 0 Then
				M_Get_Price_Sub01 = Mode_Link_Sale_Price
				Exit Function
			End If
		End If
		' For example, in Delivery mode with Delivery_Price 0 and Sale_Price 120, the result is
		' 120.
		If M_Mode_Type = Mode_Type.Dine_IN Then
			If Val(X_Data("Dine_IN_Price").ToString.Trim) > 0 Then
				M_Get_Price_Sub01 = Val(X_Data("Dine_IN_Price").ToString.Trim)
			Else
				M_Get_Price_Sub01 = Val(X_Data("Sale_Price").ToString.Trim)
			End If
		ElseIf M_Mode_Type = Mode_Type.Counter Then
			If Val(X_Data("Counter_Price").ToString.Trim) > 0 Then
				M_Get_Price_Sub01 = Val(X_Data("Counter_Price").ToString.Trim)
			Else
				M_Get_Price_Sub01 = Val(X_Data("Sale_Price").ToString.Trim)
			End If
		ElseIf M_Mode_Type = Mode_Type.Delivery Then
			If Val(X_Data("Delivery_Price").ToString.Trim) > 0 Then
				M_Get_Price_Sub01 = Val(X_Data("Delivery_Price").ToString.Trim)
			Else
				M_Get_Price_Sub01 = Val(X_Data("Sale_Price").ToString.Trim)
			End If
		ElseIf M_Mode_Type = Mode_Type.Staff Then
			' Staff has no fallback, so an empty or zero Staff_Price returns 0.
			M_Get_Price_Sub01 = Val(X_Data("Staff_Price").ToString.Trim)
		ElseIf M_Mode_Type = Mode_Type.Corporate Then
			If Val(X_Data("Corporate_Price").ToString.Trim) > 0 Then
				M_Get_Price_Sub01 = Val(X_Data("Corporate_Price").ToString.Trim)
			Else
				' When this setting is anything but "Yes", the non-positive Corporate_Price itself
				' is returned.
				If M_Company_Data.Corporate_Rate_To_Default_Rate = "Yes" Then
					M_Get_Price_Sub01 = Val(X_Data("Sale_Price").ToString.Trim)
				Else
					M_Get_Price_Sub01 = Val(X_Data("Corporate_Price").ToString.Trim)
				End If
			End If
		ElseIf M_Mode_Type = Mode_Type.Drive_Through Then
			If Val(X_Data("Drive_Through_Price").ToString.Trim) > 0 Then
				M_Get_Price_Sub01 = Val(X_Data("Drive_Through_Price").ToString.Trim)
			Else
				M_Get_Price_Sub01 = Val(X_Data("Sale_Price").ToString.Trim)
			End If
		Else
			' No branch set a result, so the function returns the Double default of 0 after the
			' message.
			MsgBox("Mode Error", MsgBoxStyle.Exclamation, M_MsgBox_Title)
		End If
	End Function
	''' <summary>
	''' Any exception returns False. Success needs only that the stream opens at a fixed web
	''' address; nothing is read. The Using blocks close the stream and the client on every path.
	''' </summary>
	Public Function M_Proc_CheckForInternetConnection() As Boolean
		Try
			Using objWebClient = New Net.WebClient()
				Using objstream = objWebClient.OpenRead("http://www.google.com")
					Return True
				End Using
			End Using
		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Fills the ByRef outputs from the email settings table and returns True. On False,
	''' X_Result_String holds the reason, and the other outputs may be unset or only partly set.
	''' </summary>
	Public Function M_Proc_Get_SMPT_Address_From_db(ByRef X_Email_ID As String, ByRef X_To_Email_ID As String, ByRef X_Email_ID_Ref As String, ByRef X_CC_Email_ID As String, ByRef X_BCC_Email_ID As String, ByRef X_SMPT_Address As String, ByRef X_Port_No As String, ByRef X_SSL As String, ByRef X_Result_String As String) As Boolean
		Dim SQLSTR As String = ""
		Dim ErrMsg As String = ""
		Dim DtGet As New DataSet
		Try
			SQLSTR = "select * from FI_SmartReports_Email_Detail "
			DtGet = GetDataSet(SQLSTR, ErrMsg, "", True)
			If ErrMsg.Trim <> "" Then
				X_Result_String = ErrMsg
				Return False
			End If
			If DtGet.Tables(0).Rows.Count = 0 Then
				X_Result_String = "Please configure the email settings........!"
				Return False
			End If

			' Only the first row is read; any further rows are ignored.
			X_Email_ID = DtGet.Tables(0).Rows(0)("Email_ID").ToString.Trim
			X_Email_ID_Ref = DtGet.Tables(0).Rows(0)("Email_ID_Ref").ToString.Trim
			' Email_ID_Ref is stored encoded and passes through Decryption_Xml before it is
			' returned.
			X_Email_ID_Ref = Decryption_Xml(X_Email_ID_Ref)
			X_To_Email_ID = DtGet.Tables(0).Rows(0)("To_Email_ID").ToString.Trim
			X_CC_Email_ID = DtGet.Tables(0).Rows(0)("CC_Email_ID").ToString.Trim
			X_BCC_Email_ID = DtGet.Tables(0).Rows(0)("BCC_Email_ID").ToString.Trim
			X_SMPT_Address = DtGet.Tables(0).Rows(0)("SMPT_Address").ToString.Trim
			X_Port_No = DtGet.Tables(0).Rows(0)("Port_No").ToString.Trim
			' SSL is not trimmed, unlike the other fields.
			X_SSL = DtGet.Tables(0).Rows(0)("SSL").ToString
		Catch ex As Exception
			X_Result_String = ex.Message.Trim
			Return False
		End Try
		DtGet.Dispose()
		Return True
	End Function

	''' <summary>
	''' Looks up the closing stock in two steps: first the linked item code for X_ItemCd, then
	''' cl_stk for that code at Ixbevo_Loc_Code. It returns 0 when the location is blank or either
	''' lookup finds no row.
	''' </summary>
	Public Function M_Proc_StockDisplay_BO_Stock(ByVal X_ItemCd As String) As Double
		Dim SSQL As String = ""
		Dim Errmsg As String = ""
		Dim Dt As New DataSet
		Dim Cl_Stk As Double = 0
		Dim ixbevo_loc_cd As String = ""
		Dim ixbevo_ST_TYPE As String = ""
		Dim ixbevo_Item_Cd As String = ""
		If M_Company_Data.Ixbevo_Loc_Code.Trim = "" Then
			Return Cl_Stk
		End If


		' Single quotes are doubled, so a code such as AB'C stays inside the string literal.
		SSQL = "select top 1 ixbevo_item_cd from FI_ITMMAST_LINK_IXBEVO_ITMMAST where item_cd = '" & Replace(X_ItemCd, "'", "''") & "'"
		Dt = GetDataSet_NEW(SSQL, Errmsg, "", True)
		If Dt.Tables(0).Rows.Count = 0 Then
			Return Cl_Stk
		End If
		ixbevo_Item_Cd = Dt.Tables(0).Rows(0).Item(0).ToString.Trim
		SSQL = "select cl_stk from tbl_stkitems where loc_code='" & M_Company_Data.Ixbevo_Loc_Code & "' and item_cd = '" & Replace(ixbevo_Item_Cd, "'", "''") & "'"
		Dt = GetDataSet_NEW(SSQL, Errmsg, "", True)
		If Dt.Tables(0).Rows.Count = 0 Then
			Return Cl_Stk
		End If
		' Only the first matching stock row is used. Non-numeric text gives 0 through Val.
		Cl_Stk = Val(Dt.Tables(0).Rows(0).Item(0).ToString.Trim)
		Dt.Dispose()
		Return Cl_Stk
	End Function

	''' <summary>
	''' Creates the food department table, seeds department 1 'COMMON', and adds Food_Dept_Code to
	''' items and invoice headers, filling nulls with 1. Access gets varchar and other databases get
	''' nvarchar for the name.
	''' </summary>
	Private Sub Create_Table_Food_Dept()
		Dim SSQL As String = ""
		Dim ErrMsg As String = ""
		Dim DT_Food_Dept As New DataSet

		If M_MS_Access_Database = True Then
			SSQL = " create table FI_Food_Dept(Food_Dept_Code int,Food_Dept_Name varchar(100),Status varchar(10))"
		Else
			SSQL = " create table FI_Food_Dept(Food_Dept_Code int,Food_Dept_Name nvarchar(100),Status varchar(10))"
		End If
		' ErrMsg is never checked, so each step runs even when the one before it failed, for
		' example because the table or column already exists. This lets the routine run again on a
		' database that already has these changes.
		ExecuteSQL(SSQL, ErrMsg)
		SSQL = "select Food_Dept_Code from FI_Food_Dept where Food_Dept_Code=1"
		DT_Food_Dept = GetDataSet(SSQL, ErrMsg, "", True)
		' The seed row is inserted only when code 1 is missing, so repeated runs add no
		' duplicates.
		If DT_Food_Dept.Tables(0).Rows.Count = 0 Then
			SSQL = "insert into FI_Food_Dept(Food_Dept_Code,Food_Dept_Name,Status) values(1,'COMMON','Active')"
			ExecuteSQL(SSQL, ErrMsg)
		End If
		SSQL = "alter table fi_itmmast add Food_Dept_Code int"
		ExecuteSQL(SSQL, ErrMsg)

		' Existing items and headers without a department are assigned department 1.
		SSQL = "update fi_itmmast set Food_Dept_Code=1 where Food_Dept_Code is null  "
		ExecuteSQL(SSQL, ErrMsg)

		SSQL = "alter table FI_giishead add Food_Dept_Code int"
		ExecuteSQL(SSQL, ErrMsg)

		SSQL = "update FI_giishead  set Food_Dept_Code =1 where Food_Dept_Code is null"
		ExecuteSQL(SSQL, ErrMsg)

	End Sub
	''' <summary>
	''' Names are appended to the existing items, so a second call on the same box adds them again.
	''' A query error shows a message and adds nothing.
	''' </summary>
	Public Sub Fill_Food_Dept(ByVal xCbo As ComboBox)
		Dim SSQL As String = ""
		Dim ErrMsg As String = ""
		Dim Dt As New DataSet
		SSQL = "select Food_Dept_Name from FI_Food_Dept where Status='Active' order by Food_Dept_Name "
		Dt = GetDataSet(SSQL, ErrMsg, "", True)
		If ErrMsg.Trim <> "" Then
			Dim FRMMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ErrMsg, "", True, 0, True)
			FRMMsgBox.ShowDialog()
			FRMMsgBox.Dispose()
			Exit Sub
		End If
		If Dt.Tables(0).Rows.Count > 0 Then

			For I As Int16 = 0 To Dt.Tables(0).Rows.Count - 1
				xCbo.Items.Add(Dt.Tables(0).Rows(I).Item(0).ToString.Trim)
			Next

		End If

	End Sub

	''' <summary>
	''' Packs the four arguments into one row of a table named room_master, inside a DataSet of the
	''' same name, and returns that DataSet's XML. Each row appears as a room_master element under a
	''' room_master root.
	''' </summary>
	Public Function Test_for_Elrerio(room_type As String, room_price_min As Double, room_price_max As Double, room_number As String) As String
		Dim MyDataset As New DataSet("room_master")

		Dim xDataTable As New DataTable("room_master")
		xDataTable.Columns.Add("room_type", GetType(Long))
		xDataTable.Columns.Add("room_price_min", GetType(Double))
		xDataTable.Columns.Add("room_price_max", GetType(Double))
		xDataTable.Columns.Add("room_number", GetType(String))
		Dim xRow As DataRow = xDataTable.NewRow
		xRow("room_type") = room_type
		xRow("room_price_min") = room_price_min
		xRow("room_price_max") = room_price_max
		xRow("room_number") = room_number
		xDataTable.Rows.Add(xRow)
		MyDataset.Tables.Add(xDataTable)
		Return MyDataset.GetXml.Trim
	End Function
End Module
