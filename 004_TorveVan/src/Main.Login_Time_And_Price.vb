' Shared helpers for logging users in, checking their rights, reading the server clock,
' identifying the machine on the network, styling C1FlexGrid grids and pricing an item. Most
' database readers build a query string and then pick a path by station type. On a "TAB" station
' the query is first stored in the shared M_TCP_IP_PASS_QUERY and then handed to
' GetDataSet_FROM_TCPSERVER. Any other station calls GetDataSet or GetDataSet_NEW directly.
' M_Proc_Get_Price runs its own sequence of dialogs: name entry, rate entry, then an optional tax
' prompt, and its result depends on the order the user answers them.
Imports TorveVan.General_Variables
Imports ThinkSoftLib001.Enum_Lib001
Imports System.Management
Imports CrystalDecisions.ReportSource
Imports System.Data.OleDb
Imports System.Data
Imports PrisaTro.Printer_Lib
Imports C1.Win.C1FlexGrid
Imports System.Net.WebRequestMethods
Imports System.Net
Imports C1.Win.C1List
Imports System.IO
Imports System.Reflection
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports ThinkSoftLib001.Send_Input_Key
Imports gTimePickerControl
Imports TorveVan.clsItemImages

Partial Module Main

    ''' <summary>
    ''' Maps the requested action to a Windows shutdown command with a zero-second delay: "-l" logs
    ''' off, "-s" shuts down and "-r" restarts. Any other string starts nothing, and the return
    ''' value is always an empty string.
    ''' </summary>
    Public Function M_Proc_ShutDown_Restart_LogOff(X_Window_Actions As String) As String

        If X_Window_Actions = "LogOff" Then
            Process.Start("shutdown", "-l -t 00")
        End If

        If X_Window_Actions = "ShutDown" Then
            Process.Start("shutdown", "-s -t 00")
        End If

        If X_Window_Actions = "Restart" Then
            Process.Start("shutdown", "-r -t 00")
        End If

        Return ""

    End Function


    ''' <summary>
    ''' Looks up the user by authorization code and fills the ByRef outputs on success. On an
    ''' unknown code or an exception, X_FirstName_OR_Message carries the text to show (or a message
    ''' box is shown) and False is returned.
    ''' </summary>
    Public Function M_Proc_Login_User_Check(X_Auth_Code As String, ByRef X_User_ID As Short, ByRef X_FirstName_OR_Message As String, ByRef X_Job_Tile_Name As String, ByRef X_Rate_Display As Boolean) As Boolean

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim DS As New DataSet

        Try
            ' Single quotes in the trimmed code are doubled so the value stays inside the SQL
            ' string literal; the job title comes from a correlated subquery on the user's
            ' Job_Tile_ID.
            M_SQL_QUERY = "select User_ID,First_name,Rate_Display ,(select Job_Tile_Name from FI_Job_Title_Master where Job_Tile_ID = a.Job_Tile_ID) as [JobTileName] from FI_USERMAST a where Authorize_Code ='" & Replace(X_Auth_Code.Trim, "'", "''") & "'"

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = M_SQL_QUERY
                If GetDataSet_FROM_TCPSERVER(M_SQL_QUERY, DS, True, Nothing) Then
                End If
            Else
                DS = GetDataSet_NEW(M_SQL_QUERY, M_Call_From, "", True)
            End If

            ' An empty result means no user has this code, so the "first name" output is reused
            ' for the error message.
            If DS.Tables(0).Rows.Count = 0 Then
                X_FirstName_OR_Message = "Sorry Invalid User......!"
                Return False
            End If

            If M_FI_StationMaster.StationType = "TAB" Then
            End If

            X_FirstName_OR_Message = DS.Tables(0).Rows(0).Item("First_name").ToString.Trim
            X_User_ID = DS.Tables(0).Rows(0).Item("User_ID").ToString.Trim
            X_Job_Tile_Name = DS.Tables(0).Rows(0).Item("JobTileName").ToString.Trim

            ' Only the exact stored value "Yes" enables rate display; any other value, including
            ' blank, turns it off.
            If DS.Tables(0).Rows(0).Item("Rate_Display").ToString.Trim = "Yes" Then
                X_Rate_Display = True
            Else
                X_Rate_Display = False
            End If


            DS.Dispose()
            Return True

        Catch EX As Exception
            Dim XP As New MsgBoxThinkSoft(M_MsgBox_Title, EX.Message.Trim, "", True, 0, True)
            XP.ShowDialog()
            XP.Dispose()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns True when the user may use the given right, otherwise False with the reason in
    ''' X_Result_Str. The user must exist, must be "Active" unless the right asked for is 102, and
    ''' must have a row for that right in FI_User_Rights_Master.
    ''' </summary>
    Public Function M_Proc_Login_User_Right_Check(ByRef X_User_ID As Short, X_Right_ID As Short, ByRef X_Result_Str As String) As Boolean


        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim DS As New DataSet

        'Check for Owner Access
        If X_User_ID = 1 Then Return True

        ' This first lookup sits outside the Try, so an exception from it is not turned into a
        ' message box here.
        M_SQL_QUERY = "select First_name,Active_InActive from FI_USERMAST where User_ID=" & X_User_ID
        DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
        If DS Is Nothing OrElse DS.Tables(0).Rows.Count = 0 Then
            X_Result_Str = "Sorry User not found......!"
            DS = Nothing
            Return False
        Else
            ' An inactive user is rejected for every right except 102, which falls through to the
            ' normal rights lookup below.
            If DS.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim <> "Active" Then
                If X_Right_ID <> 102 Then
                    X_Result_Str = "Sorry User : " & DS.Tables(0).Rows(0).Item("First_name").ToString.Trim & " is now In-Active......!"
                    DS.Dispose()
                    DS = Nothing
                    Return False
                End If
            End If
        End If

        Try
            M_SQL_QUERY = "select Right_ID from FI_User_Rights_Master where user_id =" & X_User_ID & " and right_id =" & X_Right_ID


            If M_FI_StationMaster.StationType = "TAB" Then
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            Else
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            End If

            ' No matching rights row means the user lacks this right.
            If DS.Tables(0).Rows.Count = 0 Then
                X_Result_Str = "Sorry Inadequate Rights......!"
                Return False
            End If

            Return True

        Catch EX As Exception
            Dim XP As New MsgBoxThinkSoft(M_MsgBox_Title, EX.Message.Trim, "", True, 0, True)
            XP.ShowDialog()
            XP.Dispose()
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the database server's current time, so every station stamps records from one clock.
    ''' Access is asked with now() and SQL Server with getdate(), and a failure falls back to the
    ''' local clock.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_Time() As Date

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim DS As New DataSet
        Try
            M_SQL_QUERY = ""
            If M_MS_Access_Database = True Then
                M_SQL_QUERY = "select now()"
            Else
                M_SQL_QUERY = "select getdate()"
            End If

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = M_SQL_QUERY
                If GetDataSet_FROM_TCPSERVER(M_SQL_QUERY, DS, True, Nothing) Then
                End If
            Else
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            End If

            ' The single cell is turned into a trimmed string and then implicitly converted back
            ' to the Date return type.
            Return DS.Tables(0).Rows(0).Item(0).ToString.Trim

        Catch EX As Exception

            Return Now.ToString.Trim

        End Try

    End Function

    ''' <summary>
    ''' Returns the trimmed first name for the user ID, or an empty string if no row is found, the
    ''' dataset is Nothing, or M_Call_From is not blank after the call.
    ''' </summary>
    Public Function M_Proc_Get_User_Name_From_User_ID(X_User_ID As Long) As String

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim MDS As New DataSet
        Dim M_User_Name As String = ""


        M_SQL_QUERY = "select First_name from FI_USERMAST where User_ID=" & X_User_ID

        MDS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
        If M_Call_From.Trim = "" Then
            If MDS IsNot Nothing Then
                If MDS.Tables(0).Rows.Count > 0 Then
                    M_User_Name = MDS.Tables(0).Rows(0)(0).ToString.Trim
                End If
            End If
        End If

        If MDS IsNot Nothing Then MDS.Dispose()
        MDS = Nothing

        Return M_User_Name

    End Function

    ''' <summary>
    ''' Same server-time read as M_Proc_Get_Server_Date_Time, but returned as a Windows file time:
    ''' the count of 100-nanosecond ticks since 1601-01-01 UTC. A single comparable number is easier
    ''' to order or use in keys.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_Time_Value() As Long

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim DS As New DataSet
        Dim MDT As Date = Nothing

        Try
            M_SQL_QUERY = ""
            If M_MS_Access_Database = True Then
                M_SQL_QUERY = "select now()"
            Else
                M_SQL_QUERY = "select getdate()"
            End If

            If M_FI_StationMaster.StationType = "TAB" Then
                M_TCP_IP_PASS_QUERY = M_SQL_QUERY
                If GetDataSet_FROM_TCPSERVER(M_SQL_QUERY, DS, True, Nothing) Then
                End If
            Else
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            End If
            ' Assigning the cell to a Date variable converts it before ToFileTime, which treats
            ' the value as local time and converts it to UTC.
            MDT = DS.Tables(0).Rows(0).Item(0)
            Return MDT.ToFileTime

        Catch EX As Exception

            Return Now.ToFileTime

        End Try

    End Function

    ''' <summary>
    ''' Builds an ID as the station ID, a dot, and a new GUID in "N" format (32 hex digits, no
    ''' hyphens), e.g. station 3 gives "3." followed by 32 hex characters. The station prefix keeps
    ''' IDs from different stations apart.
    ''' </summary>
    Public Function M_Proc_Get_Unique_ID_for_fi_giisftr() As String

        Dim MDT As Date = Nothing

        Try
            Dim MS_Value As String = M_FI_StationMaster.StationID.ToString.Trim + "." + System.Guid.NewGuid().ToString("N")
            Return MS_Value.Trim

        Catch EX As Exception

            Return "UniqneIDNotGene"

        End Try

    End Function

    ''' <summary>
    ''' Like M_Proc_Get_Server_Date_Time, except both branches call GetDataSet, so a TAB station
    ''' does not use the TCP server path here.
    ''' </summary>
    Public Function M_Proc_Get_Server_Date_Time_FROM_DB() As Date

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""
        Dim DS As New DataSet

        Try
            M_SQL_QUERY = ""
            If M_MS_Access_Database = True Then
                M_SQL_QUERY = "select now()"
            Else
                M_SQL_QUERY = "select getdate()"
            End If

            If M_FI_StationMaster.StationType = "TAB" Then
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            Else
                DS = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
            End If

            Return DS.Tables(0).Rows(0).Item(0).ToString.Trim

        Catch EX As Exception

            Return Now.ToString.Trim

        End Try

    End Function


    ''' <summary>
    ''' Returns the first address the DNS lookup lists for this host's name. On failure it shows a
    ''' message box and returns an empty string.
    ''' </summary>
    Public Function M_Proc_Get_Local_IP() As String

        Dim LocalIP As String = ""

        Try
            Dim strHostName As String
            strHostName = System.Net.Dns.GetHostName()
            LocalIP = System.Net.Dns.GetHostByName(strHostName).AddressList.GetValue(0).ToString

        Catch EX As Exception
            MsgBox("Error : " + EX.Message.Trim + " while taking IP")
        End Try

        Return LocalIP

    End Function


    ''' <summary>
    ''' Picks the MAC address of the first adapter whose name contains "LOCAL" in any case,
    ''' otherwise the first adapter in the list. GetPhysicalAddress.ToString gives the hex bytes
    ''' with no separators, such as "001A2B3C4D5E".
    ''' </summary>
    Public Function GetMacAddress() As String

        Try

            Dim All_Adapter As System.Net.NetworkInformation.NetworkInterface() = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

            For Each XP As Net.NetworkInformation.NetworkInterface In All_Adapter
                If InStr(XP.Name.ToString.ToUpper, "LOCAL") > 0 Then
                    Return XP.GetPhysicalAddress.ToString
                End If
            Next

            Return All_Adapter(0).GetPhysicalAddress.ToString

        Catch EX As Exception
            MsgBox("Error : " + EX.Message.Trim + " while taking MAC Address")
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Fills the shared MM_MacAddress array with one entry per network adapter, in the order
    ''' GetAllNetworkInterfaces returns them. The array is resized first, so earlier contents are
    ''' replaced.
    ''' </summary>
    Public Sub GetMacAddress_ALL()
        Dim All_Adapter As System.Net.NetworkInformation.NetworkInterface() = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        ReDim MM_MacAddress(All_Adapter.Length - 1)

        For xxx As Integer = 0 To All_Adapter.Length - 1
            If All_Adapter(xxx).GetPhysicalAddress.ToString IsNot Nothing Then
                MM_MacAddress(xxx) = All_Adapter(xxx).GetPhysicalAddress.ToString
            Else
                MM_MacAddress(xxx) = ""
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the look and size of one button onto another. When X_On_Color_As_Base_Color is set,
    ''' the copied OnColor is then replaced by the base color, so the pressed state looks the same
    ''' as the normal state.
    ''' </summary>
    Public Sub M_Proc_Transfer_Property_MB_BUTTON(X_Source_Button As ThinkSoftLib001.ThinkSoftLib001, X_Destination_Button As ThinkSoftLib001.ThinkSoftLib001, X_On_Color_As_Base_Color As Boolean)

        X_Destination_Button.BaseColor = X_Source_Button.BaseColor
        X_Destination_Button.BackColor = X_Source_Button.BackColor
        X_Destination_Button.Radius = X_Source_Button.Radius
        X_Destination_Button.Width = X_Source_Button.Width
        X_Destination_Button.Height = X_Source_Button.Height
        X_Destination_Button.Font = X_Source_Button.Font
        X_Destination_Button.ForeColor = X_Source_Button.ForeColor
        X_Destination_Button.OnColor = X_Source_Button.OnColor
        X_Destination_Button.OnStrokeColor = X_Source_Button.OnStrokeColor
        X_Destination_Button.TextAlign = X_Source_Button.TextAlign
        If X_On_Color_As_Base_Color Then
            X_Destination_Button.OnColor = X_Destination_Button.BaseColor
        End If

    End Sub

    ''' <summary>
    ''' Styles a filled grid by column data type and name, then optionally turns column 0 into a
    ''' numbered, striped serial column with a dark header row. Only columns that have a DataType
    ''' are touched in the first loop.
    ''' </summary>
    Public Sub M_Proc_Fg_Beautification(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional X_Add_Column As Boolean = True)

        X_DG.Font = M_Font_For_DataGridView_Cell
        Dim RestRows, ColNo As Integer

        If X_DG Is Nothing Then Exit Sub
        If X_DG.Cols.Count = 0 Then Exit Sub

        For ColNo = 0 To X_DG.Cols.Count - 1

            If X_DG.Cols(ColNo).DataType IsNot Nothing Then

                ' Any column whose name contains "HIDDEN" in any case is hidden rather than
                ' removed, so its data stays available to code.
                If InStr(X_DG.Cols(ColNo).Name.ToUpper, "HIDDEN") > 0 Then X_DG.Cols(ColNo).Visible = False

                If X_DG.Cols(ColNo).DataType.ToString = "System.DateTime" Then
                    ' Date columns whose names contain "DATETIME", "DATEANDTIME" or "D.TIME" also
                    ' show hours, minutes and seconds; other date columns show the date only.
                    If InStr(X_DG.Cols(ColNo).Name.ToUpper.Trim, "DATETIME") > 0 Or InStr(X_DG.Cols(ColNo).Name.ToUpper.Trim, "DATEANDTIME") > 0 Or InStr(X_DG.Cols(ColNo).Name.ToUpper.Trim, "D.TIME") > 0 Then
                        X_DG.Cols(ColNo).Style.Format = M_Date_Format + " HH:mm:ss"
                    Else
                        X_DG.Cols(ColNo).Style.Format = M_Date_Format
                    End If
                End If

                If X_DG.Cols(ColNo).DataType.ToString = "System.Double" Or X_DG.Cols(ColNo).DataType.ToString = "System.Decimal" Then
                    X_DG.Cols(ColNo).Style.Format = M_Format_Style_Group_Digit.Trim
                End If

                ' Even column indexes get black text and odd indexes blue, so neighbouring columns
                ' are easier to tell apart.
                RestRows = ColNo Mod 2
                If RestRows = 0 Then
                    X_DG.Cols(ColNo).Style.ForeColor = Color.Black
                Else
                    X_DG.Cols(ColNo).Style.ForeColor = Color.Blue
                End If

            End If

        Next

        ' Column 0 is made the fixed serial column and overwrites whatever it held. The grid is
        ' indexed (row, column), so the loop variable ColNo walks rows here.
        If X_Add_Column = True Then
            X_DG.Cols.Fixed = 1
            X_DG.Cols(0).Width = 35
            X_DG(0, 0) = "Sr."
            ' Each data row is numbered with its own row index. With one fixed row, rows 1, 2, 3
            ' show 1, 2, 3, and even rows are light yellow while odd rows are light cyan.
            For ColNo = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                X_DG(ColNo, 0) = ColNo
                RestRows = ColNo Mod 2
                If RestRows = 0 Then
                    X_DG.Rows(ColNo).StyleDisplay.BackColor = Color.LightYellow
                Else
                    X_DG.Rows(ColNo).StyleDisplay.BackColor = Color.LightCyan
                End If

            Next
            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.Black
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.White
            X_DG.Rows(0).HeightDisplay = 25
        End If

    End Sub

    ''' <summary>
    ''' Autosizes each column from row 1 down, which leaves header row 0 out of the measurement. It
    ''' adds 2 pixels of extra space and uses the SameSize flag.
    ''' </summary>
    Public Sub AutoSizeCols(fg1 As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim c As Long
        For c = 0 To fg1.Cols.Count - 1
            fg1.AutoSizeCols(1, CInt(c), fg1.Rows.Count - 1, CInt(c), 2, C1.Win.C1FlexGrid.AutoSizeFlags.SameSize)
        Next
    End Sub

    ''' <summary>
    ''' Sets word wrap on each row, then autosizes that row's height, measuring column 1 only.
    ''' </summary>
    Public Sub AutoResizeRows(fg1 As C1.Win.C1FlexGrid.C1FlexGrid, XWordWrap As Boolean)
        Dim c As Long
        For c = 0 To fg1.Rows.Count - 1
            fg1.Rows(CInt(c)).StyleNew.WordWrap = XWordWrap
            fg1.Row = fg1.Rows.Count - 1
            fg1.AutoSizeRows(CInt(c), 1, CInt(c), 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.SameSize)
        Next
    End Sub


    ''' <summary>
    ''' Returns the price for the item with XItemID and leaves its row in X_Ds for the caller; it
    ''' returns 0 when no item is found. If Allow_Change_Rate is not "Y", the price comes straight
    ''' from M_Get_Price_Sub01. Otherwise the user may rename the item and must type a rate, and tax
    ''' may be added on top of that rate.
    ''' </summary>
    Public Function M_Proc_Get_Price(X_Item_Cd As String, ByRef X_Ds As DataSet, ByRef X_Item_Desc As String, XItemID As Integer, ByRef IsItemDescAllowChange As Boolean) As Double

        Dim M_SQL_QUERY As String = ""
        Dim M_Call_From As String = ""


        ' Reset first so every path, including the no-row return, reports that the description was
        ' not made editable.
        IsItemDescAllowChange = False

        M_SQL_QUERY = "select ITEM_CD,ITEM_DESC,'ITEM' AS [TYPE]"
        M_SQL_QUERY += ",SALE_PRICE "
        M_SQL_QUERY += ",Dine_IN_Price"
        M_SQL_QUERY += ",Drive_Through_Price"
        M_SQL_QUERY += ",Counter_Price"
        M_SQL_QUERY += ",Delivery_Price"
        M_SQL_QUERY += ",Corporate_Price"
        M_SQL_QUERY += ",Staff_Price"
        M_SQL_QUERY += ",Allow_Change_Rate"
        M_SQL_QUERY += ",BAR_CODE_NON_BAR_CODE"
        M_SQL_QUERY += ",IMEI_Req"
        M_SQL_QUERY += ",Change_Name_Allow"
        M_SQL_QUERY += ",TAX_Price_Mode"

        M_SQL_QUERY += ",TAX1"
        M_SQL_QUERY += ",TAX2"

        M_SQL_QUERY += " from FI_ITMMAST "
        M_SQL_QUERY = M_SQL_QUERY & " where itemid = " & XItemID


        If M_FI_StationMaster.StationType = "TAB" Then
            M_TCP_IP_PASS_QUERY = M_SQL_QUERY
            If GetDataSet_FROM_TCPSERVER(M_SQL_QUERY, X_Ds, True, Nothing) Then
            End If
        Else
            X_Ds = GetDataSet(M_SQL_QUERY, M_Call_From, "", True)
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then Return 0

        If X_Ds.Tables(0).Rows(0).Item("Allow_Change_Rate").ToString.Trim.ToUpper = "Y" Then

            ' Items marked "Yes" let the user retype the description on an on-screen keyboard
            ' prefilled with the current text. A blank entry keeps the old description.
            If X_Ds.Tables(0).Rows(0).Item("Change_Name_Allow").ToString.Trim = "Yes" Then
                IsItemDescAllowChange = True

                Dim XP_Key_Board As New Frm_Key_Board_INPUT("Item Name", "Item Name", Nothing, False, X_Item_Desc)
                XP_Key_Board.ShowDialog()
                If XP_Key_Board.Txt_input.Text.Trim = "" Then
                Else
                    X_Item_Desc = XP_Key_Board.Txt_input.Text.Trim
                End If
                XP_Key_Board.Dispose()

            Else

            End If

            Dim X_data_row As DataRow = X_Ds.Tables(0).Rows(0)


            ' The rate from M_Get_Price_Sub01 is only the default shown in the entry dialog; the
            ' typed value replaces it.
            Dim XRate As Double = M_Get_Price_Sub01(X_data_row, XItemID)

            'Do Price Input
            Dim XPrice_Input As New Frm_Multi_Qty("Please Enter Rate...", XRate, False)
            XPrice_Input.ShowDialog()

            Dim XRate_Actual As Double = 0

            ' Val reads the leading number from the typed text, so empty or non-numeric input
            ' gives 0.
            XRate_Actual = Val(XPrice_Input.TextBox1.Text.Trim)
            XPrice_Input.Dispose()


            'TAX_Price_Mode Checking
            Dim XTax_1 As Double = 0
            Dim XTax_2 As Double = 0

            ' Tax is considered only when the company's tax country is not "NA", the item's mode
            ' is "Inclusive" and the company's tax option is "Yes". Even then it is added only
            ' after the user confirms.
            If M_Company_Data.TAX_Country = "NA" Then
                'No Need to add Tax Value
            Else
                If X_Ds.Tables(0).Rows(0).Item("TAX_Price_Mode").ToString.Trim = "Inclusive" Then
                    If M_Company_Data.Tax_Option_Required = "Yes" Then


                        M_SQL_QUERY = "As your configured Price is Inclusive Tax, Do you want to add TAX (Yes-Add Tax).......?"
                        Dim xMessage As New MsgBoxThinkSoft(M_MsgBox_Title, M_SQL_QUERY, "YesNo", False, 0, True)
                        xMessage.ShowDialog()

                        If xMessage.X_Return_Value = "1" Then

                            ' Each tax is a percentage of the entered rate: for a rate of 100,
                            ' TAX1 of 5 and TAX2 of 2, the taxes are 5 and 2 and the result is
                            ' 107. TAX2 is applied only when it is above zero.
                            XTax_1 = (XRate_Actual * Conversion.Val(X_Ds.Tables(0).Rows(0).Item("TAX1").ToString) / 100)
                            If Val(X_Ds.Tables(0).Rows(0).Item("TAX2")) > 0 Then
                                XTax_2 = (XRate_Actual * Conversion.Val(X_Ds.Tables(0).Rows(0).Item("TAX2").ToString) / 100)
                            End If

                        End If

                        ' If the user answers No, both taxes are still 0, so this leaves the rate
                        ' unchanged.
                        XRate_Actual = XRate_Actual + XTax_1 + XTax_2

                        xMessage.Dispose()

                    End If
                End If
            End If

            ' A rate of zero or less returns nothing explicitly, so the function returns the
            ' Double default of 0.
            If Val(XRate_Actual) > 0 Then
                Return Val(XRate_Actual)
            Else
            End If

        Else

            Dim X_data_row As DataRow = X_Ds.Tables(0).Rows(0)
            Return M_Get_Price_Sub01(X_data_row, XItemID)

        End If

    End Function

    ''' <summary>
    ''' Finds the machine's public address by fetching a plain HTML page from a public IP-check
    ''' service through the system proxy. It returns "Not Received" when the connection cannot be
    ''' opened.
    ''' </summary>
    Public Function M_Proc_Get_Public_IP() As String

        Dim x As New Net.WebClient
        x.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR1.0.3705;)") ' Sets a User Agent.
        Dim url As String = "http://checkip.dyndns.org/" ' Sets the URL of an IP address return page.
        Dim myProxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy ' Gets the default system Proxy settings.
        myProxy.Credentials = New System.Net.NetworkCredential ' Assigns the default Network Credentials to receive a successful connection.
        x.Proxy = myProxy ' Applies the Proxy to the WebClient.
        Dim xStr As IO.Stream
        Try
            xStr = x.OpenRead(url)

        Catch ex As Exception
            Return "Not Received"
        End Try

        Dim xRdr As New IO.StreamReader(xStr) ' Pipes Stream x into Reader xRdr.
        Dim result As String
        Try
            result = xRdr.ReadToEnd ' Returns the result.
        Finally
            xStr.Close()
            xRdr.Close()
            x.Dispose()
        End Try
        ' Removing the fixed HTML wrapper and the label leaves only the address text. This depends
        ' on the page keeping exactly this markup.
        result = result.Replace("<html><head><title>Current IP Check</title></head><body>", "").Replace("</body></html>", "").ToString ' Tidies up the result.
        result = result.Replace("Current IP Address: ", "") ' Tidies up the result.

        Return result ' Returns the IP as a string and ends the function.


    End Function


End Module
