' Holds application-wide state as public module fields: machine identity, database choice and
' logins, session and user values, and date, number and font settings. It also carries helpers
' that read the local IP and MAC address, convert XML and JSON to and from DataSets, style
' C1FlexGrid grids and build a TreeView. Grid and tree helpers get their rows through GetDataSet,
' which picks an OleDb or SqlClient adapter from M_MS_Access_Database and builds its connection
' string with BuildSQLConnectionString, so those settings must be in place before any query helper
' runs. The parameterized helpers always use SqlClient and name their placeholders @P1, @P2 and so
' on, in list order. Errors come back through ByRef message strings, and GetDataSet and the
' network helpers may also show a dialog.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Net
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DormeFenLib001

Public Partial Module PrisaTro_General_Variables
    Public M_ComputerName As String

    Public M_Computer_User_Name As String
    Public M_Computer_IP As String
    Public M_MAC_ADDRESS As String
    Public MM_MacAddress() As String
    Public M_VAT_Calculation_For_Company As Boolean 'If TRUE Then Its For Saudi Arabia...
    Public ArabicInput As InputLanguage
    Public EnglishInput As InputLanguage
    ''' <summary>
    ''' When True, GetDataSet reads through an OleDb adapter; otherwise it uses SqlClient.
    ''' </summary>
    Public M_MS_Access_Database As Boolean
    Public M_MS_Sql_Database As Boolean
    Public M_Oracal_Database As Boolean
    Public M_Total_Without_Other_Exp As Double
    Public M_Total_With_Other_Exp As Double
    Public M_Pass_Crystal_Parameter_Name() As String
    Public M_Pass_Crystal_Parameter_Value() As String
    Public M_Dt_S As String
    Public M_IXBEVO_Main_DB_Path_For_access As String
    Public M_IXBEVO_DB_Path_For_access As String
    Public M_IXBEVO_SQL_SERVER_NAME As String
    Public M_IXBEVO_SQL_DB_NAME As String
    Public M_IXBEVO_SQL_MAIN_DB_NAME As String
    Public M_IXBEVO_User_Name As String
    Public M_IXBEVO_User_Password As String
    Public M_User_Login_Date_Time As DateTime
    Public M_Sql_String As String
    Public M_Frm_CrViewer_SQl As String
    Public M_Frm_CrViewer_Report_Name As String
    Public M_Report_Path As String
    Public M_Comp_From_Dt As DateTime
    Public M_Selected_Company_Code As String
    Public M_Selected_Company_Year As String
    Public m_Party_cd As String
    Public m_DEBIT_CREDIT_TO As String
    Public m_SalePer_Id As Int16
    Public m_COST_CODE As String
    Public m_BRANCH_CODE As String
    Public m_Pay_Cash_Bank_Code As String
    Public M_User_Name As String
    Public M_User_ID As Integer
    Public M_Local_Station As Boolean
    Public M_User_PassWord As String
    Public M_User_Login_Status_Succeed As Boolean
    Public M_User_Login_Status_Message As String
    Public M_Action_Tranactions As String
    Public M_Error_Number() As String
    Public M_CLIENT_Computer_IP As String
    Public M_CLIENT_MAC_ADDRESS As String
    Public M_CLIENT_Computer_User_Name As String
    Public M_Last_Activated_Object As Object
    Public M_FirstItem_Desc_Help As Boolean
    Public M_CLIENT_ComputerName As String
    Private Declare Function GetKeyboardState Lib "user32" (ByVal pbKeyState As Byte) As Long
    Private Declare Function SetKeyboardState Lib "user32" (ByVal lppbKeyState As Byte) As Long
    Public Declare Function keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer) As Long
    Public x_Price_Seperator As String = ":"
    Public M_MsgBox_Heading As String = "LorreTor"
    Public M_VAT_Decimal_Calculation As Int16 = 8
    Public M_Type_Of_DataBase As String = ""
    Public M_ACCESS_Password As String = "<ACCESS_PASSWORD>"
    Public M_SQL_User As String = "sa"
    Public M_SQL_Password As String = "<SQL_PASSWORD>"
    ' Read from POS.ini by PrisaTroTrans.SystemCfg_FromPOSINI: the reporting mail account's password,
    ' and the report-entry (cloud) database's server (this machine without the key) and login.
    Public M_Reporting_SMTP_Password As String = ""
    Public M_Report_Entry_Server_Name As String = "localhost"
    Public M_Report_Entry_DB_User As String = ""
    Public M_Report_Entry_DB_Password As String = ""
    Public M_MsgBox_Title As String = "IXBEVO MULTI LOCATION"
    Public M_Date_Format As String = "dd/MM/yyyy"
    Public M_Form_Ratio_Height As Double = 1
    Public M_Form_Ratio_Width As Double = 1
    Public M_Form_Ratio_Font_Size As Single = 1
    Public M_ThinkReportEngine_Error As String = ""
    Public M_Company_Tag As String = ""
    Public gShouldLogEvent As Boolean = True
    Public M_Think_Chat_User_Time_out As Int16 = 60
    ''' <summary>
    ''' Used as CommandTimeout, in seconds, by every query helper here.
    ''' </summary>
    Public M_Connection_Time_Out As Int16 = 600
    Public M_Company_Data As New Company_Data
    Public M_Font_For_DataGridView_Cell As Font = New Font("Arial", 8, FontStyle.Bold)
    Public M_IXBEVO_FONT_Gridview_Cell_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    ''' <summary>
    ''' Base numeric format; the grid stylers strip any decimal tail from it and append ".00" or
    ''' ".000".
    ''' </summary>
    Public M_Format_Style_Group_Digit As String = "###,###,###"
    Public M_IXBEVO_FONT_COMBO_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_FONT_LABEL_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_COLOR_COMBO_BACK As Color = Color.LightCyan
    Public M_IXBEVO_FONT_BUTTON_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_FONT_BUTTON_002 As Font = New Font("Arial", 8, FontStyle.Regular)
    Public M_IXBEVO_FONT_CHECK_BOX_001 As Font = New Font("Arial", 9, FontStyle.Bold)
    Public M_IXBEVO_TOOLTIP As New ToolTip
    Public M_Got_Focus_Color As Color = Nothing
    Public M_Frm_Image As New Frm_Images
    ''' <summary>
    ''' Taken once at module initialization from the primary screen, so later resolution changes are
    ''' not reflected.
    ''' </summary>
    Public M_Screen_Height As Double = My.Computer.Screen.Bounds.Height
    Public M_Screen_Width As Double = My.Computer.Screen.Bounds.Width
    Public M_Frm_Check_Authorize_Code_Load_Add_Caption As String = ""
#Region "CHK000-Procedures & Functions in Section"
    ''' <summary>
    ''' Resolves this host's name and returns the first address in its host entry as text, whichever
    ''' address family that is; on any error it shows a message and returns "".
    ''' </summary>
    Public Function M_Proc_Get_Local_IP() As String
        M_Proc_Get_Local_IP = ""
        Try
            Dim MY_SERVER As String = Dns.GetHostName
            Dim MyIPs As IPHostEntry = Dns.GetHostByName(MY_SERVER)
            Dim IpAddress As IPAddress = CType(MyIPs.AddressList.GetValue(0), Net.IPAddress)
            M_Proc_Get_Local_IP = IpAddress.ToString()
        Catch ex As Exception
            MsgBox("Error : " & ex.Message.Trim & " while taking IP")
        End Try

    End Function
    ''' <summary>
    ''' Prefers the first network interface whose name contains "LOCAL" (case-insensitive) and
    ''' otherwise falls back to interface 0. The address comes back as bare hex digits with no
    ''' separators.
    ''' </summary>
    Public Function GetMacAddress() As String
        Dim IP As String
        IP = ""
        Dim N() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Try
            For iX As Int16 = 0 To UBound(N)
                If InStr(N(iX).Name.ToString.ToUpper, "LOCAL") > 0 Then
                    Return N(iX).GetPhysicalAddress.ToString
                End If
            Next
            ' With no interfaces at all the loop never runs and N(0) throws, so the catch turns
            ' that case into "".
            Return (N(0).GetPhysicalAddress.ToString)
        Catch ex As Exception
            MsgBox("Error : " & ex.Message.Trim & " while taking MAC Address")
            GetMacAddress = ""
        End Try
    End Function
    ''' <summary>
    ''' Purpose of this Function is No Need to Create XML file or insert Data sheet in Access Table.
    ''' This Converter will Pass Just Need to make XML string From Excel Sheet...
    ''' which will come Ready From Any XML GRID.
    '''  It will do it with dataset ReadXML method...
    ''' </summary>
    ''' <param name="PXml"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function M_Proc_XML_TO_DataSet(ByVal PXml As String) As DataSet
        ' ReadXml infers the schema from the text, so tables and columns follow the XML element
        ' structure.
        Dim lXmlDs As New DataSet
        Dim MS As New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(PXml))
        lXmlDs.ReadXml(MS)
        MS.Close()
        MS.Dispose()
        Return lXmlDs

    End Function
    Public Function M_Proc_json_TO_DataSet(ByVal pjson As String) As DataSet
        Dim DtSet As New DataSet
        ' The JSON must be an array of flat objects, such as [{"a":1},{"a":2}], which becomes one
        ' table with a column "a" and two rows; that table is the only one in the returned set.
        Dim dataTable As DataTable = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DataTable)(pjson.ToString())
        DtSet.Tables.Add(dataTable)
        Return DtSet
    End Function
    Public Function M_Proc_DataTable_to_json(ByVal table As DataTable) As String
        Dim JSONString As String = String.Empty

        ' Writes the rows as a JSON array of objects keyed by column name, the same shape
        ' M_Proc_json_TO_DataSet reads back.
        JSONString = Newtonsoft.Json.JsonConvert.SerializeObject(table)

        Return JSONString

    End Function

#End Region
    ''' <summary>
    ''' Styles a bound grid: hides "HIDDEN" columns, sets date and number formats, alternates column
    ''' text colours and, when X_Add_Column is True, puts a serial number in column 0 and bands the
    ''' rows. Each call runs one query for the company's decimal setting.
    ''' </summary>
    Public Sub M_Proc_Fg_Beautification(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal X_Add_Column As Boolean = True)
        X_DG.Font = M_Font_For_DataGridView_Cell
        Dim I As Integer
        If X_DG Is Nothing Then Exit Sub
        If X_DG.Cols.Count = 0 Then Exit Sub

        Dim lK As Integer
        Dim lD_Mod As Integer
        Dim lDummyError As String = ""
        Dim lDummy_SQL_Str As String = ""
        Dim lDummy_DS As New DataSet
        Dim lDecimalPoint As Int16 = 2 '2 For VAT SYSTEMS AND 3 For NON VAT Systems
        lDummy_SQL_Str = "select Rate_Decimal from fi_company_master"
        lDummy_DS = GetDataSet(lDummy_SQL_Str, lDummyError)
        If lDummyError.Trim = "" Then
            If lDummy_DS.Tables(0).Rows.Count > 0 Then
                ' Any value other than 2 gives three decimals. For example, Rate_Decimal 4 leads
                ' to the ".000" branch below, while a query error or an empty table keeps 2.
                lDecimalPoint = Val(lDummy_DS.Tables(0).Rows(0).Item(0))
            End If
        Else
            lDecimalPoint = 2
        End If
        If Not lDummy_DS Is Nothing Then lDummy_DS.Dispose()
        ' Column 0 is skipped because it is the fixed column that later holds the serial number.
        For I = 1 To X_DG.Cols.Count - 1
            If Not X_DG.Cols(I).DataType Is Nothing Then
                If InStr(X_DG.Cols(I).Name.ToUpper, "HIDDEN") > 0 Then X_DG.Cols(I).Visible = False
                If X_DG.Cols(I).DataType.ToString = "System.DateTime" Then
                    ' DateTime columns whose name contains "TIME" also show the clock, for example
                    ' "dd/MM/yyyy HH:mm:ss".
                    If InStr(X_DG.Cols(I).Name.ToUpper.Trim, "TIME") = 0 Then
                        X_DG.Cols(I).Style.Format = M_Date_Format
                    Else
                        X_DG.Cols(I).Style.Format = M_Date_Format & " " & "HH:mm:ss"
                    End If

                End If
                If X_DG.Cols(I).DataType.ToString = "System.Double" Or X_DG.Cols(I).DataType.ToString = "System.Decimal" Then
                    If lDecimalPoint = 2 Then
                        ' With the default base, "###,###,###" becomes "###,###,###.00".
                        X_DG.Cols(I).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".00", "") & ".00"
                    Else
                        X_DG.Cols(I).Style.Format = M_Format_Style_Group_Digit.Trim.Replace(".000", "") & ".000"
                    End If

                End If
                ' Even column indexes get black text and odd ones blue, so neighbouring columns
                ' are easy to tell apart.
                lD_Mod = I Mod 2
                If lD_Mod = 0 Then
                    X_DG.Cols(I).Style.ForeColor = Color.Black
                Else
                    X_DG.Cols(I).Style.ForeColor = Color.Blue
                End If

            End If

        Next
        If X_Add_Column = True Then
            X_DG.Cols.Fixed = 1
            X_DG.Cols(0).Width = 35
            X_DG(0, 0) = "Sr."
            For lK = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                ' Each data row is numbered by its grid row index; with one fixed row the first
                ' data row shows 1.
                X_DG(lK, 0) = lK
                lD_Mod = lK Mod 2
                If lD_Mod = 0 Then
                    ' Even rows get a light yellow background and odd rows light cyan, while row 0
                    ' is styled as a black header with white text.
                    X_DG.Rows(lK).StyleDisplay.BackColor = Color.LightYellow
                Else
                    X_DG.Rows(lK).StyleDisplay.BackColor = Color.LightCyan
                End If
            Next
            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.Black
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.White
            X_DG.Rows(0).HeightDisplay = 25
        End If
    End Sub
    ''' <summary>
    ''' Works like M_Proc_Fg_Beautification, but with X_Add_Column it only paints all rows and the
    ''' header white with black text; it adds no serial column and does not change Cols.Fixed.
    ''' </summary>
    Public Sub M_Proc_Fg_Beautification_Second(ByRef X_DG As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal X_Add_Column As Boolean = True)
        Dim lDummy_SQL_Str As String = ""
        Dim lDummy_Err_Str As String = ""
        Dim lDecimalPoint As Int16 = 2 '2 For VAT SYSTEMS AND 3 For NON VAT Systems
        Dim lDummy_DS As New DataSet
        lDummy_SQL_Str = "select Rate_Decimal from fi_company_master"
        lDummy_DS = GetDataSet(lDummy_SQL_Str, lDummy_Err_Str)
        If lDummy_Err_Str.Trim = "" Then
            If lDummy_DS.Tables(0).Rows.Count > 0 Then
                lDecimalPoint = lDummy_DS.Tables(0).Rows(0).Item(0)
            End If
        Else
            lDecimalPoint = 2
        End If
        If Not lDummy_DS Is Nothing Then lDummy_DS.Dispose()
        X_DG.Font = M_Font_For_DataGridView_Cell
        Dim I As Integer
        Dim lK As Integer
        Dim lD_Mod As Integer
        If X_DG Is Nothing Then Exit Sub
        If X_DG.Cols.Count = 0 Then Exit Sub
        For I = 1 To X_DG.Cols.Count - 1
            If Not X_DG.Cols(I).DataType Is Nothing Then
                If InStr(X_DG.Cols(I).Name.ToUpper, "HIDDEN") > 0 Then X_DG.Cols(I).Visible = False
                If X_DG.Cols(I).DataType.ToString = "System.DateTime" Then
                    If InStr(X_DG.Cols(I).Name.ToUpper.Trim, "TIME") = 0 Then
                        X_DG.Cols(I).Style.Format = M_Date_Format
                    Else
                        X_DG.Cols(I).Style.Format = M_Date_Format & " " & "HH:mm:ss"
                    End If
                End If
                If X_DG.Cols(I).DataType.ToString = "System.Double" Or X_DG.Cols(I).DataType.ToString = "System.Decimal" Then
                    ' ".000" is removed before ".00" so that a base ending in ".000" does not
                    ' leave a stray "0" behind.
                    Dim lDummyFormat As String = M_Format_Style_Group_Digit.Replace(".000", "")
                    lDummyFormat = lDummyFormat.Replace(".00", "")
                    If lDecimalPoint = 2 Then
                        X_DG.Cols(I).Style.Format = lDummyFormat.Trim & ".00"
                    Else
                        X_DG.Cols(I).Style.Format = lDummyFormat.Trim & ".000"
                    End If
                End If
                lD_Mod = I Mod 2
                If lD_Mod = 0 Then
                    X_DG.Cols(I).Style.ForeColor = Color.Black
                Else
                    X_DG.Cols(I).Style.ForeColor = Color.Blue
                End If

            End If

        Next
        If X_Add_Column = True Then

            For lK = X_DG.Rows.Fixed To X_DG.Rows.Count - 1
                X_DG.Rows(lK).StyleDisplay.BackColor = Color.White
            Next
            X_DG.Rows(0).StyleDisplay.Font = M_IXBEVO_FONT_Gridview_Cell_001
            X_DG.Rows(0).StyleDisplay.BackColor = Color.White
            X_DG.Rows(0).StyleDisplay.ForeColor = Color.Black
            X_DG.Rows(0).HeightDisplay = 25
        End If

    End Sub
    Public Sub M_Proc_Fill_CheckList_Box_In_FG_GridView(ByVal S_Sql As String, ByVal DG As C1.Win.C1FlexGrid.C1FlexGrid, ByVal X_Col_With As Integer)
        Dim lds As New DataSet
        Dim lI As Integer
        Dim lerr As String = ""
        ' Inserts a blank first column named [Select] right after the SELECT keyword. For example,
        ' "select code, name from t" becomes "select '' as [Select],code, name from t". Any text
        ' before SELECT is dropped, and the character after SELECT is assumed to be a space.
        lI = InStr(S_Sql.ToUpper, "SELECT")
        S_Sql = Mid(S_Sql, lI, 6) + " '' as [Select]," + Mid(S_Sql, lI + 7, S_Sql.Trim.Length)
        lds = GetDataSet(S_Sql, lerr)
        If lds Is Nothing Then
            If lerr <> "" Then MsgBox(lerr, vbInformation, M_MsgBox_Title)
            Exit Sub
        End If
        DG.DataSource = lds.Tables(0)
        ' The inserted column is turned into a Boolean check column and is the only editable one;
        ' every other column is yellow and read-only.
        DG.Cols(0).DataType = GetType(Boolean)
        DG.Cols(0).AllowEditing = True
        For lI = 0 To DG.Cols.Count - 1
            If lI = 0 Then
                DG.Cols(lI).Width = 50
                DG.Cols(lI).AllowEditing = True
                DG.Cols(lI).Caption = "Select"
            Else
                DG.Cols(lI).StyleDisplay.BackColor = Color.Yellow
                DG.Cols(lI).AllowEditing = False
            End If
            If lI = 1 Then
                ' X_Col_With applies only to column 1; zero or a negative value keeps that
                ' column's width.
                If X_Col_With > 0 Then DG.Cols(lI).Width = X_Col_With
            End If

            ' A column named exactly "partycode" (case-sensitive) stays bound but hidden.
            If DG.Cols(lI).Name = "partycode" Then
                DG.Cols(lI).Visible = False
            End If
        Next
        For I1 As Int16 = 1 To DG.Cols.Count - 1
            DG.Cols(I1).StyleDisplay.BackColor = Color.Yellow
        Next
        DG.AllowAddNew = False
        DG.AllowResizing = AllowResizingEnum.Both
        DG.AllowEditing = True
        DG.Refresh()
        lds.Dispose()
        Dim lK As Font

        lK = New Font("Arial", 10, FontStyle.Bold)
        DG.Rows(0).StyleDisplay.Font = lK
        DG.Rows(0).HeightDisplay = 20
        DG.Cols(0).StyleDisplay.BackColor = Color.Red
        DG.Rows(0).StyleDisplay.BackColor = Color.Black
        DG.Rows(0).StyleDisplay.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from a query that must return Parent_Code, Code, Name and Tag. Each row is
    ''' attached under the node whose Name equals its Parent_Code, searching the whole tree, beneath
    ''' a root keyed "00001". Rows must therefore come parent-first.
    ''' </summary>
    Public Sub M_Proc_Tree_View(ByVal pTreeView As System.Windows.Forms.TreeView, ByVal X_SQl_Str As String, ByRef X_Error As String)
        Dim lNodeCount As Integer = 0
        Dim M_ms_DS As DataSet = GetDataSet(X_SQl_Str, X_Error)
        ' When the query fails, the existing nodes are left as they were; only a successful query
        ' clears them.
        If M_ms_DS Is Nothing Then Exit Sub
        pTreeView.Nodes.Clear()
        If M_ms_DS.Tables(0).Rows.Count = 0 Then MsgBox("Data not available .....!", vbInformation)
        pTreeView.Nodes.Add("00001", "Primary")
        Try
            For lNodeCount = 0 To M_ms_DS.Tables(0).Rows.Count - 1
                Dim N1 As New TreeNode
                ' If no node matches Parent_Code, Find returns an empty array and indexing it
                ' throws. The catch then names the failing row, and all later rows are skipped.
                N1 = pTreeView.Nodes.Find(M_ms_DS.Tables(0).Rows(lNodeCount).Item("Parent_Code").ToString.Trim, True)(0)
                Dim chNode As New TreeNode()
                chNode.Name = M_ms_DS.Tables(0).Rows(lNodeCount).Item("Code").ToString.Trim
                chNode.Text = M_ms_DS.Tables(0).Rows(lNodeCount).Item("Name").ToString.Trim
                chNode.Tag = M_ms_DS.Tables(0).Rows(lNodeCount).Item("Tag").ToString.Trim
                N1.Nodes.Add(chNode)
            Next
        Catch ex As Exception
            MsgBox(ex.Message.Trim & " at ====> " & M_ms_DS.Tables(0).Rows(lNodeCount).Item("Name").ToString.Trim, vbInformation + vbOKOnly, M_MsgBox_Heading)
            MsgBox("Please goto Setup-->Utility-->Refresh Menu Group Tree", vbInformation + vbOKOnly, M_MsgBox_Heading)
        End Try
        M_ms_DS.Dispose()
    End Sub

    ''' <summary>
    ''' Runs a SELECT and returns its rows in a table named "RS" inside a DataSet named after
    ''' X_NameSpace, or "DS" when that is blank. On failure it sets X_Error_Message and returns
    ''' Nothing.
    ''' </summary>
    Public Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_Message_Box_Required As Boolean = True) As DataSet
        Dim StrSqlCommand As String = ""
        ' Every double-quote character is removed from the command text before it runs.
        StrSqlCommand = Replace(pSQLCommand, Chr(34), "")
        X_Error_Message = ""
        If X_NameSpace.Trim = "" Then X_NameSpace = "DS"
        Dim DS As DataSet = New DataSet(X_NameSpace)
        Dim SqlConStr As String = BuildSQLConnectionString()
        If M_MS_Access_Database = True Then
            Dim header As OleDbDataAdapter = New OleDbDataAdapter(StrSqlCommand, SqlConStr)
            header.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(header) Then
                Try
                    header.Fill(DS, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    ' In the Access branch the error dialog is shown regardless of
                    ' X_Message_Box_Required.
                    Dim MsgBoxDormeFen As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                    MsgBoxDormeFen.ShowDialog()
                    MsgBoxDormeFen.Dispose()
                    Return Nothing
                Finally

                End Try
            End If
            header.Dispose()
        Else
            Dim header As SqlDataAdapter = New SqlDataAdapter(StrSqlCommand, SqlConStr)
            header.SelectCommand.CommandTimeout = M_Connection_Time_Out
            If Not IsNothing(header) Then
                Try
                    header.Fill(DS, "RS")
                Catch ex As Exception
                    X_Error_Message = ex.Message.Trim
                    ' With X_Message_Box_Required False, callers see the failure only through the
                    ' ByRef message and the Nothing result.
                    If X_Message_Box_Required = True Then
                        Dim MsgBoxDormeFen As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True)
                        MsgBoxDormeFen.ShowDialog()
                        MsgBoxDormeFen.Dispose()
                    End If
                    Return Nothing
                Finally

                End Try
            End If
            header.Dispose()
        End If
        Return DS
    End Function
    ''' <summary>
    ''' GetDataSet for a query whose values come as parameters: X_Values fill @P1, @P2, ... in
    ''' order. On failure X_Error_Message holds the message and Nothing is returned.
    ''' </summary>
    Public Function GetDataSet_With_Parameters(ByVal pSQLCommand As String, ByRef X_Error_Message As String, ByVal X_Values As List(Of Object)) As DataSet
        X_Error_Message = ""
        Dim DS As DataSet = New DataSet("DS")
        ' Always uses SqlClient, whatever M_MS_Access_Database says, and never shows a dialog. The
        ' Using block disposes the adapter even on the early Return.
        Using header As New SqlDataAdapter(pSQLCommand, CStr(BuildSQLConnectionString()))
            header.SelectCommand.CommandTimeout = M_Connection_Time_Out
            For I As Integer = 0 To X_Values.Count - 1
                ' Two values give @P1 and @P2, bound in list order; the query text must use these
                ' exact names.
                header.SelectCommand.Parameters.AddWithValue("@P" & (I + 1), X_Values(I))
            Next
            Try
                header.Fill(DS, "RS")
            Catch ex As Exception
                X_Error_Message = ex.Message.Trim
                Return Nothing
            End Try
        End Using
        Return DS
    End Function
    ''' <summary>
    ''' ExecuteSQL for a statement whose values come as parameters: X_Values fill @P1, @P2, ... in
    ''' order. On failure X_Error holds the message.
    ''' </summary>
    Public Function ExecuteSQL_With_Parameters(ByVal pSQl As String, ByRef X_Error As String, ByVal X_Values As List(Of Object)) As Integer
        X_Error = ""
        ' Returns the affected row count. Because 0 is also returned on failure, callers must
        ' check X_Error to tell a failure from a statement that matched nothing.
        Using myConnection As New SqlConnection(CStr(BuildSQLConnectionString())), myCommand As New SqlCommand(pSQl, myConnection)
            For I As Integer = 0 To X_Values.Count - 1
                myCommand.Parameters.AddWithValue("@P" & (I + 1), X_Values(I))
            Next
            Try
                myConnection.Open()
                Return myCommand.ExecuteNonQuery()
            Catch ex As Exception
                X_Error = ex.Message
            End Try
        End Using
        Return 0
    End Function
    ''' <summary>
    ''' Turns a quoted location list such as 'A','B' (from Frm_Selection_FI_LOC_MASTER) into
    ''' parameter names for an IN (...) list, adding each name's value to X_Values.
    ''' </summary>
    Public Function M_Proc_SQL_IN_Parameters(ByVal X_Quoted_List As String, ByVal X_Values As List(Of Object)) As String
        Dim X_Names As String = ""
        For Each X_Item As String In X_Quoted_List.Split(","c)
            ' Only surrounding spaces and single quotes are trimmed. An empty input still adds one
            ' empty value and one placeholder.
            X_Values.Add(X_Item.Trim.Trim("'"c))
            X_Names = X_Names & IIf(X_Names = "", "", ",") & "@P" & X_Values.Count
        Next
        Return X_Names
    End Function
#Region "CHK002-Variables"
#End Region

#Region "CHK003-Class & Structure Section"
#End Region

End Module
