' Shows rows from a passed DataSet, or from the SQL text given to the constructor, in the fg1 grid
' so the user can pick one. Typed keys narrow the rows through M_Proc_Grid_Filter, either from the
' real keyboard or from on-screen buttons built from the KeyBoard_Keys table. Enter, Escape or the
' Select button hides the form instead of closing it, so the caller can still read X_Selected and
' Return_value afterwards. The caption passed in decides extra behaviour. The three party-list
' captions get buttons that open Frm_Customer_Master and then reload the grid from the stored
' query. The search mode is saved per caption on dispose and read back on load.
Imports C1.Win.C1FlexGrid
Imports System.Data
Public Class Frm_Help
    ''' <summary>
    ''' Filter text built up across key presses and passed to M_Proc_Grid_Filter each time; the
    ''' on-screen Clear key empties it.
    ''' </summary>
    Dim X_DG_Chractor As String = ""
    ''' <summary>
    ''' Query run by Load when no DataSet was passed. XX_Str holds the same text for Reload_data and
    ''' for the checks in Cmd_Select_Click.
    ''' </summary>
    Dim X_Ogr_Str As String = ""
    Dim X_Sender_Form_Name As String = ""
    Dim X_Sender_Form As Object = Nothing
    ''' <summary>
    ''' Grid column that Change_Column_Event last sorted on; it starts at 0.
    ''' </summary>
    Dim X_Col_Selected As Int16
    ''' <summary>
    ''' Result read by the caller through Return_value. Load blanks the six initial slots, and
    ''' Assign_Result redimensions it to one, two or three entries.
    ''' </summary>
    Dim X_Array(5) As String
    ''' <summary>
    ''' When this is not Nothing, Load binds its first table and skips the query.
    ''' </summary>
    Dim X_Get_DS As New DataSet
    Dim mColName As String = ""
    Dim mIsString As Boolean
    Public X_Selected As Boolean
    ''' <summary>
    ''' On-screen keyboard buttons. M_Proc_Create_Key_Board creates them, and
    ''' M_Proc_ReCreate_Key_Board relabels them by the same index.
    ''' </summary>
    Dim Cmd_MB_Keys() As ThinkSoftLib001.ThinkSoftLib001
    ''' <summary>
    ''' Base colour of the template button, put back on each key when it gains focus or the mouse
    ''' moves over it.
    ''' </summary>
    Private X_Org_Color As Color
    Dim XX_Str As String = ""
    Public X_Select_Row As C1.Win.C1FlexGrid.Row
    ''' <summary>
    ''' "NA" skips the load-time sort, "Desc" sorts column 1 descending, and any other value,
    ''' including "" or Nothing, sorts it ascending.
    ''' </summary>
    Dim XX_Sort_Order As String
    Dim XX_ResizeDone As Boolean = False
    ''' <summary>
    ''' Win32 call used to synthesize key presses for Caps Lock and for the on-screen keys.
    ''' </summary>
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Int32, ByVal dwExtraInfo As Int32)
    Const VK_CAPITAL = &H14
    Const KEYEVENTF_EXTENDEDKEY = &H1
    Const KEYEVENTF_KEYUP = &H2
    ''' <summary>
    ''' "Customer" or "Supplier", set only for the three party-list captions. The modify, create and
    ''' delete buttons use it to pick the party type sent to Frm_Customer_Master.
    ''' </summary>
    Dim XX_Customer_Supplier As String = ""
    ''' <summary>
    ''' Caption exactly as passed in. Me.Text gets a hint appended, so the caption checks and the
    ''' registry section use this value instead.
    ''' </summary>
    Dim XX_Form_Caption As String = ""
    ''' <summary>
    ''' Full constructor. X_Str is the query, X_From_dt and X_To_Dt fill the date pickers, and
    ''' X_Sort_Order is read by Load.
    ''' </summary>
    Sub New(ByVal X_Form_Caption As String, X_Str As String, ByVal X_From_dt As Date, ByVal X_To_Dt As Date, ByVal Sender_Form As Object, ByVal X_PASS_Ds As DataSet, ByVal X_Sort_Order As String)

        ' This call is required by the designer.
        InitializeComponent()
        XX_Str = X_Str
        ' Add any initialization after the InitializeComponent() call.
        If X_From_dt = Nothing Then
            Me.Label1.Visible = False
            Me.Label2.Visible = False
            Me.Dt_From.Visible = False
            Me.Dt_To.Visible = False
        Else
            Me.Dt_From.Value = X_From_dt
            Me.Dt_To.Value = X_To_Dt
        End If
        Me.Text = X_Form_Caption.Trim
        X_Ogr_Str = X_Str
        X_Sender_Form = Sender_Form
        XX_Form_Caption = X_Form_Caption
        X_Get_DS = X_PASS_Ds
        XX_Sort_Order = X_Sort_Order
        AddHandler fg1.GotFocus, AddressOf M_Proc_Last_Activated_Object
        ' Only these three captions show the maintenance buttons. Pnl_Customer is made visible in
        ' both branches.
        If X_Form_Caption = "Customer List" Or X_Form_Caption = "Supplier List" Or X_Form_Caption = "Corporate Customer List" Then
            Me.Cmd_MB_Modify.Visible = True
            Me.Cmd_Mb_Create_Customer.Visible = True
            Me.Cmd_Mb_Delete_Customer.Visible = True
            Me.Pnl_Customer.Visible = True
            If X_Form_Caption = "Customer List" Or X_Form_Caption = "Corporate Customer List" Then
                XX_Customer_Supplier = "Customer"
            Else
                XX_Customer_Supplier = "Supplier"
            End If
        Else
            Me.Cmd_MB_Modify.Visible = False
            Me.Cmd_Mb_Create_Customer.Visible = False
            Me.Cmd_Mb_Delete_Customer.Visible = False
            Me.Pnl_Customer.Visible = True
        End If
        ' After this line Me.Text no longer equals the caption, so later checks on Me.Text use
        ' IndexOf or compare against the full suffixed text.
        Me.Text = Me.Text + " " + "Alt+S --> Straight, Alt+G Gloable Search"
        Me.Cmd_Staff_Log_Off.Visible = False

        ' The staff picker replaces Exit with a log-off button; Escape and Enter still hide the
        ' form.
        If X_Form_Caption = "Staff List" Then
            Me.Cmd_MB_Exit.Visible = False
            Me.Cmd_Staff_Log_Off.Visible = True
        End If
        ' The sender's name picks column formats in Load. The zero-weight button appears only when
        ' the sender is Frm_Sale_Transactions and its weight label is showing.
        If X_Sender_Form IsNot Nothing Then
            X_Sender_Form_Name = X_Sender_Form.name
            If X_Sender_Form.name = "Frm_Sale_Transactions" Then
                If CType(X_Sender_Form, Frm_Sale_Transactions).Lbl_Weight_From_Weighing_Scale.Visible = True Then
                    Me.Cmd_Weight_Scale_Lable_Zero.Visible = True
                    Me.Lbl_Weight_From_Weighing_Scale.Visible = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The constructor above with the default sort order (ascending on the first data column).
    ''' </summary>
    Sub New(ByVal X_Form_Caption As String, X_Str As String, ByVal X_From_dt As Date, ByVal X_To_Dt As Date, ByVal Sender_Form As Object, ByVal X_PASS_Ds As DataSet)
        Me.New(X_Form_Caption, X_Str, X_From_dt, X_To_Dt, Sender_Form, X_PASS_Ds, "")
    End Sub
    ''' <summary>
    ''' Display-only variant: no query text is stored, so the grid comes only from X_PASS_Ds, and
    ''' Select and the maintenance buttons are hidden. XX_Sort_Order stays Nothing, which VB
    ''' compares as "", so Load sorts column 1 ascending.
    ''' </summary>
    Sub New(ByVal X_Title As String, ByVal X_PASS_Ds As DataSet)
        ' This call is required by the designer.
        InitializeComponent()
        X_Get_DS = X_PASS_Ds
        Me.Text = X_Title

        Me.Cmd_MB_Exit.Visible = True
        Me.Cmd_Select.Visible = False
        Me.Cmd_MB_Modify.Visible = False
        Me.Cmd_Staff_Log_Off.Visible = False
        Me.Cmd_Mb_Delete_Customer.Visible = False
        Me.Cmd_Mb_Create_Customer.Visible = False
        XX_Form_Caption = X_Title
        Me.Text = Me.Text + " " + "Alt+S --> Straight, Alt+G Gloable Search"
    End Sub
    ''' <summary>
    ''' Saves the combo's search mode under this caption, which Load reads back the next time the
    ''' same caption opens, and clears the global XX_Change_Mode.
    ''' </summary>
    Private Sub Frm_Help_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        XX_Change_Mode = ""
        SaveSetting("IxbevoHospitality", XX_Form_Caption, "SearchMethod", Me.Cbo_Straight_Gloable.Text.Trim)
    End Sub
    Private Sub Frm_Help_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Setting Text selects the matching combo item, and that text is the mode passed to
        ' M_Proc_Grid_Filter on every key.
        If e.Alt = True AndAlso e.KeyCode = Keys.S Then
            Me.Cbo_Straight_Gloable.Text = "Straight"
        End If
        If e.Alt = True AndAlso e.KeyCode = Keys.G Then
            Me.Cbo_Straight_Gloable.Text = "Global"
        End If

    End Sub
    Private Sub Frm_Help_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then

        End If
    End Sub

    ''' <summary>
    ''' Order matters here: data is bound before formatting, column locking and sorting. The
    ''' keyboard is built before the resize so its buttons are included.
    ''' </summary>
    Private Sub Frm_Help_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Timer_Weighing_Scale.Stop()
        ' When scale communication is on, the label mirrors M_Pass_Weighing_Scale_Weight every 100
        ' ms through Timer_Weighing_Scale_Tick.
        If General_Variables.M_Weighing_Scale_Communication = True Then
            Me.Lbl_Weight_From_Weighing_Scale.Visible = True
            Me.Timer_Weighing_Scale.Interval = 100
            Me.Timer_Weighing_Scale.Start()
        Else
            Me.Lbl_Weight_From_Weighing_Scale.Visible = False
            Me.Timer_Weighing_Scale.Stop()
        End If
        Dim Ds As New DataSet
        Me.Cbo_Straight_Gloable.Items.Add("Straight")
        Me.Cbo_Straight_Gloable.Items.Add("Global")
        ' Global is the default, and only a saved value of "Straight" switches to index 0.
        Me.Cbo_Straight_Gloable.SelectedIndex = 1
        Dim X_Str_Straight As String = ""
        X_Str_Straight = GetSetting("IxbevoHospitality", XX_Form_Caption, "SearchMethod", "")
        If X_Str_Straight.Trim = "Straight" Then
            Me.Cbo_Straight_Gloable.SelectedIndex = 0
        End If
        Dim errstr As String = ""
        Dim X_Logic As Double
        Dim i As Int16
        ' Blanks all six slots so a caller that reads Return_value before any Enter or Escape gets
        ' empty strings.
        For i = 0 To UBound(X_Array)
            X_Array(i) = ""
        Next i
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = M_Date_Format
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = M_Date_Format
        If X_Get_DS IsNot Nothing Then
            Me.fg1.DataSource = X_Get_DS.Tables(0)
        Else
            ' On a query error the message is shown and the form is disposed. Load then exits
            ' before any grid setup.
            Ds = GetDataSet(X_Ogr_Str, errstr, "", True)
            If errstr.Trim <> "" Then
                MsgBox(errstr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                MyBase.Dispose()
                Exit Sub
            End If
            Try
                Me.fg1.DataSource = Ds.Tables(0)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End Try


            Ds.Dispose()


            Ds = Nothing
        End If

        M_Proc_Fg_Beautification(Me.fg1, True)
        Me.fg1.Font = New Font("Arial", 13, FontStyle.Bold)
        AutoSizeCols(Me.fg1)
        ' Enter must not move the grid cursor, so the current row is still the one selected when
        ' the Enter handlers run.
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Call DisableColumn()

        ' Sender-specific number formats, found by column caption, so those columns must exist in
        ' that sender's result.
        If X_Sender_Form_Name = "Frm_FoodItems_Consumption_Process001" Then
            fg1.Cols(fg1.Cols.IndexOf("Total Consumption Qty")).Style.Format = "0.0000"

        End If
        If X_Sender_Form_Name = "Frm_FoodItems_Consumption_Process002" Then
            fg1.Cols(fg1.Cols.IndexOf("Total Sold Qty")).Style.Format = "0.0000"

        End If

        If X_Sender_Form_Name = "Frm_FI_Itmmast001" Then

            fg1.Cols(fg1.Cols.IndexOf("Raw Qty")).Style.Format = "0.0000"
            fg1.Cols(fg1.Cols.IndexOf("Cost")).Style.Format = "0.000"
            fg1.Cols(fg1.Cols.IndexOf("Value")).Style.Format = "0.000"
        End If
        X_Logic = 0
        ' IndexOf > 0 needs "Sale Invoice" somewhere after the first character. "Sale Invoice
        ' List" gives 0 and keeps X_Logic at 0, so the keys stay at table size.
        If Me.Text.IndexOf("Sale Invoice") > 0 Then
            X_Logic = 0.72
        End If
        Call M_Proc_Create_Key_Board(Me.Panel_KeyBoard, Cmd_MB_Keys, Me.Cmd_MB_Alpha_keys, X_Logic)
        ' Runs once per instance. A Sale Invoice window is narrowed to 69% of its width, for
        ' example 1000 px to 690 px, and pinned to the left edge before Resize_Form.
        If XX_ResizeDone = False Then
            If Me.Text.IndexOf("Sale Invoice") > 0 Then
                Me.Width = Me.Width * 0.69
                Me.Left = 0
            End If
            Resize_Form(Me)
            XX_ResizeDone = True
        Else

        End If


        ' If Caps Lock is on, a synthesized press and release turns it off, so typing starts in
        ' lowercase and matches the small key labels.
        If IsKeyLocked(Keys.CapsLock) Then
            keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or 0, 0)
            keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
        End If
        If XX_Sort_Order <> "NA" Then
            If XX_Sort_Order = "Desc" Then
                Me.fg1.Sort(C1.Win.C1FlexGrid.SortFlags.Descending, 1)
            Else
                Me.fg1.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 1)
            End If
        End If
        ' Fixed widths for the first five columns, applied only when the whole window text equals
        ' this string.
        If Me.Text = "List of Stock goes down from Min. Stk level" Then
            Me.fg1.Cols(0).Width = 50
            Me.fg1.Cols(1).Width = 100
            Me.fg1.Cols(2).Width = 300
            Me.fg1.Cols(3).Width = 100
            Me.fg1.Cols(4).Width = 100
        End If
        If Me.Text.IndexOf("Sale Invoice") > 0 Then
            Me.Left = 0
            Me.fg1.Cols(2).Width = 100
        End If
    End Sub

    ''' <summary>
    ''' Fills the array the caller reads through Return_value. Escape gives two empty strings. Enter
    ''' takes columns 1 to 3 when the grid has more than three columns, columns 1 and 2 when it has
    ''' three, otherwise column 1; column 0 is the fixed column.
    ''' </summary>
    Public Sub Assign_Result(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' ReDim without Preserve resets the entries, so each branch sets only the slots it needs.
        If e.KeyChar = ChrW(27) Then
            ReDim X_Array(1)
            X_Array(0) = ""
            X_Array(1) = ""
        End If
        If e.KeyChar = ChrW(13) Then
            ' Cols.Count - 1 counts the data columns. With 4 grid columns, 3 > 2 holds and three
            ' values are taken. If no data row is current, the entries stay Nothing rather than
            ' "".
            If Me.fg1.Cols.Count - 1 > 2 Then
                ReDim X_Array(2)
                If Me.fg1.Row > 0 Then
                    X_Array(0) = Me.fg1(fg1.Row, 1).ToString.Trim
                    X_Array(1) = Me.fg1(fg1.Row, 2).ToString.Trim
                    X_Array(2) = Me.fg1(fg1.Row, 3).ToString.Trim
                End If
            ElseIf Me.fg1.Cols.Count > 2 Then
                ReDim X_Array(1)
                If Me.fg1.Rows.Count > 1 Then
                    X_Array(0) = Me.fg1(fg1.Row, 1).ToString.Trim
                    X_Array(1) = Me.fg1(fg1.Row, 2).ToString.Trim
                Else
                    X_Array(0) = ""
                    X_Array(1) = ""

                End If
            Else
                ReDim X_Array(0)
                If Me.fg1.Rows.Count > 1 Then
                    X_Array(0) = Me.fg1(fg1.Row, 1).ToString.Trim
                Else
                    X_Array(0) = ""
                End If
            End If
        End If
    End Sub

    Private Sub fg1_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg1.CellChanged

    End Sub

    ''' <summary>
    ''' Runs the column check first, so typing after moving to another column re-sorts on that
    ''' column before the filter runs.
    ''' </summary>
    Private Sub fg1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles fg1.KeyPress
        Call Change_Column_Event()
        ' Enter and Escape end the lookup. Enter is also seen by fg1_KeyDown, which is what sets
        ' X_Selected. Escape leaves X_Selected unchanged.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Escape) Then

            Call Assign_Result(e)


            Me.Hide()
        Else
            M_Proc_Grid_Filter(Me.fg1, e, X_DG_Chractor, Me.LBL_DISPALY, Me.Cbo_Straight_Gloable.Text)
            ' After each filter pass the punch list is re-sorted newest first on PDateTime,
            ' overriding the column sort above.
            If Me.Text = "Item Punch List Alt+S --> Straight, Alt+G Gloable Search" Then
                Me.fg1.Sort(SortFlags.Descending, Me.fg1.Cols.IndexOf("PDateTime"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the field itself. Callers read it after the form hides, because Assign_Result
    ''' replaces it on each Enter or Escape.
    ''' </summary>
    Function Return_value() As Array
        Return X_Array
    End Function

    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub

    ''' <summary>
    ''' Enter marks a selection and hides the form. The values themselves come from Assign_Result in
    ''' the KeyPress path.
    ''' </summary>
    Private Sub fg1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fg1.KeyDown
        If e.KeyCode = Keys.Enter Then
            X_Selected = True
            Me.Hide()
        End If
    End Sub

    Private Sub fg1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fg1.KeyUp

    End Sub

    ''' <summary>
    ''' Sorts only when the cursor column differs from the last sorted one. Moving from column 1 to
    ''' 2 sorts ascending on 2, and later keys in column 2 do not re-sort.
    ''' </summary>
    Private Sub Change_Column_Event()

        If Not X_Col_Selected = fg1.Col Then

            Me.fg1.Sort(SortFlags.Ascending, Me.fg1.Col)

            X_Col_Selected = Me.fg1.Col
        End If

    End Sub

    Private Sub MB_Cmd_Copy_To_Clip_Board_Click(sender As System.Object, e As System.EventArgs) Handles MB_Cmd_Copy_To_Clip_Board.Click
        M_Proc_C1FlexGrid_To_Clipboard(Me.fg1)
    End Sub

    Private Sub Cmd_MB_Alpha_keys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Alpha_keys.Click
        ' Focus goes back to the last active control first, so the SendKeys text held in the
        ' button's Tag lands there and not on the button.
        Me.ActiveControl = Main.M_Last_Activated_Object
        SendKeys.Send(Me.Cmd_MB_Alpha_keys.Tag)
    End Sub
    ''' <summary>
    ''' Click handler for every on-screen key. Focus is restored to the last active control so
    ''' synthesized keys reach it, and each key's Tag decides what is sent.
    ''' </summary>
    Private Sub Key_Press_Events(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Error_Str As String = ""
        Dim x_button As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        Me.ActiveControl = Main.M_Last_Activated_Object
        ' The CAPS key acts only while its colour is gray or white. It swaps every key to the big
        ' or small labels and toggles the real Caps Lock, so the labels and the lock state stay
        ' paired.
        If sender.text.ToString.Trim.ToUpper = "CAPS" Then
            If CType(sender, Button).ForeColor = Color.Gray Or CType(sender, Button).ForeColor = Color.White Then
                If System.Windows.Forms.Control.IsKeyLocked(System.Windows.Forms.Keys.CapsLock) Then
                    Call M_Proc_ReCreate_Key_Board(Cmd_MB_Keys, False)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or 0, 0)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                    CType(sender, Button).ForeColor = Color.Gray
                Else
                    Call M_Proc_ReCreate_Key_Board(Cmd_MB_Keys, True)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or 0, 0)
                    keybd_event(VK_CAPITAL, &H45, KEYEVENTF_EXTENDEDKEY Or KEYEVENTF_KEYUP, 0)
                    CType(sender, Button).ForeColor = Color.White

                End If
            End If
        Else
            Try


                ' These three characters go out as text, not as virtual-key codes.
                If x_button.Text.Trim = "@" Or x_button.Text.Trim = "-" Or x_button.Text.Trim = "_" Then

                    My.Computer.Keyboard.SendKeys(x_button.Text.Trim)
                ElseIf x_button.Text.Trim = "Clear" Then
                    Me.LBL_DISPALY.Text = ""
                    X_DG_Chractor = ""
                    ' Clear reruns the filter with a space key and empty filter text, which resets
                    ' the display label and the grid filter.
                    Dim X_E As New System.Windows.Forms.KeyPressEventArgs(" "c)
                    M_Proc_Grid_Filter(Me.fg1, X_E, X_DG_Chractor, Me.LBL_DISPALY, Me.Cbo_Straight_Gloable.Text)
                Else

                    ' Tag must parse as a byte virtual-key code; anything else throws and ends up
                    ' in the message box below. After the press and release, the modifier-release
                    ' helpers run so no Shift or Alt stays held.
                    keybd_event(CType(x_button.Tag.ToString, Byte), 0, 0, 0)
                    keybd_event(CType(x_button.Tag.ToString, Byte), 0, KEYEVENTF_KEYUP, 0)
                    shiftrelease()
                    altrelease()
                    leftaltrelease()
                End If


            Catch ex As Exception
                Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                X_MsgBox.ShowDialog()
                X_MsgBox.Dispose()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Builds one button per KeyBoard_Keys row, in ID order. Each button is a copy of the template
    ''' button's properties, with position, size, label and Tag taken from the table; the template
    ''' is shown only while copying.
    ''' </summary>
    Private Sub M_Proc_Create_Key_Board(ByRef X_Panel As Panel, ByRef X_Cmd() As ThinkSoftLib001.ThinkSoftLib001, ByRef X_Cmd_Source_Property As ThinkSoftLib001.ThinkSoftLib001, ByVal X_ReizeButtonPercentage As Double)
        Dim X_SQL As String = ""
        Dim errstr As String = ""
        Dim DT_Dr As DataSet = New DataSet
        Dim PostalFontNormal As New Font("Arial", 10, FontStyle.Bold)
        Dim PostalFontsmall As New Font("Arial", 8, FontStyle.Bold)

        X_SQL = "select ID"
        X_SQL += ",xTop"
        X_SQL += ",xLeft"
        X_SQL += ",xWidth"
        X_SQL += ",xHeight"
        X_SQL += ",TextSmall"
        X_SQL += ",TextBig"
        X_SQL += ",xTagSmall"
        X_SQL += ",xTagBig"
        X_SQL += " from KeyBoard_Keys ORDER BY ID"
        DT_Dr = GetDataSet(X_SQL, errstr, "", True)
        X_Cmd_Source_Property.Visible = True

        ReDim X_Cmd(DT_Dr.Tables(0).Rows.Count)

        For i As Int16 = 0 To DT_Dr.Tables(0).Rows.Count - 1
            X_Cmd(i) = New ThinkSoftLib001.ThinkSoftLib001
            Call M_Proc_Transfer_Property_MB_BUTTON(X_Cmd_Source_Property, X_Cmd(i), False)

            X_Org_Color = X_Cmd_Source_Property.BaseColor

            X_Cmd(i).Top = CInt(DT_Dr.Tables(0).Rows(i).Item("xTop"))
            X_Cmd(i).Left = CInt(DT_Dr.Tables(0).Rows(i).Item("xLeft"))
            X_Cmd(i).Height = CInt(DT_Dr.Tables(0).Rows(i).Item("xHeight"))
            X_Cmd(i).Width = CInt(DT_Dr.Tables(0).Rows(i).Item("xWidth"))
            ' With a scale factor, keys shrink and each key with a nonzero xLeft is packed right
            ' after the previous key. For example, at 0.72 a 50 px key becomes 36 px wide and the
            ' next key starts at left 36. When scaling, the first row must have xLeft 0, because
            ' it has no previous key.
            If X_ReizeButtonPercentage > 0 Then
                X_Cmd(i).Height = X_Cmd(i).Height * X_ReizeButtonPercentage
                X_Cmd(i).Width = X_Cmd(i).Width * X_ReizeButtonPercentage
                If DT_Dr.Tables(0).Rows(i).Item("xLeft") <> 0 Then
                    X_Cmd(i).Left = X_Cmd(i - 1).Left + X_Cmd(i - 1).Width
                End If
            End If
            ' Buttons start with the small labels and tags, which matches Load turning Caps Lock
            ' off.
            X_Cmd(i).Text = DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim
            X_Cmd(i).Tag = DT_Dr.Tables(0).Rows(i).Item("xTagSmall").ToString.Trim
            If DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim.ToUpper = "CLEAR" Or DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim.ToUpper = "BACK" Or DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim.ToUpper = "HOME" Or DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim.ToUpper = "END" Then
                X_Cmd(i).Font = PostalFontNormal
            End If
            If DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim.ToUpper = "DELETE" Then
                X_Cmd(i).Font = PostalFontsmall
            End If
            ' An "UPCOFF" tag starts gray, one of the two colours the CAPS branch in
            ' Key_Press_Events accepts.
            If X_Cmd(i).Tag.ToString.Trim = "UPCOFF" Then
                X_Cmd(i).ForeColor = System.Drawing.Color.Gray

            End If

            X_Panel.Controls.Add(X_Cmd(i))
            AddHandler X_Cmd(i).Click, AddressOf Key_Press_Events
            AddHandler X_Cmd(i).GotFocus, AddressOf Keys_GotFocus
            AddHandler X_Cmd(i).MouseMove, AddressOf X_Cmd_Mb_Button_MouseHover
        Next
        X_Cmd_Source_Property.Visible = False
    End Sub
    ''' <summary>
    ''' Resets the button to the template's base colour saved during creation.
    ''' </summary>
    Private Sub Keys_GotFocus(sender As Object, e As System.EventArgs)
        sender.basecolor = X_Org_Color
    End Sub

    Private Sub X_Cmd_Mb_Button_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.BaseColor = X_Org_Color
    End Sub
    ''' <summary>
    ''' Relabels the existing buttons by row index, so the table must keep the same rows and ID
    ''' order as when the keyboard was built. True selects the big labels and tags, False the small
    ''' ones.
    ''' </summary>
    Private Sub M_Proc_ReCreate_Key_Board(ByRef X_Cmd() As ThinkSoftLib001.ThinkSoftLib001, ByVal X_Caption_OFFON As Boolean)
        Dim X_SQL As String = ""
        Dim errstr As String = ""
        Dim DT_Dr As DataSet = New DataSet

        X_SQL = "select ID"
        X_SQL += ",xTop"
        X_SQL += ",xLeft"
        X_SQL += ",xWidth"
        X_SQL += ",xHeight"
        X_SQL += ",TextSmall"
        X_SQL += ",TextBig"
        X_SQL += ",xTagSmall"
        X_SQL += ",xTagBig"
        X_SQL += " from KeyBoard_Keys ORDER BY ID"
        DT_Dr = GetDataSet(X_SQL, errstr, "", True)

        For i As Int16 = 0 To DT_Dr.Tables(0).Rows.Count - 1

            If X_Caption_OFFON = False Then
                X_Cmd(i).Text = DT_Dr.Tables(0).Rows(i).Item("TextSmall").ToString.Trim
                X_Cmd(i).Tag = DT_Dr.Tables(0).Rows(i).Item("xTagSmall").ToString.Trim
            Else
                X_Cmd(i).Text = DT_Dr.Tables(0).Rows(i).Item("TextBig").ToString.Trim
                X_Cmd(i).Tag = DT_Dr.Tables(0).Rows(i).Item("xTagBig").ToString.Trim
            End If
        Next

    End Sub

    Private Sub Frm_Help_LocationChanged(sender As Object, e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    ''' <summary>
    ''' The two remark queries skip the party-list check. Party lists with no data row prompt the
    ''' user to create one instead.
    ''' </summary>
    Private Sub Cmd_Select_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Select.Click
        If XX_Str = "select Remarks from  Item_Return_Remark order by Remarks" Then

        ElseIf XX_Str = "select Remarks from  Discount_Remark order by Remarks" Then

        ElseIf XX_Form_Caption = "Customer List" Or XX_Form_Caption = "Supplier List" Or XX_Form_Caption = "Corporate Customer List" Then
            If (Me.fg1.Rows.Count > 1) = False Then
                Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Please create customer......!", "", True, 0, True)
                MsgBox.ShowDialog()
                MsgBox.Dispose()
                Exit Sub
            End If

        End If
        ' Rows.Count > 1 means at least one data row below the fixed header. The discount-reason
        ' prompt may be confirmed even when empty. Select does not fill X_Array, which keeps the
        ' values from Load or the last Enter or Escape.
        If (Me.fg1.Rows.Count > 1) = False Then


            If XX_Form_Caption = "Pelase enter the Reason For Discount" Then
                X_Selected = True
                Me.Hide()
            Else
                Dim MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry no any record found......!", "", True, 0, True)
                MsgBox.ShowDialog()
                MsgBox.Dispose()

            End If
        Else
            X_Selected = True
            Me.Hide()

        End If

    End Sub

    ''' <summary>
    ''' Needs a current data row. It reads the CallerID column, opens the party editor modally in
    ''' MODIFY mode, then reloads the grid from XX_Str. Customers get "Local" for Delivery and
    ''' "Corporate" for Corporate mode; suppliers always pass "".
    ''' </summary>
    Private Sub Cmd_MB_Modify_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Modify.Click
        Dim X_Mode_Type As String = ""
        If Not Me.fg1.Row > 0 Then
            MsgBox("Sorry no any Party Found........!", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        Else
            Dim X_CallerID As String = Me.fg1(Me.fg1.Row, Me.fg1.Cols.IndexOf("CallerID")).ToString.Trim
            If XX_Customer_Supplier = "Customer" Then
                If M_Mode_Type = Mode_Type.Delivery Then
                    X_Mode_Type = "Local"
                End If
                If M_Mode_Type = Mode_Type.Corporate Then
                    X_Mode_Type = "Corporate"
                End If
                Dim x_form As New Frm_Customer_Master(X_CallerID, False, False, X_Mode_Type, "MODIFY", True, "Customer")
                x_form.ShowDialog()
                x_form.Dispose()
            Else
                Dim x_form As New Frm_Customer_Master(X_CallerID, False, False, X_Mode_Type, "MODIFY", True, "Supplier")
                x_form.ShowDialog()
                x_form.Dispose()
            End If
            Call Reload_data()
            M_Last_Activated_Object = fg1
        End If
    End Sub

    ''' <summary>
    ''' For customers, Dine_IN, Counter and Delivery map to "Local" and Corporate to "Corporate".
    ''' The Corporate Customer List caption forces "Corporate" in every case.
    ''' </summary>
    Private Sub Cmd_Mb_Create_Customer_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Mb_Create_Customer.Click
        Dim X_Mode_Type As String = ""
        If XX_Customer_Supplier = "Customer" Then
            If M_Mode_Type = Mode_Type.Dine_IN Then
                X_Mode_Type = "Local"
            End If
            If M_Mode_Type = Mode_Type.Counter Then
                X_Mode_Type = "Local"
            End If
            If M_Mode_Type = Mode_Type.Delivery Then
                X_Mode_Type = "Local"
            End If
            If M_Mode_Type = Mode_Type.Corporate Then
                X_Mode_Type = "Corporate"
            End If
            If XX_Form_Caption = "Corporate Customer List" Then
                X_Mode_Type = "Corporate"
            End If
            ' Zeroed before the editor opens, so a positive value afterwards means that editor
            ' just created a party.
            M_Pass_Created_New_x_CallerIDNumber = 0
            Dim x_form As New Frm_Customer_Master(0, False, False, X_Mode_Type, "ADD", True, "Customer")
            x_form.ShowDialog()
            x_form.Dispose()
            M_Last_Activated_Object = fg1
            M_Proc_Open_Connection_Gloablly()
            Call Reload_data()
            ' Finds the new party by the CallerIDNumber column and selects it. For example, a new
            ' number 57 matching row 3 makes row 3 current and hides the form as selected. A
            ' non-numeric cell makes CDbl throw.
            If M_Pass_Created_New_x_CallerIDNumber > 0 Then
                Dim X_Found_Record As Boolean = False
                For I As Int32 = 1 To Me.fg1.Rows.Count - 1
                    Dim X_Col As Integer = Me.fg1.Cols.IndexOf("CallerIDNumber")
                    If CDbl(Me.fg1(I, X_Col).ToString.Trim) = M_Pass_Created_New_x_CallerIDNumber Then
                        Me.fg1.Row = I
                        X_Selected = True
                        X_Found_Record = True
                        Exit For
                    End If
                Next
                If X_Found_Record = True Then
                    Me.Hide()
                End If
            End If

        Else
            Dim x_form As New Frm_Customer_Master(0, False, False, X_Mode_Type, "ADD", True, "Supplier")
            x_form.ShowDialog()
            x_form.Dispose()
            M_Last_Activated_Object = fg1
            M_Proc_Open_Connection_Gloablly()
            Call Reload_data()
        End If

    End Sub

    ''' <summary>
    ''' Leaves without a selection; the caller sees X_Selected False.
    ''' </summary>
    Private Sub Cmd_MB_Exit_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected = False
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Re-runs XX_Str and reapplies beautification and column locking. Font, auto-size and the
    ''' load-time sort are not reapplied. On a query error the whole form is disposed.
    ''' </summary>
    Private Sub Reload_data()
        Dim DS As New DataSet
        Dim errstr As String = ""
        DS = GetDataSet(XX_Str, errstr, "", True)
        If errstr.Trim <> "" Then
            MsgBox(errstr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            MyBase.Dispose()
            Exit Sub
        End If
        Try
            Me.fg1.DataSource = DS.Tables(0)
            M_Proc_Fg_Beautification(Me.fg1, True)
            DisableColumn()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End Try

        Me.fg1.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the row's Fname column, then opens the editor in DELETE mode for
    ''' the row's CallerID and reloads the grid. The mode rules are the same as in modify.
    ''' </summary>
    Private Sub Cmd_Mb_Delete_Customer_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Mb_Delete_Customer.Click
        Dim X_Mode_Type As String = ""

        If Not Me.fg1.Row > 0 Then
            MsgBox("Sorry no any Party Found........!", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            Exit Sub
        Else
            Dim X_Name As String = Me.fg1(Me.fg1.Row, Me.fg1.Cols.IndexOf("Fname")).ToString.Trim
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you Sure to delete Customer : " & X_Name & "   ......?", "YesNo", True, 0, True)
            X_MsgBox.ShowDialog()
            If X_MsgBox.X_Return_Value <> MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                X_MsgBox.Dispose()
                Exit Sub
            End If
            X_MsgBox.Dispose()
            Dim X_CallerID As String = Me.fg1(Me.fg1.Row, Me.fg1.Cols.IndexOf("CallerID")).ToString.Trim
            If XX_Customer_Supplier = "Customer" Then
                If M_Mode_Type = Mode_Type.Delivery Then
                    X_Mode_Type = "Local"
                End If
                If M_Mode_Type = Mode_Type.Corporate Then
                    X_Mode_Type = "Corporate"
                End If
                Dim x_form As New Frm_Customer_Master(X_CallerID, False, False, X_Mode_Type, "DELETE", True, "Customer")
                x_form.ShowDialog()
                x_form.Dispose()
                M_Last_Activated_Object = fg1
            Else
                Dim x_form As New Frm_Customer_Master(X_CallerID, False, False, X_Mode_Type, "DELETE", True, "Supplier")
                x_form.ShowDialog()
                x_form.Dispose()
                M_Last_Activated_Object = fg1
            End If

            Call Reload_data()
        End If
    End Sub

    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub
    ''' <summary>
    ''' Read-only and sortable. Dragging is blocked so columns 1 to 3 stay where Assign_Result reads
    ''' them.
    ''' </summary>
    Private Sub DisableColumn()
        For I As Int16 = 0 To Me.fg1.Cols.Count - 1
            Me.fg1.Cols(I).AllowEditing = False
            Me.fg1.Cols(I).AllowSorting = True
            Me.fg1.Cols(I).AllowDragging = False


        Next
    End Sub

    Private Sub fg1_KeyPressEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles fg1.KeyPressEdit


    End Sub

    ''' <summary>
    ''' Row 1 is the first data row, so the cursor never moves onto the fixed header. Any exception
    ''' is ignored.
    ''' </summary>
    Private Sub Cmd_MB_Up_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Up.Click
        Try
            If Me.fg1.Row > 1 Then
                Me.fg1.Row = Me.fg1.Row - 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stops at the last row. Any exception is ignored.
    ''' </summary>
    Private Sub Cmd_MB_Down_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_MB_Down.Click
        Try
            If Me.fg1.Row < Me.fg1.Rows.Count - 1 Then
                Me.fg1.Row = Me.fg1.Row + 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the global log-off flag and hides without a selection.
    ''' </summary>
    Private Sub Cmd_Staff_Log_Off_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Staff_Log_Off.Click
        M_Staff_Logut = True
        X_Selected = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Zeroes the sale form's weight label and the global weight, and resets that form's default
    ''' quantity to 1. The constructor shows this button only when the sender is
    ''' Frm_Sale_Transactions.
    ''' </summary>
    Private Sub Cmd_Weight_Scale_Lable_Zero_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Weight_Scale_Lable_Zero.Click
        CType(X_Sender_Form, Frm_Sale_Transactions).Lbl_Weight_From_Weighing_Scale.Text = 0
        CType(X_Sender_Form, Frm_Sale_Transactions).X_Default_Qty = 1
        M_Pass_Weighing_Scale_Weight = 0
    End Sub


    ''' <summary>
    ''' Copies the global weight into the label on each 100 ms tick while scale communication is
    ''' enabled.
    ''' </summary>
    Private Sub Timer_Weighing_Scale_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Weighing_Scale.Tick
        Me.Lbl_Weight_From_Weighing_Scale.Text = M_Pass_Weighing_Scale_Weight
    End Sub

    ''' <summary>
    ''' Clicking the label zeroes the global weight; the next tick shows 0.
    ''' </summary>
    Private Sub Lbl_Weight_From_Weighing_Scale_Click(sender As System.Object, e As System.EventArgs) Handles Lbl_Weight_From_Weighing_Scale.Click
        M_Pass_Weighing_Scale_Weight = 0
    End Sub

    Private Sub Frm_Help_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed

    End Sub
End Class
