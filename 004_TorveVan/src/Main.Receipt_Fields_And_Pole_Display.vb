' Looks up receipt field captions, fonts and positions in a layout DataSet, where each row's
' F_NAME identifies a field. It builds printable values for those fields from invoice row 0 and
' the company settings, and drives a serial pole display through the module-level port
' M_Pole_Display_Com_Port. The port must be opened by M_Pole_Display_Com_Port_Open before
' M_Pole_Display_Write_Message can write; the write routine checks IsOpen and otherwise does
' nothing. The rest are grid, form and lookup helpers, plus a schema routine that creates the
' caller tables whose Caller_Type codes M_Proc_FI_Caller_Master_Caller_Type labels.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Windows.Forms.KeyEventArgs
Imports System.IO.Ports
Imports VelriTia
Imports VelriTia.BL_Validation
Imports Microsoft.Win32
Partial Module Main

    ''' <summary>
    ''' Scans the layout rows for the first whose trimmed F_NAME equals the trimmed field name and
    ''' copies its caption, font, colour, alignment and position into the ByRef arguments. If no row
    ''' matches, only X_Text_Caption changes (to an empty string), and the caller's font, brush and
    ''' coordinates stay as they were.
    ''' </summary>
    Private Sub M_Proc_Print_Receipt_02(ByVal x_Ds As DataSet, ByVal X_Filed_Name As String, ByRef X_Font As Font, ByRef X_top As Double, ByRef x_left As Double, ByRef X_Font_Color As Brush, ByRef X_Font_Direction As StringFormat, Optional ByRef X_Text_Caption As String = "")
        ' These defaults stay local; they reach X_Font only when a matching row exists, and the
        ' font name and size are then replaced by the row's values anyway.
        Dim X_Temp_Font_Name As String = "Arial"
        Dim X_Temp_Font_Size As Single = 11
        Dim X_Temp_Font_Style As FontStyle = FontStyle.Regular
        Dim i As Int16
        Dim X_Temp_F_Font_Color As Brush
        ' Cleared first so that a missing field yields an empty caption instead of a value left
        ' over from the previous call.
        X_Text_Caption = ""
        For i = 0 To x_Ds.Tables(0).Rows.Count - 1
            ' Exit For below means that when F_NAME appears more than once, only the first
            ' matching row is used.
            If x_Ds.Tables(0).Rows(i)("F_NAME").ToString.Trim = X_Filed_Name.Trim Then
                X_Text_Caption = x_Ds.Tables(0).Rows(i)("F_TEXT").ToString.Trim
                X_Temp_Font_Name = x_Ds.Tables(0).Rows(i)("F_FONT_NAME").ToString.Trim
                X_Temp_Font_Size = x_Ds.Tables(0).Rows(i)("F_FONT_SIZE").ToString.Trim
                ' Only the exact text "Right" sets right-to-left drawing; any other value resets
                ' the flags to 0, which also clears any flags the caller had set on this
                ' StringFormat.
                If x_Ds.Tables(0).Rows(i)("F_FONT_ALIGN").ToString = "Right" Then
                    X_Font_Direction.FormatFlags = StringFormatFlags.DirectionRightToLeft
                Else
                    X_Font_Direction.FormatFlags = 0
                End If
                ' The bold flag is compared as the text "True", so for example "1" or "Yes" gives
                ' a regular font.
                If x_Ds.Tables(0).Rows(i)("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                    X_Temp_Font_Style = FontStyle.Bold
                Else
                    X_Temp_Font_Style = FontStyle.Regular
                End If
                X_Temp_F_Font_Color = New SolidBrush(Color.FromName(x_Ds.Tables(0).Rows(i)("F_FONT_COLOR").ToString.Trim))
                ' F_FONT_SIZE was assigned from a string through implicit conversion; a
                ' non-numeric size throws here instead of falling back to 11.
                X_Font = New Font(X_Temp_Font_Name, X_Temp_Font_Size, X_Temp_Font_Style)
                ' CDbl throws on a blank or non-numeric F_LEFT or F_TOP, unlike Val in the two
                ' routines below, which gives 0.
                x_left = CDbl(x_Ds.Tables(0).Rows(i)("F_LEFT").ToString.Trim)
                X_top = CDbl(x_Ds.Tables(0).Rows(i)("F_TOP").ToString.Trim)
                X_Font_Color = X_Temp_F_Font_Color
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True when the layout contains a row for the field, so the caller knows whether to
    ''' print it, and also passes back that row's left position.
    ''' </summary>
    Private Function M_Proc_Print_Receipt_Check_Visible_Object(ByVal x_Ds As DataSet, ByVal X_Filed_Name As String, ByRef X_Left As Integer) As Boolean
        Dim i As Int16

        For i = 0 To x_Ds.Tables(0).Rows.Count - 1
            If x_Ds.Tables(0).Rows(i)("F_NAME").ToString.Trim = X_Filed_Name.Trim Then
                ' Val reads only the leading number, so "120" gives 120, "120px" gives 120, and a
                ' blank gives 0.
                X_Left = Val(x_Ds.Tables(0).Rows(i)("F_LEFT").ToString.Trim)
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reads the left position straight from FI_RECEIPT_FORMAT_DESIGN instead of from an already
    ''' loaded DataSet. X_Left keeps its incoming value when no row is found; with duplicate names,
    ''' the first row the query returns wins.
    ''' </summary>
    Private Sub M_Proc_Print_Receipt_Get_Left_Position(ByVal X_Filed_Name As String, ByRef X_Left As Integer)
        Dim DS As New DataSet
        Dim Str As String = ""
        Dim ErrorFound As Boolean
        Dim ErrorMessage As String = ""

        ' Doubling single quotes keeps a name such as O'Brien from ending the SQL string literal
        ' early.
        Str = "select F_LEFT FROM FI_RECEIPT_FORMAT_DESIGN WHERE F_NAME = '" & X_Filed_Name.Trim.Replace("'", "''") & "'"
        DS = GetDataSet(Str, ErrorMessage, "", True)
        If DS.Tables(0).Rows.Count > 0 Then
            X_Left = Val(DS.Tables(0).Rows(0)("F_LEFT").ToString.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Returns the printable text for layout row t. Static labels come from the row's own F_TEXT,
    ''' and value fields come from the first invoice row. Field names not listed below give an empty
    ''' string.
    ''' </summary>
    Private Function M_Proc_Print_Receipt_03(ByVal X_DS_FI_BILL_FORMAT_DESIGN As DataSet, ByVal X_Ds_invoice As DataSet, ByVal t As Int16) As String
        Dim X_Text_Caption As String = ""
        Dim X_Temp_str As String = ""
        Dim X_DS_TEMP As New DataSet
        Dim ErrorMessage As String = ""
        ' These names are fixed labels, so their caption is the design text itself and not invoice
        ' data.
        If (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_BILL_DATE") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_CO_LINE1") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_CO_LINE2") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_CO_LINE3") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_CO_LINE4") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_CO_LINE5") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_INVOICE_TITLE") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_BILL_NO") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_LINE1") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_MODE") Or _
            (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_KOT_NO") Then

            X_Text_Caption = X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_TEXT").ToString.Trim
        End If
        ' Sets a formatted date, for example 5-Mar at 14:30 gives "05-Mar-yyyy 02:30 PM". For
        ' Txt_Bill_No_Value the next block overwrites it, so only TXT_BILL_DATE_VALUE keeps the
        ' date.
        If (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_BILL_DATE_VALUE") Or _
           (X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "Txt_Bill_No_Value") Then
            X_Text_Caption = Format(X_Ds_invoice.Tables(0).Rows(0)("REF_DATE"), "dd-MMM-yyyy hh:mm tt")
        End If
        ' Picks the bill number: REF_NO by default, ref_no_with_ps when that is non-blank.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "Txt_Bill_No_Value" Then
            X_Text_Caption = X_Ds_invoice.Tables(0).Rows(0)("REF_NO").ToString.Trim
            If X_Ds_invoice.Tables(0).Rows(0)("ref_no_with_ps").ToString.Trim <> "" Then
                X_Text_Caption = X_Ds_invoice.Tables(0).Rows(0)("ref_no_with_ps").ToString.Trim
            End If

            ' For this company tag, ref_no_with_ps is used even when blank, which gives an empty
            ' bill number in that case.
            If M_Company_Data.Tag = "DRAVIZA" Then
                X_Text_Caption = X_Ds_invoice.Tables(0).Rows(0)("ref_no_with_ps").ToString.Trim
            End If
        End If

        ' F_NAME comparisons are case-sensitive, so the value fields must be stored with exactly
        ' this mixed casing.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "Txt_KOT_No_Value" Then X_Text_Caption = X_Ds_invoice.Tables(0).Rows(0)("KOTNO").ToString.Trim
        ' Builds the mode line from D_C_P_REF_NO. For OrderType 1 it is treated as a table number
        ' and extended with that table's group name; for other types the mode text is appended.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t)("F_NAME").ToString.Trim = "TXT_MODE_VALUE" Then
            X_Text_Caption = X_Ds_invoice.Tables(0).Rows(0)("D_C_P_REF_NO").ToString.Trim
            ' Example: table "12" in group "Garden" with PAX 4 gives "12 (Garden) PAX:4". With PAX
            ' 1, or when no table row is found, the suffix is not added.
            If X_Ds_invoice.Tables(0).Rows(0)("OrderType") = 1 Then
                X_Temp_str = "SELECT   (SELECT top 1 TABLE_GRP_NAME FROM FI_TABLE_GROUP_MASTER WHERE TABLE_GRP_CD=A.TABLE_GRP_CD)  FROM FI_Table_Master A WHERE Table_no='" & X_Ds_invoice.Tables(0).Rows(0)("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                X_DS_TEMP = GetDataSet(X_Temp_str, ErrorMessage, "", True)
                If ErrorMessage.Trim = "" Then
                    If X_DS_TEMP.Tables(0).Rows.Count > 0 Then
                        X_Text_Caption = X_Text_Caption & " (" & X_DS_TEMP.Tables(0).Rows(0).Item(0).ToString.Trim & ")"
                        ' PAX is appended only above 1, so a single-guest bill shows no PAX text;
                        ' Val treats a blank PAX as 0.
                        If Val(X_Ds_invoice.Tables(0).Rows(0)("PAX").ToString.Trim) > 1 Then X_Text_Caption = X_Text_Caption & " PAX:" & X_Ds_invoice.Tables(0).Rows(0)("PAX").ToString.Trim

                    End If

                End If

            Else
                ' Two spaces separate the reference from the mode text, for example "D-45
                ' (Delivery)". An empty reference gives only "(Delivery)", with no leading spaces.
                If X_Text_Caption.Trim <> "" Then
                    X_Text_Caption = X_Text_Caption & "  " & M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0)("OrderType"))
                Else
                    X_Text_Caption = X_Text_Caption & M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0)("OrderType"))
                End If
            End If
        End If

        Return X_Text_Caption
    End Function

    ''' <summary>
    ''' Maps the stored order-type codes 1 to 6 onto Mode_Type. Any other code leaves the return
    ''' value unassigned, so the enum's default value is returned.
    ''' </summary>
    Function M_Proc_Mode_Type_Select(ByVal X_Mode_Int As Int16) As Mode_Type
        Select Case X_Mode_Int
            Case 1
                M_Proc_Mode_Type_Select = Mode_Type.Dine_IN
            Case 2
                M_Proc_Mode_Type_Select = Mode_Type.Counter
            Case 3
                M_Proc_Mode_Type_Select = Mode_Type.Delivery
            Case 4
                M_Proc_Mode_Type_Select = Mode_Type.Corporate
            Case 5
                M_Proc_Mode_Type_Select = Mode_Type.Drive_Through
            Case 6
                M_Proc_Mode_Type_Select = Mode_Type.Staff
        End Select
    End Function
    ''' <summary>
    ''' Gives the bracketed mode label printed on receipts. Codes 1 to 4 use the configurable texts
    ''' in M_Company_Data, 5 and 6 use fixed labels, and any other code gives "".
    ''' </summary>
    Function M_Proc_Mode_Type_Select_String(ByVal X_Mode_Int As Int16) As String
        M_Proc_Mode_Type_Select_String = ""

        If X_Mode_Int = 1 Then
            M_Proc_Mode_Type_Select_String = "(" & M_Company_Data.DineIN_Text.Trim & ")"
        ElseIf X_Mode_Int = 2 Then
            M_Proc_Mode_Type_Select_String = "(" & M_Company_Data.DineCounter_Text.Trim & ")"
        ElseIf X_Mode_Int = 3 Then
            M_Proc_Mode_Type_Select_String = "(" & M_Company_Data.DineDelivery_Text.Trim & ")"
        ElseIf X_Mode_Int = 4 Then
            M_Proc_Mode_Type_Select_String = "(" & M_Company_Data.DineCorporate_Text.Trim & ")"
        ElseIf X_Mode_Int = 5 Then
            M_Proc_Mode_Type_Select_String = "(DRIVE THROUGH)"
        ElseIf X_Mode_Int = 6 Then
            M_Proc_Mode_Type_Select_String = "(STAFF)"
        End If

    End Function
    ''' <summary>
    ''' Configures and opens the pole display port, returning False only when configuring or opening
    ''' throws. M_Pole_Display_Com_Port_Status records whether a port was actually opened: it stays
    ''' False when no port is configured or the session is remote, even though the return value is
    ''' True.
    ''' </summary>
    Function M_Pole_Display_Com_Port_Open(ByVal Pole_Display_Serial_Port As SerialPort, ByRef X_Error As String, ByVal X_Com_Port_No As String, ByVal T_Settings As String) As Boolean
        ' port was not open and try to open
        Dim flag As Boolean

        ' In a remote session no local serial hardware is touched, and the call reports success
        ' without changing the status flag.
        If M_Window_User_IS_From_Remote_Session = True Then Return True

        ' Reset before any work so that a failed or skipped open never leaves a stale True from an
        ' earlier call.
        M_Pole_Display_Com_Port_Status = False
        Dim X_Kot_Com_Port As String = ""
        ' An explicit port name argument overrides the station setting; a station value of "NA"
        ' counts the same as no port.
        If X_Com_Port_No.Trim <> "" Then
            X_Kot_Com_Port = X_Com_Port_No
        Else
            If M_FI_StationMaster.PoleDisplayCommPort.ToString().Trim <> "" Then
                If M_FI_StationMaster.PoleDisplayCommPort.ToString().Trim <> "NA" Then
                    X_Kot_Com_Port = M_FI_StationMaster.PoleDisplayCommPort.ToString().Trim
                End If
            End If
        End If

        ' port name
        If X_Kot_Com_Port.Trim = "" Then
            ' Having no port configured is not an error; the display is simply left unused.
            Return True
        End If
        If X_Kot_Com_Port.Trim <> "" Then
            ' baudrate,parity,data bits,stop bits
            Try
                ' T_Settings is "baud,parity,databits,stopbits"; for example "9600,N,8,1" gives
                ' 9600 baud, no parity, 8 data bits and one stop bit.
                Dim X_Setting As String() = T_Settings.Split(New Char() {","c})
                ' With fewer than four comma-separated parts nothing is configured, not even the
                ' port name, and Open below uses whatever the SerialPort object already holds.
                If UBound(X_Setting) >= 3 Then

                    Pole_Display_Serial_Port.PortName = X_Kot_Com_Port.Trim
                    Pole_Display_Serial_Port.BaudRate = X_Setting(0).ToString.Trim
                    ' Parity letters are case-insensitive; an unrecognised letter leaves the
                    ' port's current parity unchanged.
                    If X_Setting(1).ToString.ToUpper.Trim = "N" Then
                        Pole_Display_Serial_Port.Parity = Parity.None
                    ElseIf X_Setting(1).ToString.ToUpper.Trim = "E" Then
                        Pole_Display_Serial_Port.Parity = Parity.Even
                    ElseIf X_Setting(1).ToString.ToUpper.Trim = "M" Then
                        Pole_Display_Serial_Port.Parity = Parity.Mark
                    ElseIf X_Setting(1).ToString.ToUpper.Trim = "O" Then
                        Pole_Display_Serial_Port.Parity = Parity.Odd
                    ElseIf X_Setting(1).ToString.ToUpper.Trim = "S" Then
                        Pole_Display_Serial_Port.Parity = Parity.Space
                    End If
                    ' The baud rate above and the data bits here convert from strings implicitly;
                    ' non-numeric text throws and is handled by the Catch below.
                    Pole_Display_Serial_Port.DataBits = X_Setting(2).Trim
                    If X_Setting(3).Trim = "1" Then Pole_Display_Serial_Port.StopBits = StopBits.One
                    If X_Setting(3).Trim = "2" Then Pole_Display_Serial_Port.StopBits = StopBits.Two
                    If X_Setting(3).Trim.ToUpper = "N" Then Pole_Display_Serial_Port.StopBits = StopBits.None
                End If

                ' Open throws if the port is missing or already in use, which leads to the error
                ' dialog and a False result.
                Pole_Display_Serial_Port.Open()
            Catch exp As Exception
                ' The message is passed back through X_Error and also shown at once in the
                ' module's message box dialog.
                X_Error = exp.Message.Trim
                Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                msg.ShowDialog()
                msg.Dispose()
                Return False
            End Try
            ' Reached only after Open succeeds.
            M_Pole_Display_Com_Port_Status = True

        End If
        Return True
    End Function
    ''' <summary>
    ''' Closes and disposes the module-level pole display port; exceptions, for example from an
    ''' already disposed port, are swallowed.
    ''' </summary>
    Function M_Pole_Display_Com_Port_Close(ByVal Pole_Display_Serial_Port As SerialPort) As Boolean
        Try
            M_Pole_Display_Com_Port.Close()
            M_Pole_Display_Com_Port.Dispose()

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Writes two lines to the pole display only when the module port is open; otherwise the call
    ''' does nothing. Any write error is shown in a dialog and not rethrown.
    ''' </summary>
    Function M_Pole_Display_Write_Message(ByVal X_Msg1 As String, ByVal X_Msg2 As String, ByRef X_Error As String) As Boolean
        Try
            If M_Pole_Display_Com_Port.IsOpen = True Then
                ' Both texts go through Add_Space with a width of 20 before being sent.
                X_Msg1 = Add_Space(X_Msg1, 20)
                X_Msg2 = Add_Space(X_Msg2, 20)
                ' Character code 12 plus a line terminator is sent first, then X_Msg2 and then
                ' X_Msg1, so the second argument is written before the first.
                M_Pole_Display_Com_Port.WriteLine(Convert.ToChar(12))
                M_Pole_Display_Com_Port.Write(X_Msg2)
                M_Pole_Display_Com_Port.Write(X_Msg1)
            End If
        Catch exp As Exception
            Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, exp.Message.Trim & vbCrLf & "Module : M_Pole_Display_Write_Message", "", True, 0, True)
            msg.ShowDialog()
            msg.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' KeyPress handler that opens a font dialog for the sending control when the key char code is
    ''' 6. It reads and sets the Font through late binding on sender, so any control with a Font
    ''' property works; Cancel leaves the font unchanged.
    ''' </summary>
    Public Sub Font_Selection(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim oDlg As New System.Windows.Forms.FontDialog()
        If Asc(e.KeyChar) = 6 Then
            oDlg.Font = sender.font
            If Not (oDlg.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
                sender.Font = oDlg.Font
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates or extends the caller tables. Each statement is sent in turn and the ErrorMessage is
    ''' never checked, so re-running on a database that already has these tables or columns still
    ''' carries on to the later statements and returns True.
    ''' </summary>
    Function Update_CallerID_Tables() As Boolean
        Dim Update_CallerID_Tables_Success As Boolean
        Dim SQLStr As String = ""
        Dim ErrorMessage As String = ""
        Dim DS_TMP As New DataSet

        ' On Error Resume Next keeps an exception from one statement from stopping the remaining
        ' schema steps.
        On Error Resume Next
        SQLStr = "create table FI_Caller_Master("
        SQLStr &= " CallerIDNumber int"
        SQLStr &= ",CallerID varchar(25)"
        SQLStr &= ",Type varchar(10)"
        SQLStr &= ",FName varchar(75)"
        SQLStr &= ",MName varchar(75) "
        SQLStr &= ",LName varchar(75)"
        SQLStr &= ",Gender varchar(10) "
        SQLStr &= ",Nationality varchar(75)"
        SQLStr &= ",Addl1 varchar(75)"
        SQLStr &= ",Addl2 varchar(75)"
        SQLStr &= ",Addl3 varchar(75)"
        SQLStr &= ",Addl4 varchar(75)"
        SQLStr &= ",Addl5 varchar(75)"
        SQLStr &= ",City varchar(75)"
        SQLStr &= ",Country varchar(75)"
        SQLStr &= ",Notes varchar(200)"
        SQLStr &= ",constraint PKFI_Caller_Master_CallerIDnumber primary key(CallerIDNumber)"
        SQLStr &= ")"
        ExecuteSQL(SQLStr, ErrorMessage)

        ' Columns are added after the create so that databases which already had the older table
        ' also receive them.
        SQLStr = "Alter table FI_Caller_Master add EmailID varchar(50)"
        ExecuteSQL(SQLStr, ErrorMessage)
        SQLStr = "Alter table FI_Caller_Master add Caller_Type int"
        ExecuteSQL(SQLStr, ErrorMessage)
        ' Gives existing callers type 0, which M_Proc_FI_Caller_Master_Caller_Type labels "Local".
        SQLStr = "update FI_Caller_Master set Caller_Type=0 where Caller_Type is null"
        ExecuteSQL(SQLStr, ErrorMessage)
        SQLStr = "create table FI_CallerLog( "
        SQLStr &= " CallerID varchar(50)"
        SQLStr &= ",LineId int"
        SQLStr &= ",Rec_dateTime date"
        SQLStr &= ")"
        ExecuteSQL(SQLStr, ErrorMessage)
        SQLStr = "Alter table FI_CallerLog add CallerIDNumber int  "
        ExecuteSQL(SQLStr, ErrorMessage)
        SQLStr = "alter table FI_Caller_Master add Birth_day date"
        ExecuteSQL(SQLStr, ErrorMessage)


        SQLStr = "create table FI_Caller_Master_Additional_Add ("
        SQLStr &= " CallerIDNumber int"
        SQLStr &= " ,RecordID int"
        ' On SQL Server the address columns use nvarchar and can hold Unicode text; other
        ' databases get varchar.
        If M_MS_Sql_Database = True Then
            SQLStr &= ",Addl1 nvarchar(100)"
            SQLStr &= ",Addl2 nvarchar(100)"
            SQLStr &= ",Addl3 nvarchar(100)"
            SQLStr &= ",Addl4 nvarchar(100)"
            SQLStr &= ",Addl5 nvarchar(100)"
        Else
            SQLStr &= ",Addl1 varchar(100)"
            SQLStr &= ",Addl2 varchar(100)"
            SQLStr &= ",Addl3 varchar(100)"
            SQLStr &= ",Addl4 varchar(100)"
            SQLStr &= ",Addl5 varchar(100)"
        End If
        SQLStr &= ",Constraint PK_FI_Caller_Master_Additional_Add_CID_RID primary key(CallerIDNumber,RecordID)"
        SQLStr &= ")"
        ExecuteSQL(SQLStr, ErrorMessage)

        ' Access needs the long type for this key; other databases use int.
        If M_MS_Access_Database = True Then
            SQLStr = "Create table FI_Additional_Cust_Add(Ref_no long primary key,Add_Record_ID int)"
        Else
            SQLStr = "Create table FI_Additional_Cust_Add(Ref_no int primary key,Add_Record_ID int)"
        End If
        ExecuteSQL(SQLStr, ErrorMessage)
        SQLStr = "alter table FI_Caller_Master add Access_Card_No varchar(30)"
        ExecuteSQL(SQLStr, ErrorMessage)
        Return True
    End Function

    Function Update_Indexes() As Boolean
        Dim Update_Indexes_Success As Boolean
        Dim SQLStr As String = ""
        Dim ErrorMessage As String = ""
        Dim DS_TMP As New DataSet

        On Error Resume Next

        Return True
    End Function
    ''' <summary>
    ''' Type-to-filter for a C1FlexGrid bound to a DataTable. X_DG_Chractor is the caller's running
    ''' search text, kept between keystrokes. The label shows the text and turns red when the filter
    ''' throws or leaves only one grid row.
    ''' </summary>
    Sub M_Proc_Grid_Filter(ByVal dgvSearch As C1.Win.C1FlexGrid.C1FlexGrid, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByRef X_DG_Chractor As String, ByRef LBL_DISPALY As Label, ByVal X_Search_Type As String)
        Dim x As Int16 = 0
        x = dgvSearch.Col
        Dim X_Col_Name As String = dgvSearch.Cols(x).Name.ToString()
        Dim IsSearchNumber As Boolean

        LBL_DISPALY.BackColor = Color.Black

        ' Backspace drops the last character; when the text is only spaces nothing is removed.
        If e.KeyChar = Chr(Keys.Back) Then
            If X_DG_Chractor.Trim.Length > 0 Then
                X_DG_Chractor = Mid(X_DG_Chractor, 1, X_DG_Chractor.Length - 1)
            End If
        Else
            ' A null key char is ignored so it never becomes part of the search text.
            If e.KeyChar <> Chr(0) Then
                X_DG_Chractor = X_DG_Chractor & e.KeyChar.ToString()
            End If
        End If
        LBL_DISPALY.Text = X_DG_Chractor.ToString.Trim
        Dim dv As DataView
        Dim dt As DataTable
        ' The filter is applied to the DataTable's DefaultView, so the grid must be bound to a
        ' DataTable directly or the cast fails.
        dt = dgvSearch.DataSource
        dv = dt.DefaultView
        ' Empty search text clears the filter and shows all rows again.
        If X_DG_Chractor.Length = 0 Then
            dv.RowFilter = ""
        Else
            If dgvSearch.Rows.Count <= 1 And LBL_DISPALY.Text.Length = 0 Then
                dv.RowFilter = ""
            Else
                Try
                    ' A current column of 0 leaves the type flag False, so column 0 is filtered
                    ' with the numeric >= form.
                    If dgvSearch.Col > 0 Then
                        X_Col_Name = dgvSearch.Cols(dgvSearch.Col).Name.ToString()
                        ' throw exception under data base with number data type search in string
                        If dgvSearch.Cols(dgvSearch.Col).DataType.ToString = "System.String" Then
                            IsSearchNumber = True
                        Else
                            IsSearchNumber = False
                        End If
                    End If
                    If X_Col_Name <> "" Then
                        If LBL_DISPALY.Text.Trim = "" Then
                            dv.RowFilter = ""
                        Else
                            ' add conditions
                            If IsSearchNumber = True Then
                                ' partial search
                                If X_Search_Type = "Global" Then
                                    ' "Global" matches anywhere in the value, for example typing
                                    ' "ab" gives [Name] like '*ab*'; any other search type matches
                                    ' only at the start, 'ab*'.
                                    dv.RowFilter = "[" & X_Col_Name & "] like '*" & LBL_DISPALY.Text.Trim.Replace("'", "''") & "*'"
                                Else
                                    dv.RowFilter = "[" & X_Col_Name & "] like '" & LBL_DISPALY.Text.Trim.Replace("'", "''") & "*'"
                                End If
                            Else
                                ' Non-string columns get a comparison, for example "Price >=12".
                                ' Non-numeric text makes the filter throw, and the Catch turns the
                                ' label red.
                                dv.RowFilter = X_Col_Name & " >=" & LBL_DISPALY.Text.Trim
                            End If

                        End If
                    End If

                    ' A count of 1 means only one row remains, which the red label reports as no
                    ' match.
                    If dgvSearch.Rows.Count = 1 And LBL_DISPALY.Text.Length > 0 Then
                        LBL_DISPALY.BackColor = Color.Red
                    End If
                Catch ex As Exception
                    LBL_DISPALY.BackColor = Color.Red
                End Try
            End If
        End If
        ' Column 0 is renumbered with each row's grid index after filtering, from the first
        ' non-fixed row onward.
        For j As Int16 = dgvSearch.Rows.Fixed To dgvSearch.Rows.Count - 1
            dgvSearch(j, 0) = j
        Next
    End Sub
    ''' <summary>
    ''' Copies every grid cell, fixed rows and columns included, to the clipboard as text; an empty
    ''' grid only shows a message.
    ''' </summary>
    Public Sub M_Proc_C1FlexGrid_To_Clipboard(ByVal fg As C1FlexGrid)
        If fg.Rows.Count = 0 Then
            MsgBox("No record found to copy..........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        ' The whole grid is selected so that Selection.Clip covers all cells.
        fg.Select(0, 0, fg.Rows.Count - 1, fg.Cols.Count - 1, False)
        Clipboard.SetText(fg.Selection.Clip)
        ' Selecting cell 0,0 afterwards replaces the full-grid selection and leaves it visible.
        fg.Select(0, 0, 0, 0, True)
        MsgBox("SucceFully Copied......!", MsgBoxStyle.Information, M_MsgBox_Title)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Event handler that records the sender in M_Last_Activated_Object so other code can find the
    ''' most recently activated control.
    ''' </summary>
    Sub M_Proc_Last_Activated_Object(ByVal sender As Object, ByVal e As System.EventArgs)
        M_Last_Activated_Object = sender
    End Sub
    ''' <summary>
    ''' Depth-first search of X_Form's control tree for the first control whose trimmed Name equals
    ''' that of X_Find_Control. It matches by name, not by reference, so a different control with
    ''' the same name can be returned. Returns Nothing when no name matches.
    ''' </summary>
    Public Function Proc_Find_Control_From_Control(ByRef X_Form As Control, ByVal X_Find_Control As Control) As Control
        Dim Controlx As Control
        Dim Found_Control As Control
        For Each Controlx In X_Form.Controls
            ' Each child is checked before its own children, so a matching parent is returned
            ' before any match nested below it.
            If X_Find_Control.Name.ToString.Trim = Controlx.Name.ToString.Trim Then Return Controlx
            Found_Control = Proc_Find_Control_From_Control(Controlx, X_Find_Control)
            If Found_Control IsNot Nothing Then Return Found_Control
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Checks the address against a fixed pattern, giving True only on a full match.
    ''' </summary>
    Function ISEmailAddress(ByVal emailAddress As String) As Boolean
        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailAddressMatch As Match = Regex.Match(emailAddress, pattern)
        If emailAddressMatch.Success Then
            ISEmailAddress = True
        Else
            ISEmailAddress = False
        End If
    End Function
    ''' <summary>
    ''' Returns the description of an item code, or "" when the query reports an error or finds no
    ''' row.
    ''' </summary>
    Function Get_Item_Desc(ByVal X_item_cd As String) As String
        Dim SqlStr As String = ""
        Dim ErrorFound As Boolean
        Dim ErrorMessage As String = ""
        Dim DS_tmp As New DataSet
        Get_Item_Desc = ""
        ' The code is trimmed and its single quotes are doubled before being put into the SQL
        ' literal.
        SqlStr = "select item_desc from fi_itmmast where item_cd ='" & X_item_cd.Trim.Replace("'", "''") & "'"
        DS_tmp = GetDataSet(SqlStr, ErrorMessage, "", True)
        If ErrorMessage.Trim = "" Then
            If DS_tmp.Tables(0).Rows.Count > 0 Then
                Get_Item_Desc = DS_tmp.Tables(0).Rows(0).Item(0).ToString.Trim
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds an in-memory lookup table of caller types, for use as a list source, without any
    ''' database access.
    ''' </summary>
    Function M_Proc_FI_Caller_Master_Caller_Type() As DataTable
        Dim SQlstr As String = ""
        Dim ErrorMessage As String = ""
        Dim dt As New DataTable
        Dim dcColumn As New DataColumn
        ' Code values match the integer Caller_Type column created in Update_CallerID_Tables,
        ' where 0 is the default for existing callers.
        dt.Columns.Add("Code", GetType(Int32))
        dt.Columns.Add("Name", GetType(String))
        Dim dr As DataRow = dt.NewRow
        dr("Code") = 0
        dr("Name") = "Local"
        dt.Rows.Add(dr)
        dr = dt.NewRow
        dr("Code") = 1
        dr("Name") = "Corporate"
        dt.Rows.Add(dr)
        Return dt
    End Function
End Module
