' Lists pending invoices from FI_giishead in fg1, filtered by order mode, and hands the chosen
' invoice to Frm_Receipt_Settlement for payment. Load_Pending_Invoices builds the grid query from
' the chosen mode, the user's Cashier_Settlement value and, for delivery or corporate, an optional
' customer picked in Frm_Help. Row changes fill the item grid and the two total labels.
' X_Last_Punch_Button remembers the last filter so settlement paths reload the same view. Bulk
' driver or corporate receipts go through Process_Receipt, and settled bills can be reprinted or
' re-opened after a rights check.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Printing

Public Class Frm_Selection_Bill_For_Receipt

    ''' <summary>
    ''' X_Str and X_Error are form-wide scratch buffers for SQL text and for the error text
    ''' GetDataSet reports. Calc_Total, Assign_Text, Process_Receipt and the key handlers declare
    ''' locals of the same names, which hide these fields inside those methods.
    ''' </summary>
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Form-level DataSet reused by Load, the reprint handler and the re-open handler; methods that
    ''' declare a local X_Ds do not touch this one.
    ''' </summary>
    Dim X_Ds As DataSet = New DataSet
    ''' <summary>
    ''' Holds "All" or a mode code string from the last button or function-key filter; every
    ''' settlement path reloads with it so the user's filter survives.
    ''' </summary>
    Dim X_Last_Punch_Button As String

    ''' <summary>
    ''' When non-zero it adds a CustomerID condition to the corporate (mode "4") list; the "All"
    ''' load resets it to 0.
    ''' </summary>
    Dim XX_Last_CustomerID_Selected As Integer = 0
    ''' <summary>
    ''' Handed to M_Proc_LoadInvoice on every row change; nothing else in this form reads it.
    ''' </summary>
    Dim XX_Disc_Per As String = ""

    ''' <summary>
    ''' Collects characters typed into fg1 between Enter keys, so a barcode scanner that types an
    ''' invoice code and then Enter can be told apart from a plain Enter; fg1_KeyPress empties it
    ''' when Enter consumes it.
    ''' </summary>
    Dim XX_ScanInvoiceBarCode As String = ""

    ''' <summary>
    ''' Set after a customer picker closes; the next Escape in the KeyUp handler is then ignored and
    ''' clears the flag, and only the Escape after that closes the form.
    ''' </summary>
    Dim XX_OutSideFormRequest As Boolean = False

    ''' <summary>
    ''' Clears the total labels, wires the mode buttons, loads the "All" list, then names the mode
    ''' buttons from MODE_MASTER before sizing the form.
    ''' </summary>
    Private Sub Frm_Selection_Bill_For_Receipt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_DCREF_No_Caption.Text = ""
        lbl_DCREF_No_Text.Text = ""
        lbl_Mode_No_Caption.Text = ""
        lbl_Mode_No_Text.Text = ""
        ' Each mode button shares Button_Actions, which reads the button's Tag as the mode to
        ' filter by.
        AddHandler Cmd_MB_All.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Corporate_Sale.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Counter.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Delivery.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Delivery_Through.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Dine_IN.Click, AddressOf Button_Actions
        AddHandler Cmd_MB_Staff.Click, AddressOf Button_Actions

        ' The detail grid's header must exist before the first row change fills it.
        Main.Define_Grid_Header_Invoice_Item_Detail(Fg_Item_Detail)

        ' Set before the first load so a settlement done before any button press reloads the full
        ' list.
        X_Last_Punch_Button = "All"
        Load_Pending_Invoices("All")
        Cmd_MB_All.OnColor = Cmd_MB_All.BaseColor
        Cmd_MB_Counter.OnColor = Cmd_MB_Counter.BaseColor
        Cmd_MB_Corporate_Sale.OnColor = Cmd_MB_Corporate_Sale.BaseColor
        Cmd_MB_Delivery.OnColor = Cmd_MB_Delivery.BaseColor
        Cmd_MB_Dine_IN.OnColor = Cmd_MB_Dine_IN.BaseColor
        Cmd_MB_Delivery_Through.OnColor = Cmd_MB_Delivery_Through.BaseColor

        ' Only codes 1 to 6 are read; each is matched against the Tag of a control in
        ' Pnl_Mode_Buttons to set its caption.
        X_Str = "select MODE_CODE,MODE_NAME from MODE_MASTER where mode_code in (1,2,3,4,5,6) order by mode_code"
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                For X = 0 To X_Ds.Tables(0).Rows.Count - 1
                    ' Stops at the first control whose Tag equals the code. A control whose Tag is
                    ' Nothing throws on ToString, and the empty Catch simply moves on to the next
                    ' control.
                    For Each Control As Control In Pnl_Mode_Buttons.Controls
                        Try
                            If Control.Tag.ToString.Trim = X_Ds.Tables(0).Rows(X)("Mode_Code").ToString.Trim Then
                                Control.Text = X_Ds.Tables(0).Rows(X)("Mode_Name").ToString.Trim
                                Exit For
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Next
            End If
        End If

        ' Runs after the panel renaming and overwrites the six named buttons' captions again,
        ' adding the function-key hints.
        Assign_Text()
        Resize_Form(Me)
    End Sub


    ''' <summary>
    ''' Rebuilds fg1 for one mode. X_Mode is "All" or a numeric code string. For "3" and "4" a
    ''' customer picker runs first and, if a row is picked, limits the list to that CustomerID. The
    ''' user's Cashier_Settlement value decides whether only this station's invoices appear.
    ''' </summary>
    Private Sub Load_Pending_Invoices(ByVal X_Mode As String)
        Dim X_Ds As DataSet = New DataSet
        Dim X_IncludeCustomerID As Long = 0
        ' Stays "All" when the user row is missing or the query fails, which lists invoices from
        ' every station.
        Dim X_POS_Terminal_Access As String = "All"
        '*****************************************************************************
        X_Str = "SELECT Cashier_Settlement FROM FI_USERMAST WHERE User_ID=" & M_User_ID
        ' Any Cashier_Settlement value other than "All" restricts the list to this station's
        ' StationID further down.
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                X_POS_Terminal_Access = X_Ds.Tables(0).Rows(0)("Cashier_Settlement").ToString.Trim
            End If
        End If
        '-----------------------------------------
        '*****************************************************************************
        If X_Mode = "3" Then  'Only Delivery Support from Window
            ' Leaving the picker without a selection keeps X_IncludeCustomerID at 0, so no
            ' customer condition is added and every delivery customer's bills are listed.
            X_Str = X_Str_Caller_LOCAL_List_Active_only
            Dim Frm As New Frm_Help("Please select delivery customer for pending bill/s (Exit for all customer)......", X_Str, Date.MinValue, Date.MinValue, Me, Nothing, "")
            Frm.ShowDialog()
            XX_OutSideFormRequest = True
            If Frm.X_Selected = True Then
                ' X_IncludeCustomerID is a Long, so it holds any CallerIDNumber.
                X_IncludeCustomerID = Frm.fg1(Frm.fg1.Row, Frm.fg1.Cols.IndexOf("CallerIDNumber"))
            End If
            Frm.Dispose()
        End If

        If X_Mode = "4" Then  'Only Corporate Support from Window
            X_Str = X_Str_Caller_Corporate_List_Active_Only
            ' This assignment replaces the one above, so the picker lists active FI_Caller_Master
            ' rows with Caller_Type 1 sorted by name; the query must keep CallerIDNumber, which is
            ' read from the picked row.
            X_Str = "select CallerID,FName,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber from FI_Caller_Master WHERE Caller_Type=1 and Status =1 order by  FName,CallerID "

            Dim Frm As New Frm_Help("Please select corporate customer for pending bill/s (Exit for all customer)......", X_Str, Date.MinValue, Date.MinValue, Me, Nothing, "")
            Frm.ShowDialog()
            XX_OutSideFormRequest = True
            If Frm.X_Selected = True Then
                X_IncludeCustomerID = Frm.fg1(Frm.fg1.Row, Frm.fg1.Cols.IndexOf("CallerIDNumber"))
            End If
            Frm.Dispose()
        End If

        ' Column order matters: the grid formats columns 4 to 7 by position and hides the last
        ' column, so adding or moving a column here shifts those settings.
        X_Str = "select "
        ' Type is the mode name looked up in MODE_MASTER for each row's OrderType.
        X_Str += "(select MODE_NAME from  MODE_MASTER where MODE_Code= a.OrderType)  as [Type]"
        ' Access SQL has no CASE expression, so IIf is used there; the Access form picks
        ' Driver_Name only for mode 3, the other form for modes 3 and 4.
        If M_MS_Access_Database = True Then
            X_Str += ",iif(OrderType=3,Driver_Name,D_C_P_REF_NO) as [ModeRef]"
        Else
            X_Str += ",(case ordertype when 3 then [Driver_Name] when 4 then [Driver_Name] else [D_C_P_REF_NO] end) as [ModeRef]"
        End If
        ' Handlers across this form look columns up by these alias names, such as [Invoice No],
        ' [Net Amount] and [ModeRef], so renaming an alias breaks those lookups.
        X_Str += ",REF_NO as [Invoice No]"
        X_Str += ",Gross_Amount as [Gross Amount]"
        X_Str += ",Discount_Amount as [DiscAmt]"
        X_Str += ",Tax_Amount"                                      '*******Add on 13-June-15
        X_Str += ",Net_Amount as [Net Amount]"
        ' Delivery and corporate lists get the customer's name, first address line and CallerID,
        ' each found by CustomerID = CallerIDNumber. Calc_Total reads ContactNo and CName for
        ' corporate rows.
        If X_Mode = "3" Or X_Mode = "4" Then ' Delivary or Corporate
            X_Str += ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID)  as [CName]"
            X_Str += ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID)  as [Addl1]"
            X_Str += ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.CustomerID)  as [ContactNo]"
        Else
            ' Other modes show PAX in this slot instead of customer details.
            X_Str += ",PAX as [Presons]"
        End If
        X_Str += ",REF_DATE as [DateTime]"
        X_Str += ",StationID "
        X_Str += ",StationName "
        X_Str += ",userID as [User ID]"
        X_Str += ",userName as [User Name]"
        ' OrderType and CustomerID stay the last two columns; Calc_Total and both bulk receipt
        ' handlers read OrderType by name.
        X_Str += ",OrderType "
        X_Str += ",CustomerID"
        X_Str += " from FI_giishead a"
        ' "All" covers modes 1, 2, 3 and 5, so mode 4 and mode 6 invoices appear only under their
        ' own filter.
        If X_Mode = "All" Then
            X_Str += " where OrderType in(1,2,3,5)"
            XX_Last_CustomerID_Selected = 0 '***Added on 9-Dec-2015
        Else
            ' CShort throws on a non-numeric mode, so every mode button Tag other than "All" must
            ' be a number.
            X_Str = X_Str & " where OrderType=" & CShort(X_Mode)
        End If
        ' Narrows to this terminal's station when the user's Cashier_Settlement is not "All".
        If X_POS_Terminal_Access <> "All" Then
            X_Str = X_Str & " and StationID=" & M_FI_StationMaster.StationID
        End If

        ' For corporate, each non-zero customer value adds its own CustomerID condition, and all
        ' conditions are joined by AND.
        If X_Mode = "4" Then
            If XX_Last_CustomerID_Selected <> 0 Then
                X_Str = X_Str & " and CustomerID= " & XX_Last_CustomerID_Selected
            End If
            If X_IncludeCustomerID <> 0 Then
                X_Str = X_Str & " and CustomerID= " & X_IncludeCustomerID
            End If
        End If

        If X_Mode = "3" Then
            If X_IncludeCustomerID <> 0 Then
                X_Str = X_Str & " and CustomerID= " & X_IncludeCustomerID
            End If
        End If

        ' Invoices that share a mode and reference sit together, then follow invoice number order.
        X_Str += " order by  D_C_P_MODE,D_C_P_REF_NO,REF_NO"

        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' After binding, fg1's columns follow the query's column order, after fixed column 0.
        fg1.DataSource = X_Ds.Tables(0)

        ' The last query column is CustomerID, which is hidden again by name below.
        fg1.Cols(fg1.Cols.Count - 1).Visible = False

        M_Proc_Fg_Beautification(fg1, True)
        ' Starts at 1 so the header row keeps its own height.
        For X As Short = 1 To fg1.Rows.Count - 1
            fg1.Rows(X).HeightDisplay = 40 '14 * 2
        Next
        ' Only columns 1 to 4 (Type, ModeRef, Invoice No, Gross Amount) get a width of 60; the
        ' rest keep the widths set by beautification.
        For X As Short = 1 To fg1.Cols.Count - 1
            If X = 1 Then
                fg1.Cols(X).Width = 60  'Mode
            ElseIf X = 2 Then
                fg1.Cols(X).Width = 60  'Ref 
            ElseIf X = 3 Then
                fg1.Cols(X).Width = 60  'Invoice NO
            ElseIf X = 4 Then
                fg1.Cols(X).Width = 60  'Gross Amt
            End If
        Next
        ' Counting from fixed column 0, columns 4 to 7 are Gross Amount, DiscAmt, Tax_Amount and
        ' Net Amount in every mode, because the customer or PAX columns come after Net Amount.
        fg1.Cols(4).Style.Format = M_Company_Data.Digit_Format
        fg1.Cols(5).Style.Format = M_Company_Data.Digit_Format
        fg1.Cols(6).Style.Format = M_Company_Data.Digit_Format
        fg1.Cols(7).Style.Format = M_Company_Data.Digit_Format

        Dim NFont = New Font("Arial", 11, FontStyle.Bold)
        fg1.Font = NFont

        ' The query must keep a CustomerID column for this lookup by name; the corporate bulk
        ' receipt still reads the hidden value.
        fg1.Cols(fg1.Cols.IndexOf("CustomerID")).Visible = False

        fg1.Redraw = True

        ' Includes column 0, so no cell in fg1 can be edited.
        For X As Short = 0 To fg1.Cols.Count - 1
            fg1.Cols(X).AllowEditing = False
        Next
        fg1.Focus()
    End Sub

    ''' <summary>
    ''' Loads the picked invoice's items into Fg_Item_Detail. Row 0 is the header, so a non-positive
    ''' Row means no selection, and the detail grid is cut back to its header row. LBL_Temp fills
    ''' every label slot M_Proc_LoadInvoice takes, so only the detail grid, lbl_bill_note,
    ''' XX_Disc_Per and Txt_Disc_Remark_H carry visible results. Any failure, such as a non-numeric
    ''' invoice cell, is swallowed and leaves the previous detail on screen.
    ''' </summary>
    Private Sub fg1_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fg1.AfterRowColChange
        If fg1.Row > 0 Then
            Try
                Dim X_Selected_Invoice_No As Long = CLng(fg1(fg1.Row, fg1.Cols.IndexOf("Invoice No")).ToString.Trim)
                M_Proc_LoadInvoice(X_Selected_Invoice_No, Fg_Item_Detail, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, LBL_Temp, Nothing, Nothing, LBL_Temp, True, lbl_bill_note, XX_Disc_Per, LBL_Temp, Nothing, Txt_Disc_Remark_H, "")
            Catch
            End Try
        Else
            Fg_Item_Detail.Rows.Count = 1
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without any prompt.
    ''' </summary>
    Private Sub Cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Cancel.Click
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Loads first and then records the mode, so if the load throws on a Tag that CShort cannot
    ''' parse, the remembered mode stays as it was.
    ''' </summary>
    Private Sub Button_Actions(ByVal sender As Object, ByVal e As System.EventArgs)
        Load_Pending_Invoices(sender.tag.ToString.Trim)
        X_Last_Punch_Button = sender.tag.ToString.Trim
    End Sub

    ''' <summary>
    ''' Settles the highlighted invoice: copies its number, type, amounts, ModeRef and date from fg1
    ''' by column name and opens Frm_Receipt_Settlement modally. After the dialog closes the list is
    ''' reloaded with the remembered mode and the detail grid refreshed, because the invoice may no
    ''' longer be pending. F12 and a plain Enter on fg1 also route here.
    ''' </summary>
    Private Sub ThinkSoftLib0011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0011.Click
        Dim X_Selected_Invoice_No As Long = 0
        Dim X_Selected_Invoice_Type As String = ""
        Dim X_Selected_Invoice_Date As Date = Nothing
        Dim X_Selected_Invoice_GrossAmount As Double = 0
        Dim X_Selected_Invoice_DiscAmount As Double = 0
        Dim X_Selected_Invoice_TaxAmount As Double = 0
        Dim X_Selected_Invoice_NetAmount As Double = 0
        Dim X_Selected_Invoice_ModeRef As String = ""
        ' A row count of 1 means only the header row is present.
        If fg1.Rows.Count <= 1 Then
            Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, "No any invoice found for settle......", "", True, 0, True)
            MsgBoxThinkSoft1.ShowDialog()
            MsgBoxThinkSoft1.Dispose()
            Exit Sub
        End If
        ' The invoice cell must hold text that CLng can parse; otherwise this throws and nothing
        ' here catches it.
        X_Selected_Invoice_No = CLng(fg1(fg1.Row, fg1.Cols.IndexOf("Invoice No")).ToString.Trim)
        X_Selected_Invoice_Type = fg1(fg1.Row, fg1.Cols.IndexOf("Type")).ToString.Trim
        ' Cell text is converted to Double implicitly, so each amount cell must hold numeric text.
        X_Selected_Invoice_GrossAmount = fg1(fg1.Row, fg1.Cols.IndexOf("Gross Amount")).ToString.Trim
        X_Selected_Invoice_DiscAmount = fg1(fg1.Row, fg1.Cols.IndexOf("DiscAmt")).ToString.Trim
        X_Selected_Invoice_NetAmount = fg1(fg1.Row, fg1.Cols.IndexOf("Net Amount")).ToString.Trim
        X_Selected_Invoice_ModeRef = fg1(fg1.Row, fg1.Cols.IndexOf("ModeRef")).ToString.Trim
        X_Selected_Invoice_TaxAmount = fg1(fg1.Row, fg1.Cols.IndexOf("Tax_Amount")).ToString.Trim
        ' The raw cell value is assigned to a Date without conversion checks.
        X_Selected_Invoice_Date = fg1(fg1.Row, fg1.Cols.IndexOf("DateTime"))

        Dim Frm As New Frm_Receipt_Settlement(X_Selected_Invoice_No, X_Selected_Invoice_Type, X_Selected_Invoice_ModeRef, X_Selected_Invoice_Date, X_Selected_Invoice_GrossAmount, X_Selected_Invoice_DiscAmount, X_Selected_Invoice_NetAmount, X_Selected_Invoice_TaxAmount)
        Frm.ShowDialog()
        Frm.Dispose()
        ' Reloading with mode "3" or "4" shows the customer picker again.
        Load_Pending_Invoices(X_Last_Punch_Button)
        ' Called directly with Nothing as event args; the handler only reads fg1.Row.
        fg1_AfterRowColChange(fg1, Nothing)

        fg1.Focus()
    End Sub

    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub

    ''' <summary>
    ''' Every row or column move recalculates both total labels.
    ''' </summary>
    Private Sub fg1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.RowColChange
        Calc_Total()
    End Sub

    ''' <summary>
    ''' Fills two total labels for the selected row: the mode caption with the sum of Net_Amount
    ''' over every FI_giishead row of that OrderType, and a reference caption with the sum for that
    ''' row's table, driver or corporate customer. Neither sum applies the grid's station or
    ''' customer filters. It exits quietly, with all labels blank, when the needed columns cannot be
    ''' read.
    ''' </summary>
    Private Sub Calc_Total()
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_Ds As New DataSet

        Dim X_OrderType As Short = 0
        Dim X_DCP_REF_NO As String = ""
        lbl_DCREF_No_Caption.Text = ""
        lbl_DCREF_No_Text.Text = ""
        lbl_Mode_No_Caption.Text = ""
        lbl_Mode_No_Text.Text = ""
        Dim X_Corp_Name As String = ""
        Try
            ' Fails on an empty grid or no selection; the Catch ends the method with the labels
            ' already cleared.
            X_OrderType = CShort(fg1(fg1.Row, fg1.Cols.IndexOf("OrderType")))
        Catch ex As Exception
            Exit Sub
        End Try

        X_Str = "select sum(Net_Amount) from FI_giishead where OrderType=" & X_OrderType
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Ds.Tables(0).Rows.Count > 0 Then
            Dim Y As Double
            ' A sum over no rows comes back NULL, whose text Val turns into 0, so the label shows
            ' 0.00; a sum of 1234.5 formats as 1,234.50.
            Y = Val(X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim)
            lbl_Mode_No_Text.Text = Format(Y, "###,###,#0.00")
        End If

        X_Str = "select MODE_NAME FROM MODE_MASTER WHERE MODE_CODE=" & X_OrderType
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Ds.Tables(0).Rows.Count > 0 Then
            lbl_Mode_No_Caption.Text = X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
        End If

        Try
            ' ModeRef holds the table or reference for most modes and Driver_Name for delivery
            ' rows.
            X_DCP_REF_NO = CStr(fg1(fg1.Row, fg1.Cols.IndexOf("ModeRef")))
            If X_OrderType = "4" Then
                ' Corporate rows use CallerID (aliased ContactNo) and the customer name instead;
                ' these rows only appear under the "4" filter, which is also the load that adds
                ' these columns.
                X_DCP_REF_NO = CStr(fg1(fg1.Row, fg1.Cols.IndexOf("ContactNo")))
                X_Corp_Name = CStr(fg1(fg1.Row, fg1.Cols.IndexOf("Cname")))

            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' These modes sum every invoice carrying the same D_C_P_REF_NO as the row's ModeRef.
        If X_OrderType = 1 Or X_OrderType = 2 Or X_OrderType = 5 Or X_OrderType = 6 Then
            X_Str = "select sum(Net_Amount) from FI_giishead where D_C_P_REF_NO='" & Replace(X_DCP_REF_NO, "'", "''") & "'"

        ElseIf X_OrderType = 3 Then
            ' The grid shows the driver's name, but the sum filters D_C_P_REF_NO by the code found
            ' for that name in FI_Driver_Master. When no driver matches, the total falls back to
            ' all of FI_giishead.
            X_Str = "select code from FI_Driver_Master where Driver_name='" & Replace(X_DCP_REF_NO.Trim, "'", "''") & "'"
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If X_Ds.Tables(0).Rows.Count > 0 Then
                    X_Str = "select sum(Net_Amount) from FI_giishead where D_C_P_REF_NO='" & Replace(X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim, "'", "''") & "'"
                Else
                    X_Str = "select sum(Net_Amount) from FI_giishead "
                End If
            End If
        ElseIf X_OrderType = 4 Then
            ' CallerID resolves to CallerIDNumber, the value stored in CustomerID; with no match
            ' the total again covers all of FI_giishead.
            X_Str = "select CallerIDNumber from FI_Caller_Master where CallerID='" & Replace(X_DCP_REF_NO.Trim, "'", "''") & "'"
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If X_Ds.Tables(0).Rows.Count > 0 Then
                    X_Str = "select sum(Net_Amount) from FI_giishead where CustomerID=" & X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
                Else
                    X_Str = "select sum(Net_Amount) from FI_giishead "
                End If
            End If
        End If
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Ds.Tables(0).Rows.Count > 0 Then
            Dim Y As Double
            Y = Val(X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim)
            lbl_DCREF_No_Text.Text = Format(Y, "###,###,#0.00")
        End If
        ' The caption shows the raw reference, such as the driver name for delivery, except
        ' corporate rows, which show the customer name.
        lbl_DCREF_No_Caption.Text = X_DCP_REF_NO
        If X_OrderType = 4 Then
            lbl_DCREF_No_Caption.Text = X_Corp_Name
        End If

    End Sub

    ''' <summary>
    ''' Sets the six mode button captions from MODE_MASTER and adds the hints F2, F3, F4, F7 and F8
    ''' that the KeyUp handler maps to modes 1, 2, 3, 5 and 6. The corporate button gets no hint,
    ''' because F6 runs the corporate bulk receipt instead of a filter.
    ''' </summary>
    Private Sub Assign_Text()
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_Ds As New DataSet
        X_Str = "select MODE_NAME,MODE_CODE from MODE_MASTER"
        X_Str += " order by mode_code"
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' MODE_CODE values outside 1 to 6 are read but change no button.
        If X_Ds.Tables(0).Rows.Count > 0 Then
            For X As Short = 0 To X_Ds.Tables(0).Rows.Count - 1
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 1) Then
                    Cmd_MB_Dine_IN.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim & " {F2}"
                End If
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 2) Then
                    Cmd_MB_Counter.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim & " {F3}"
                End If
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 3) Then
                    Cmd_MB_Delivery.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim & " {F4}"
                End If
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 4) Then
                    Cmd_MB_Corporate_Sale.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim
                End If
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 5) Then
                    Cmd_MB_Delivery_Through.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim & "{F7}"
                End If
                If (X_Ds.Tables(0).Rows(X)("MODE_CODE") = 6) Then
                    Cmd_MB_Staff.Text = X_Ds.Tables(0).Rows(X).Item("MODE_NAME").ToString.Trim & "{F8}"
                End If
            Next
        End If
        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the cash drawer only when action right 1054 is granted.
    ''' </summary>
    Private Sub Cmd_MB_Open_Cash_Drawer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_MB_Open_Cash_Drawer.Click
        Dim R_Action As Long = 0
        If M_Proc_Check_Actions_Rights(1054, True, R_Action) = False Then
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If
        M_Proc_Print_Open_CashDrawer()
        fg1.Focus()
    End Sub

    Private Sub Cmd_Reprint_Invoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_Reprint_Invoice.Click
        Dim R_Action As Long = 0
        ' The window title shows a date seven days before the cashier's sign-in date; the range
        ' actually queried comes from Frm_Selection_Date.
        Dim XX_Bill_From_Date As Date = DateAdd(DateInterval.Day, -7, M_Cashier_IN_DateOnly)
        Dim XX_Report_name As String = "Settled Invoice List " & "from : " & XX_Bill_From_Date
        Dim XX_DateFrom As String = ""
        Dim XX_DateTo As String = ""
        Dim XX_To_Date_Filled As String = ""
        ' Starts as the current user and is passed to the right check and the date form; the same
        ' ID then looks up the FIRST_NAME written as USER_NAME in the reprint record.
        Dim XX_UserID_For_Check_Action_Right As Integer = M_User_ID
        If M_Proc_Check_Right_Of_Action(1026, XX_UserID_For_Check_Action_Right, XX_To_Date_Filled) = False Then
            ' A refusal with an empty message exits without any prompt.
            If XX_To_Date_Filled.Trim <> "" Then
                Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, XX_To_Date_Filled, "", True, 0, True)
                MsgBoxThinkSoft1.ShowDialog()
                MsgBoxThinkSoft1.Dispose()
            End If
            fg1.Focus()
            Exit Sub
        End If
        ' CShort throws for a user ID above 32767.
        Dim Frm As New Frm_Selection_Date(Me.Name, CShort(XX_UserID_For_Check_Action_Right))
        Frm.ShowDialog()
        ' The from-date starts at midnight and the to-date gets 23:59, so bills settled on the
        ' last chosen day up to that minute are included.
        XX_DateFrom = Format(Frm.Dt_From.Value, "dd-MMM-yyyy")
        XX_DateTo = Format(Frm.Dt_To.Value, "dd-MMM-yyyy 23:59")
        XX_To_Date_Filled = Frm.XX_Return_Message
        Frm.Dispose()
        ' Frm_Selection_Date returns "Exit" in XX_Return_Message when the user cancels.
        If XX_To_Date_Filled = "Exit" Then
            fg1.Focus()
            Exit Sub
        End If
        X_Str = "Select ref_no as [InvoiceNO]"
        X_Str += ",ref_date as [Inv Date]"
        X_Str += ",Gross_Amount as [Gross Amt]"
        X_Str += ",Net_Amount as [Net Amt] "
        X_Str += ",(select mode_name from MODE_MASTER where mode_code=OrderType) as [Type] "
        X_Str += " from FI_giishead_SETTLED "
        ' Dates are wrapped in # as Access date literals; for SQL Server every # becomes a quote,
        ' turning them into dd-MMM-yyyy strings.
        X_Str += " where Cashier_Settled_Date >=#" & XX_DateFrom & "#"
        X_Str += " AND   Cashier_Settled_Date <=#" & XX_DateTo & "#"
        X_Str += " order by Cashier_Settled_Date desc "
        If M_MS_Sql_Database = True Then
            X_Str = X_Str.Replace("#", "'")
        End If
        Dim Frm1 As New Frm_Help(XX_Report_name, X_Str, Date.MinValue, Date.MinValue, Me, Nothing, "")
        Frm1.ShowDialog()
        Dim XX_Selected_Invoice_No As Long
        If Frm1.X_Selected = True Then

            ' InvoiceNO is the alias given to ref_no in the settled list query.
            XX_Selected_Invoice_No = Frm1.fg1(Frm1.fg1.Row, Frm1.fg1.Cols.IndexOf("InvoiceNO"))
            ' The receipt is printed before the reprint is recorded, so a failed insert still
            ' leaves a printed copy.
            M_Proc_Print_Receipt(XX_Selected_Invoice_No.ToString)
            Dim X_Cashier_Name As String = ""
            X_Str = "SELECT FIRST_NAME FROM FI_USERMAST WHERE USER_ID = " & XX_UserID_For_Check_Action_Right
            X_Ds = GetDataSet(X_Str, X_Error, "", True)
            If X_Error.Trim = "" Then
                If X_Ds.Tables(0).Rows.Count > 0 Then
                    X_Cashier_Name = X_Ds.Tables(0).Rows(0).Item(0).ToString.Trim
                End If
            End If

            '********************************
            Dim XX_Inv_is_Settled_with As String = M_FI_StationMaster.ReceiptPrinterName.Trim   '********Add FI Station Receipt Printer Name  9-JAN-2015
            ' An empty receipt printer name is stored as a single non-breaking space character
            ' rather than an empty string.
            If XX_Inv_is_Settled_with.Trim = "" Then
                XX_Inv_is_Settled_with = ChrW(160)
            End If
            '*********************************
            X_Str = "INSERT INTO RECEIPT_REPRINT_RECORDS (BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,LOC_CODE,unique_guid) VALUES("
            ' Text values have apostrophes doubled, the time goes in as dd-MMM-yyyy hh:mm:ss tt
            ' text, and unique_guid gets a new GUID in the 32-digit "N" format.
            X_Str = X_Str & XXX_Invoice_No & ",'" & Replace(XX_Inv_is_Settled_with, "'", "''") & "','" & Replace(My.Computer.Name.Trim, "'", "''") & "','" & Replace(X_Cashier_Name.Trim, "'", "''") & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & Replace(M_Company_Data.LOC_CODE, "'", "''") & "','" & System.Guid.NewGuid.ToString("N") & "')"
            ExecuteSQL(X_Str, X_Error)
            ' A failed insert only shows the error text, and the reprint is not undone.
            If X_Error.Trim <> "" Then
                Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                MsgBoxThinkSoft1.ShowDialog()
                MsgBoxThinkSoft1.Dispose()
            End If
        End If
        Frm1.Dispose()
        fg1.Focus()

    End Sub

    ''' <summary>
    ''' The re-open steps run in order: right 126, invoice number, confirmation, server check,
    ''' reason, re-open, card discount, event log, IXBEVO receipt delete, click record, reload.
    ''' </summary>
    Private Sub Cmd_MB_ReOpen_Settled_Bill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_MB_ReOpen_Settled_Bill.Click
        Dim R_Action As Long = 0
        ' R_Action, filled by the rights check, is later written into the event log entry.
        If M_Proc_Check_Actions_Rights(126, True, R_Action) = False Then
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If
        ' The local IP and MAC address are collected here and passed to the re-open call, while
        ' XX_DATE goes in empty.
        Dim X_LoCal_IP As String = M_Proc_Get_Local_IP()
        Dim X_ReOpen_Error As String = ""
        Dim XX_DATE As String = ""
        Dim XX_MACADD As String = GetMacAddress()
        Dim XX_Invoice_Number As Long = 0
        Dim Ans As New Frm_Multi_Qty("Please Enter Settled Invoice Number", 0, False)
        Ans.ShowDialog()
        ' Val reads leading digits, so "123abc" gives 123; empty or non-numeric input leaves the
        ' number at 0, which ends the operation below.
        If Val(Ans.TextBox1.Text.Trim) > 0 Then
            XX_Invoice_Number = Val(Ans.TextBox1.Text.Trim)
        End If
        Ans.Dispose()
        If Val(XX_Invoice_Number.ToString.Trim) <= 0 Then
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If
        Dim Answer1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to Re-Open Settled Invoice : " & XX_Invoice_Number, "YesNo", True, 0, True)
        Answer1.ShowDialog()
        ' Any answer other than Yes cancels.
        If Answer1.X_Return_Value <> PrisaTro.MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
            Answer1.Dispose()
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If
        Answer1.Dispose()

        '*****************************check in Server for Shift Check***********************
        If IsTransfeeredToServer(XX_Invoice_Number, "FI_GIISHEAD_SETTLED") = True Then
            Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Invoice already shifted to Server.....!", "", True, 0, True)
            MsgBoxThinkSoft1.ShowDialog()
            MsgBoxThinkSoft1.Dispose()
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If

        Dim XX_Reason As String = ""
        ' Repeats until a reason is entered: on a blank reason, Yes shows the keyboard again and
        ' any other answer cancels, so an empty reason never reaches the re-open call.
        While True
            Dim Frm As New Frm_Key_Board_INPUT("Please Enter The Reason For Re-Open", "The Reason For Re-Open", Me, False, "")
            Frm.ShowDialog()
            XX_Reason = Frm.Txt_input.Text.Trim
            Frm.Dispose()
            If XX_Reason.Trim = "" Then
                Dim X_Answer As Short = MsgBox("Are you Sure to Continune To Reopen Bill Press Y, N for exit....?", MsgBoxStyle.YesNo, "Reason Fore Re-open Bill is compulsory")
                If X_Answer = MsgBoxResult.Yes Then '<---yes
                Else
                    Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
                    fg1.Focus()
                    Exit Sub
                End If
            Else
                Exit While
            End If
        End While
        Dim MyPrisaTroTrans As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
        Dim X_Reopen_Success As Boolean = False
        ' Does the actual re-open and reports failure text through X_ReOpen_Error; every later
        ' step runs only after it succeeds.
        X_Reopen_Success = MyPrisaTroTrans.M_Proc_ReOpen_Settled_INVOICE(XX_Invoice_Number, M_Company_Data.LOC_CODE, M_ComputerName, X_LoCal_IP, XX_MACADD, XX_DATE, XX_Reason, X_ReOpen_Error)
        If X_Reopen_Success = False Then
            Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_ReOpen_Error, "", True, 0, True)
            MsgBoxThinkSoft1.ShowDialog()
            MsgBoxThinkSoft1.Dispose()
            Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
            fg1.Focus()
            Exit Sub
        End If

        ' Invoices with a row in Fi_Payment_Card_Discount_Trans get M_Proc_Give_Discount_AUTO
        ' called with 0; a failure there is shown but does not stop the remaining steps.
        X_Str = "select Invoice_no from Fi_Payment_Card_Discount_Trans where Invoice_no=" & XX_Invoice_Number
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                Dim W As Boolean = False
                W = M_Proc_Give_Discount_AUTO(XX_Invoice_Number, 0, X_Error)
                If W = False Then
                    Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                    MsgBoxThinkSoft1.ShowDialog()
                    MsgBoxThinkSoft1.Dispose()
                End If
            End If
        End If

        ' The event is stamped with the cashier's sign-in time, not the current time.
        M_Add_FI_Events_Action(M_Company_Data.LOC_CODE, XX_Invoice_Number, "Re-Open Bill", R_Action, XX_Reason, Format(M_Cashier_IN_Datetime, "dd-MMM-yyyy hh:mm tt"))

        ' The linked sale receipt is deleted only when this location's Generate_Sale_Invoice is
        ' exactly "Yes". Its returned message is written to the event log, and its Boolean result
        ' does not change the flow.
        X_Str = "select Generate_Sale_Invoice from FI_POS_LOC_TO_IXBEVO_LOC_LINK where Pos_Loc_Code='" & Replace(M_Company_Data.LOC_CODE.Trim, "'", "''") & "'"

        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                If X_Ds.Tables(0).Rows(0).Item("Generate_Sale_Invoice").ToString.Trim = "Yes" Then
                    Dim W As Boolean = False
                    Dim MyTransaction As VelriTia.Transactions = New VelriTia.Transactions("SAPOSRetailOffice", "NR", M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
                    Dim XX_Message As String = ""
                    W = MyTransaction.M_Proc_Transactions_Receipt_Of_FI_Sale("DELETE", XX_Invoice_Number, M_Company_Data.LOC_CODE.Trim, M_ComputerName, M_Computer_IP, M_MAC_ADDRESS, M_Computer_User_Name, XX_Message)
                    Logevent("While Re-Opening IXBEVO Receipt for POS Invoice No : " & XX_Invoice_Number & " Message " & XX_Message)
                End If
            End If
        End If


        ' Cut to 100 characters: the fixed text plus a five-digit invoice number takes 34, so a
        ' reason longer than 66 characters is shortened.
        Dim XX_Comment As String = "Re-open Settled Bill(" & XX_Invoice_Number.ToString.Trim & ")" & " Res : " & XX_Reason
        If XX_Comment.Trim.Length > 100 Then
            XX_Comment = XX_Comment.Substring(0, 100).ToString.Trim
        End If
        M_Proc_Write_Report_Click_Record(XX_Comment)
        M_Proc_Open_Connection_Gloablly()

        ' Success is reported even when the card discount step or the linked receipt delete
        ' failed, since those steps only show or log their own errors.
        Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Successfully Re-Open settled invoice.....!", "", True, 0, True)
        MsgBoxThinkSoft.ShowDialog()
        MsgBoxThinkSoft.Dispose()
        '*******************************************
        'Load pending Invoice all
        Load_Pending_Invoices("All")
        '*******************************************

        Cmd_MB_ReOpen_Settled_Bill.BaseColor = Color.Red
        fg1.Focus()
    End Sub

    Private Sub Cmd_MB_Corporate_Sale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Corporate_Sale.Click

    End Sub

    Private Sub Cmd_MB_Staff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Staff.Click

    End Sub

    ''' <summary>
    ''' Posts receipts for several delivery invoices at once. The selected row must be mode 3.
    ''' Frm_Selection_Bill_For_Receipt_Against_Driver lists that driver's invoices, with ticks in
    ''' column 1. Each ticked invoice goes through Process_Receipt; failures are shown and skipped,
    ''' and successes are added to a slip printed with a total through the cash drawer routine. The
    ''' list is then reloaded as "All".
    ''' </summary>
    Private Sub Cmd_MB_Driver_Wise_Receipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Driver_Wise_Receipt.Click
        If fg1.Rows.Count <= 1 Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "No any data found in Grid......!", "", True, 0, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Cmd_MB_Driver_Wise_Receipt.BaseColor = Color.LawnGreen
            Exit Sub
        End If
        '*******************Check Click is Corporate or not
        Dim X_Driver_Code As String = ""
        Dim X_Driver_Name As String = ""
        Dim X_Driver_Addl1 As String = ""
        Dim XXX_Invoice_No As Long = 0
        Dim XX_Selected_Amount As Double = 0
        Dim X_Total_Amt As Double = 0
        Dim X_Invoice_Date As String = ""
        ' The OrderType cell is converted to Short implicitly; the empty-grid case is already
        ' handled above.
        Dim XX_Order_Type As Short = fg1(fg1.Row, fg1.Cols.IndexOf("OrderType")).ToString.Trim
        If XX_Order_Type <> 3 Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select Delivery in Grid......!", "", True, 0, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Exit Sub
        End If
        '*******************************************************************************************************************************************
        Dim X_Printing_String As String = ""
        ' Column 2 is ModeRef, which holds Driver_Name for delivery rows, so the driver's name is
        ' what the selection form receives.
        Dim X_Selected_Driver_Code As String = fg1(fg1.Row, 2).ToString.Trim
        ' The corporate handler opens the same form with an empty driver and a CustomerID; here
        ' the driver is set and the customer is 0.
        Dim Frm As New Frm_Selection_Bill_For_Receipt_Against_Driver(X_Selected_Driver_Code, 0)
        Frm.ShowDialog()
        Dim X_Return_String As String = ""
        Dim X_Return_Value As Boolean = False
        ' XX_To_Be_Processed is False when the user left the selection form without confirming;
        ' then nothing is posted or printed.
        If Frm.XX_To_Be_Processed = True Then
            For X = 1 To Frm.fg1.Rows.Count - 1
                ' A ticked cell reads as "True" or "1"; any other value skips the row.
                If Frm.fg1(X, 1).ToString.Trim = "True" Or Frm.fg1(X, 1).ToString.Trim = "1" Then
                    Dim X_Invoice_NO As Long = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Invoice No"))
                    Dim X_Invoice_Amount As Double = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Net Amount"))
                    X_Return_Value = Process_Receipt(X_Invoice_NO, X_Return_String)
                    If X_Return_Value = False Then
                        Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Return_String, "", True, 0, True)
                        MsgBoxThinkSoft.ShowDialog()
                        MsgBoxThinkSoft.Dispose()
                    Else

                        XXX_Invoice_No = X_Invoice_NO
                        X_Driver_Code = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Driver"))
                        ' A DBNull name prints as a single space; a DBNull address becomes empty,
                        ' which drops the Addl1 line from the slip.
                        If Not IsDBNull(Frm.fg1(X, Frm.fg1.Cols.IndexOf("CName"))) Then
                            X_Driver_Name = Frm.fg1(X, Frm.fg1.Cols.IndexOf("CName"))
                        Else
                            X_Driver_Name = " "
                        End If
                        If Not IsDBNull(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Addl1"))) Then
                            X_Driver_Addl1 = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Addl1"))
                        Else
                            X_Driver_Addl1 = ""
                        End If
                        If Not IsDBNull(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Net Amount"))) Then
                            XX_Selected_Amount = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Net Amount"))
                        Else
                            XX_Selected_Amount = 0
                        End If
                        X_Invoice_Date = Format(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Date")), "dd/MM/yyyy")
                        ' The total counts only invoices whose receipt succeeded, using the amount
                        ' read after that success.
                        X_Total_Amt += XX_Selected_Amount
                        X_Printing_String += "Driver : " & X_Driver_Code & vbNewLine
                        X_Printing_String += "Customer : " & X_Driver_Name & vbNewLine
                        If X_Driver_Addl1.Trim <> "" Then
                            X_Printing_String += "Addl1 : " & X_Driver_Addl1 & vbNewLine
                        End If

                        X_Printing_String += "Invoice No : " & XXX_Invoice_No.ToString.Trim & vbNewLine
                        X_Printing_String += "Invoice Date : " & X_Invoice_Date & vbNewLine
                        X_Printing_String += "Net Amt : " & FormatNumber(XX_Selected_Amount, M_Company_Data.Rate_Decimal, TriState.True) & vbNewLine
                        X_Printing_String += vbNewLine
                        M_Proc_Open_Connection_Gloablly()
                    End If
                End If
            Next
            If X_Printing_String.Trim <> "" Then
                ' If the total is not positive, for example when every amount was DBNull, the slip
                ' prints without a total line.
                If X_Total_Amt > 0 Then
                    X_Printing_String += vbNewLine
                    X_Printing_String += "Total Amt : " & FormatNumber(X_Total_Amt, M_Company_Data.Rate_Decimal, TriState.True) & vbNewLine
                Else
                    'Continue Incomplete Printing.....
                End If
                Dim X_Printing_Title As String = ""
                X_Printing_Title = "Cashier : " & M_Cashier_Name & vbNewLine
                X_Printing_Title += "In At : " & Format(M_Cashier_IN_Datetime, "dd/MM/yyyy hh:mm tt") & vbNewLine & vbNewLine
                ' The print text is passed through the shared
                ' M_Print_Open_CashDrawer_String_To_Print and cleared right after printing, so it
                ' is not left for a later call.
                M_Print_Open_CashDrawer_String_To_Print = X_Printing_Title & X_Printing_String
                M_Proc_Print_Open_CashDrawer()
                M_Print_Open_CashDrawer_String_To_Print = ""
            Else
                'No Printing
            End If
            ' Reloads "All", but X_Last_Punch_Button keeps its previous value.
            Load_Pending_Invoices("All")
        Else
            'No Receipt Process
        End If
        Frm.Dispose()
        Cmd_MB_Driver_Wise_Receipt.BaseColor = Color.LawnGreen
    End Sub

    Private Sub Cmd_MB_Delivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delivery.Click

    End Sub

    ''' <summary>
    ''' Records one payment for an invoice's full Net_Amount, read fresh from FI_giishead rather
    ''' than from any grid. A one-row payment table is serialized to XML. TAB stations send it over
    ''' a socket and read Result back; other stations save it through M_Proc_Save_FI_Payment.
    ''' Returns False with X_Return_String set when the query fails or the invoice is missing. On
    ''' TAB failures this method shows its own message and X_Return_String is left unchanged.
    ''' </summary>
    Private Function Process_Receipt(XX_Invoice_No As Long, ByRef X_Return_String As String) As Boolean
        Dim R_Ref_No As Long
        Dim X_Statement As String = ""
        Dim X_Error As String = ""
        Dim X_Xml As String = ""
        Dim X_Ds_New As New DataSet
        Dim X_Amount_Net As Double = 0
        X_Statement = "select Net_Amount from fi_giishead where REF_NO=" & XX_Invoice_No
        X_Ds_New = GetDataSet(X_Statement, X_Error, "", True)
        If X_Error.Trim <> "" Then
            X_Return_String = X_Error
            Process_Receipt = False
            Exit Function
        End If
        If X_Ds_New.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Record not available for invoice no : " & XX_Invoice_No
            Process_Receipt = False
            Exit Function
        End If
        X_Amount_Net = Val(X_Ds_New.Tables(0).Rows(0).Item(0))
        '***********************************
        Dim X_LoCal_IP As String = M_Proc_Get_Local_IP()
        Dim XX_DATE As String = ""
        Dim XX_MACADD As String = GetMacAddress()
        Dim XX_Server_DateTime As Date = M_Proc_Get_Server_Date_Time()
        '********************************************************************************************************************************************
        ' Making On XML....
        Dim Data_Source As New DataSet("FI_Payment")
        Dim DataTable1 As New DataTable("FI_Payment")
        ' The table actually filled comes from M_Proce_Create_Table_Receipt, which supplies the
        ' payment columns set below.
        DataTable1 = M_Proce_Create_Table_Receipt()
        Dim DR As DataRow
        DR = DataTable1.NewRow

        DR("LOC_CODE") = M_Company_Data.LOC_CODE.Trim
        DR("Payment_ID") = 0
        ' The payment is tied to the current cashier session through the sign-in time,
        ' M_Cashier_ID and the cashier log record ID.
        DR("Payment_Date") = M_Cashier_IN_Datetime
        DR("Cashier_log_ID") = M_Cashier_ID
        DR("Record_ID_FI_Cashier_IN_OUT_Log") = M_Record_ID_FI_Cashier_IN_OUT_Log
        DR("Invoice_ID") = XX_Invoice_No
        DR("Payment_Code") = 1
        ' With Currency_Conversion 1, foreign and base amounts are equal: a Net_Amount of 52.5
        ' goes into both tendered columns, with BC_AmountPaid 0 and no card digits or approval
        ' code.
        DR("FC_Amount_Tendered") = X_Amount_Net
        DR("Currency_Conversion") = 1
        DR("BC_Amount_Tendered") = X_Amount_Net
        DR("BC_AmountPaid") = 0
        DR("Last_4Digit_Card_No") = ""
        DR("Approval_Code") = ""
        DataTable1.Rows.Add(DR)
        Data_Source.Tables.Add(DataTable1)
        ' GetXml writes the DataSet with its name FI_Payment as the root element; the non-TAB path
        ' sends this text.
        X_Xml = Data_Source.GetXml
        ' TAB stations send the DataSet itself as an RQ_FI_SAVE_RECEIPT request, using the
        ' connection details from GetTabInformation.
        If M_FI_StationMaster.StationType = "TAB" Then
            Dim X_DsConn As New DataSet("SocketDetail")
            X_DsConn = GetTabInformation()
            Dim X_Msg As String = GetDataFromSocket_NEW("RQ_FI_SAVE_RECEIPT", X_DsConn, Data_Source, 60, 4, "", "Saving Receipt", Nothing)
            ' An empty reply shows a message and returns False with X_Return_String unchanged, so
            ' the bulk loop then shows whatever that string held.
            If X_Msg.Trim = "" Then
                Dim MsgBoxThinkSoft1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Error not generate from Server", "", True, 0, True)
                MsgBoxThinkSoft1.ShowDialog()
                MsgBoxThinkSoft1.Dispose()
                Process_Receipt = False
                Exit Function
            End If
            ' The socket start and end markers are removed before the reply is parsed as XML.
            X_Msg = X_Msg.Replace(gSocketStart, "")
            X_Msg = X_Msg.Replace(gSocketEnd, "")
            Dim X_DsRetrieve1 As New DataSet
            X_DsRetrieve1 = M_Proc_XML_TO_DataSet(X_Msg)
            ' Result "1" means saved, with ResultString and the new Ref_No in the first row; any
            ' other result shows the returned ResultString and returns False.
            If X_DsRetrieve1.Tables(0).Rows(0).Item("Result") = "1" Then
                X_Return_String = X_DsRetrieve1.Tables(0).Rows(0).Item("ResultString").ToString.Trim
                R_Ref_No = X_DsRetrieve1.Tables(0).Rows(0).Item("Ref_No")
                Process_Receipt = True
            Else
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_DsRetrieve1.Tables(0).Rows(0).Item("ResultString").ToString.Trim, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()
                Process_Receipt = False
            End If
        Else
            Dim MyPrisaTroTrans As New PrisaTro.PrisaTroTrans(True, M_User_First_Name, M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
            Process_Receipt = MyPrisaTroTrans.M_Proc_Save_FI_Payment("ADD", M_Company_Data.LOC_CODE, X_Xml, M_ComputerName, X_LoCal_IP, XX_MACADD, XX_DATE, X_Return_String, R_Ref_No)
        End If
        '********************************************************************************************************************************************
    End Function

    ''' <summary>
    ''' Same flow as the driver bulk receipt, but the selected row must be mode 4, and its hidden
    ''' CustomerID is passed instead of a driver. Text fields are read with Convert.ToString, which
    ''' turns DBNull into an empty string, so a missing name prints as "Customer : " with nothing
    ''' after it.
    ''' </summary>
    Private Sub Cmd_MB_CorCustWise_Wise_Receipt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd_MB_CorCustWise_Wise_Receipt.Click
        If fg1.Rows.Count <= 1 Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "No any data found in Grid......!", "", True, 0, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Cmd_MB_Driver_Wise_Receipt.BaseColor = Color.LawnGreen
            Exit Sub
        End If
        '*******************Check Click is Corporate or not
        Dim X_Driver_Code As String = ""
        Dim X_Driver_Name As String = ""
        Dim X_Driver_Addl1 As String = ""
        Dim XXX_Invoice_No As Long = 0
        Dim XX_Selected_Amount As Double = 0
        Dim X_Total_Amt As Double = 0
        Dim X_Invoice_Date As String = ""
        Dim XX_Order_Type As Short = fg1(fg1.Row, fg1.Cols.IndexOf("OrderType")).ToString.Trim
        If XX_Order_Type <> 4 Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select corporate client in Grid......!", "", True, 0, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Cmd_MB_CorCustWise_Wise_Receipt.BaseColor = Color.Crimson
            Exit Sub
        End If
        '*******************************************************************************************************************************************
        Dim X_Printing_String As String = ""
        ' The hidden CustomerID cell is still readable and is converted from its text to Long.
        Dim XX_Corp_CustomerID As Long = fg1(fg1.Row, fg1.Cols.IndexOf("CustomerID")).ToString.Trim
        Dim Frm As New Frm_Selection_Bill_For_Receipt_Against_Driver("", XX_Corp_CustomerID)
        Frm.ShowDialog()
        Dim X_Return_String As String = ""
        Dim X_Return_Value As Boolean = False
        If Frm.XX_To_Be_Processed = True Then
            For X = 1 To Frm.fg1.Rows.Count - 1
                ' Same tick test as the driver receipt: "True" or "1".
                If Frm.fg1(X, 1).ToString.Trim = "True" Or Frm.fg1(X, 1).ToString.Trim = "1" Then
                    Dim X_Invoice_NO As Long = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Invoice No"))
                    Dim X_Invoice_Amount As Double = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Net Amount"))
                    X_Return_Value = Process_Receipt(X_Invoice_NO, X_Return_String)
                    If X_Return_Value = False Then
                        Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, X_Return_String, "", True, 0, True)
                        MsgBoxThinkSoft.ShowDialog()
                        MsgBoxThinkSoft.Dispose()
                    Else
                        XXX_Invoice_No = X_Invoice_NO
                        X_Driver_Code = Convert.ToString(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Driver")))
                        X_Driver_Name = Convert.ToString(Frm.fg1(X, Frm.fg1.Cols.IndexOf("CName")))
                        X_Driver_Addl1 = Convert.ToString(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Addl1")))
                        XX_Selected_Amount = Frm.fg1(X, Frm.fg1.Cols.IndexOf("Net Amount"))
                        X_Invoice_Date = Format(Frm.fg1(X, Frm.fg1.Cols.IndexOf("Date")), "dd/MM/yyyy")
                        X_Total_Amt += XX_Selected_Amount
                        X_Printing_String += "Driver : " & X_Driver_Code & vbNewLine
                        X_Printing_String += "Customer : " & X_Driver_Name & vbNewLine
                        If X_Driver_Addl1.Trim <> "" Then
                            X_Printing_String += "Addl1 : " & X_Driver_Addl1 & vbNewLine
                        End If

                        X_Printing_String += "Invoice No : " & XXX_Invoice_No.ToString.Trim & vbNewLine
                        X_Printing_String += "Invoice Date : " & X_Invoice_Date & vbNewLine
                        X_Printing_String += "Net Amt : " & FormatNumber(XX_Selected_Amount, M_Company_Data.Rate_Decimal, TriState.True) & vbNewLine
                        X_Printing_String += vbNewLine
                        M_Proc_Open_Connection_Gloablly()
                    End If
                End If
            Next
            If X_Printing_String.Trim <> "" Then
                If X_Total_Amt > 0 Then
                    X_Printing_String += vbNewLine
                    X_Printing_String += "Total Amt : " & FormatNumber(X_Total_Amt, M_Company_Data.Rate_Decimal, TriState.True) & vbNewLine
                Else
                    'Continue Incomplete Printing.....
                End If
                Dim X_Printing_Title As String = ""
                X_Printing_Title = "Cashier : " & M_Cashier_Name & vbNewLine
                X_Printing_Title += "In At : " & Format(M_Cashier_IN_Datetime, "dd/MM/yyyy hh:mm tt") & vbNewLine & vbNewLine
                M_Print_Open_CashDrawer_String_To_Print = X_Printing_Title & X_Printing_String
                M_Proc_Print_Open_CashDrawer()
                M_Print_Open_CashDrawer_String_To_Print = ""
            Else
                'No Printing
            End If
            Load_Pending_Invoices("All")
        Else
            'No Receipt Process
        End If
        Frm.Dispose()
        Cmd_MB_CorCustWise_Wise_Receipt.BaseColor = Color.Crimson
    End Sub

    ''' <summary>
    ''' Tells a scanner from a plain Enter. Each non-Enter character is buffered. On Enter, a
    ''' non-empty buffer is looked up as ref_no_with_ps and that invoice is settled directly; an
    ''' empty buffer settles the highlighted row. For example, A, 1, 2 then Enter looks up 'A12'.
    ''' The buffer is cleared before the lookup, so a failed scan does not carry into the next one.
    ''' </summary>
    Private Sub fg1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles fg1.KeyPress
        Dim X_Str As String = ""
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = New DataSet
        Dim XX_Scan_InvoiceBarCode As String = ""
        '**************************
        If e.KeyChar = ChrW(13) Then  '13=Enter
            If XX_ScanInvoiceBarCode.Trim <> "" Then 'session exists and bar code reader scanned
                XX_Scan_InvoiceBarCode = XX_ScanInvoiceBarCode.Trim
                XX_ScanInvoiceBarCode = ""
                X_Str = "select ref_no from fi_giishead where ref_no_with_ps='" & Replace(XX_Scan_InvoiceBarCode, "'", "''") & "'"
                ' A Nothing result from GetDataSet_NEW is checked separately from the error text.
                X_Ds = GetDataSet_NEW(X_Str, X_Error, "", True)
                If X_Error.Trim <> "" Then
                    MsgBox(X_Error, MsgBoxStyle.Information)
                    Exit Sub
                End If
                If X_Ds Is Nothing Then
                    MsgBox("not create datasaet", MsgBoxStyle.Information)
                    Exit Sub
                End If
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    X_Ds.Dispose()
                    MsgBox("Record not found for invoice : " & XX_Scan_InvoiceBarCode, MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' If several invoices share the scanned code, the first ref_no returned is
                ' settled.
                Settlemet_Against_Bar_Code(CLng(X_Ds.Tables(0).Rows(0)(0).ToString.Trim))
                X_Ds.Dispose()
            Else
                ' With nothing buffered, Enter settles the highlighted row, as F12 does.
                Call ThinkSoftLib0011_Click(fg1, Nothing)
            End If
        Else
            ' Characters typed by hand are buffered too, so Enter after typing on the grid is
            ' treated as a scan.
            XX_ScanInvoiceBarCode += e.KeyChar
        End If
    End Sub
    ''' <summary>
    ''' Opens Frm_Receipt_Settlement for an invoice found by scan. It reads the same fields the
    ''' settle button handler takes from the grid, but straight from FI_giishead, so the invoice
    ''' need not be visible under the current filter. Amounts go through Val, so a NULL amount
    ''' becomes 0.
    ''' </summary>
    Private Sub Settlemet_Against_Bar_Code(ByVal X_Invoice_No As Long)
        Dim X_Selected_Invoice_Type As String = ""
        Dim X_Selected_Invoice_Date As Date = Nothing
        Dim X_Selected_Invoice_GrossAmount As Double = 0
        Dim X_Selected_Invoice_DiscAmount As Double = 0
        Dim X_Selected_Invoice_TaxAmount As Double = 0
        Dim X_Selected_Invoice_NetAmount As Double = 0
        Dim X_Selected_Invoice_ModeRef As String
        Dim X_Str As String = ""
        Dim X_Ds As DataSet = New DataSet
        X_Str = "Select REF_NO as [Invoice No]"
        X_Str += ",Gross_Amount as [Gross Amount]"
        X_Str += ",Discount_Amount as [DiscAmt]"
        X_Str += ",Tax_Amount"
        X_Str += ",Net_Amount as [Net Amount]"
        X_Str += ",(select MODE_NAME from  MODE_MASTER where MODE_Code= a.OrderType)  as [Type]"

        If M_MS_Access_Database = True Then
            X_Str += ",iif(OrderType=3,Driver_Name,D_C_P_REF_NO) as [ModeRef]"
        Else
            X_Str += ",(case ordertype when 3 then Driver_Name when 4 then Driver_Name else D_C_P_REF_NO end) as [ModeRef]"
        End If
        X_Str += ",Tax_Amount"
        X_Str += ",REF_DATE as [DateTime]"
        X_Str += " from fi_giishead a where ref_no=" & X_Invoice_No
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, , M_MsgBox_Title)
            Exit Sub
        End If
        If X_Ds Is Nothing Then
            MsgBox("data not created", , M_MsgBox_Title)
            Exit Sub
        End If
        ' A ref_no with no header row shows a message and opens nothing.
        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not available", , M_MsgBox_Title)
            Exit Sub
        End If
        X_Selected_Invoice_Type = X_Ds.Tables(0).Rows(0)("Type").ToString.Trim
        X_Selected_Invoice_GrossAmount = Val(X_Ds.Tables(0).Rows(0)("Gross Amount").ToString.Trim)
        X_Selected_Invoice_DiscAmount = Val(X_Ds.Tables(0).Rows(0)("DiscAmt").ToString.Trim)
        X_Selected_Invoice_NetAmount = Val(X_Ds.Tables(0).Rows(0)("Net Amount").ToString.Trim)
        X_Selected_Invoice_ModeRef = X_Ds.Tables(0).Rows(0)("ModeRef").ToString.Trim
        X_Selected_Invoice_TaxAmount = Val(X_Ds.Tables(0).Rows(0)("Tax_Amount").ToString.Trim)
        ' The date text is converted back to Date implicitly, using the current culture's date
        ' parsing.
        X_Selected_Invoice_Date = X_Ds.Tables(0).Rows(0)("DateTime").ToString.Trim


        Dim Frm As New Frm_Receipt_Settlement(X_Invoice_No, X_Selected_Invoice_Type, X_Selected_Invoice_ModeRef, X_Selected_Invoice_Date, X_Selected_Invoice_GrossAmount, X_Selected_Invoice_DiscAmount, X_Selected_Invoice_NetAmount, X_Selected_Invoice_TaxAmount)
        Frm.ShowDialog()
        Frm.Dispose()
        ' Reloading with mode "3" or "4" shows the customer picker again.
        Load_Pending_Invoices(X_Last_Punch_Button)
        fg1.Focus()
    End Sub
    ''' <summary>
    ''' Function keys mirror the buttons: F1 shows all, F2 to F4 modes 1 to 3, F7 and F8 modes 5 and
    ''' 6. F5 and F6 run the driver and corporate bulk receipts, and F12 settles the highlighted
    ''' row. Each filter key loads first and then stores the mode, as Button_Actions does.
    ''' </summary>
    Private Sub Frm_Selection_Bill_For_Receipt_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F1 Then
            Load_Pending_Invoices("All")
            X_Last_Punch_Button = "All"
        End If
        If e.KeyCode = Keys.F2 Then
            Load_Pending_Invoices("1")
            X_Last_Punch_Button = "1"
        End If
        If e.KeyCode = Keys.F3 Then
            Load_Pending_Invoices("2")
            X_Last_Punch_Button = "2"
        End If
        If e.KeyCode = Keys.F4 Then
            Load_Pending_Invoices("3")
            X_Last_Punch_Button = "3"
        End If
        If e.KeyCode = Keys.F5 Then
            Cmd_MB_Driver_Wise_Receipt_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F6 Then
            Cmd_MB_CorCustWise_Wise_Receipt_Click(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.F7 Then
            Load_Pending_Invoices("5")
            X_Last_Punch_Button = "5"
        End If
        If e.KeyCode = Keys.F8 Then
            Load_Pending_Invoices("6")
            X_Last_Punch_Button = "6"
        End If
        If e.KeyCode = Keys.F12 Then
            ThinkSoftLib0011_Click(Nothing, Nothing)
        End If
        ' Escape closes the form unless a customer picker was just used; either way the flag is
        ' cleared, so the following Escape closes it.
        If e.KeyCode = Keys.Escape Then
            If XX_OutSideFormRequest = False Then
                Cmd_Cancel_Click(Nothing, Nothing)
            End If
            XX_OutSideFormRequest = False
        End If
    End Sub
End Class
