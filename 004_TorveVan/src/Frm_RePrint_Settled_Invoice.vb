' Lists settled invoices for a date range in the grid fg1, lets the user tick rows, and reprints
' their receipts or saves them as image files. The constructor stores the session settings in the
' XX_ fields. Load then sets both date pickers to today and calls Fill_Data, which queries
' FI_giishead_SETTLED and binds the result to the grid. Grid column 1 holds each row's selection
' flag. The Select, Select All, AfterEdit and EnterCell handlers keep the Select button's caption
' in step with the current row's flag. Printing and image saving act only on flagged rows, and
' both are refused when the company data marks the machine as "SERVER".
Imports ThinkSoftLib001
Public Class Frm_RePrint_Settled_Invoice
    ''' <summary>
    ''' Shared SQL text buffer; Fill_Data and the print handler each rebuild it from scratch.
    ''' </summary>
    Dim X_Str As String = ""
    ''' <summary>
    ''' Filled with error text by GetDataSet and ExecuteSQL; callers test it for non-blank text.
    ''' </summary>
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet

    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, _
     ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Main.Resize_Form(Me)
        ' Load reads XX_DateFormat when it formats the pickers; the other settings are kept for
        ' the life of the form.
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID


    End Sub
    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

    Dim XX_DateFormat As String
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim XX_StationID As Integer

    Private Sub Frm_RePrint_Settled_Invoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers default to Now, so the first load shows only today's invoices.
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_From.Value = Now

        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
        Dt_To.Value = Now

        ' Leaves only the header row, so the grid is empty until Fill_Data binds data.
        fg1.Rows.Count = 1

        Fill_Data()
    End Sub
    Private Sub Cmd_MD_Fill_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Fill_Data.Click
        Try
            Fill_Data()
        Catch ex As Exception
            ' Every exception from Fill_Data ends up here and is reported with this one fixed
            ' message.
            MsgBox("Please select user...........!", MsgBoxStyle.Information, M_MsgBox_Title)

        End Try
    End Sub
    Sub Fill_Data()

        X_Str = "select "
        X_Str += "(select StationName from FI_StationMaster where StationID=a.StationID) as [Station Name]"

        X_Str = "  select "
        ' The literal '0' becomes grid column 1, so every invoice starts unticked.
        X_Str += "'0' as [Select]"
        X_Str += " ,REF_NO as [Invoice No] "
        X_Str += " ,REF_DATE as [DateTime]"
        X_Str += " ,Settle_Dt as [Settled DateTime]"
        X_Str += " ,Gross_Amount as [Gross Amount] "
        X_Str += " ,Discount_Amount as [Discount Amt] "
        X_Str += " ,Net_Amount as [Net Amount] "
        X_Str += " ,StationName as [Station Name]"
        X_Str += " ,userName as [User Name]"
        X_Str += " ,(select MODE_NAME from mode_master where mode_code=a.OrderType) as [Mode]"
        X_Str += " ,D_C_P_REF_NO as [Reference]"
        X_Str += " ,(select cust_name from FI_CUSTOMERS  where  CUST_ID =a.CustomerID) as [CustName]"
        X_Str += " ,Bill_Note as [Bill Note]"
        X_Str += " ,a.loc_code"
        X_Str += " from FI_giishead_SETTLED a "
        ' The From date has no time part, so the range starts at midnight. Appending 23:59 to the
        ' To date takes in that whole day, so picking the same day in both covers 00:00 to 23:59.
        X_Str += " where REF_DATE >=#" & Format(Dt_From.Value, "dd-MMM-yyyy") & "#"
        X_Str += " and   REF_DATE <=#" & Format(Dt_To.Value, "dd-MMM-yyyy 23:59") & "#"
        X_Str += " order by REF_NO"

        If M_MS_Sql_Database = True Then

            ' The # date delimiters become single quotes, so #dd-MMM-yyyy# turns into
            ' 'dd-MMM-yyyy' for SQL Server.
            X_Str = X_Str.Replace("#", "'")
        End If

        X_Ds = Main.GetDataSet(X_Str, X_Error, "", True)
        If X_Error.Trim <> "" Then
            Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            MsgX.ShowDialog()
            MsgX.Dispose()
        Else
            fg1.DataSource = X_Ds.Tables(0)
            M_Proc_Fg_Beautification(fg1, True)
            fg1.Cols(2).AllowEditing = False
            ' Typing column 1 as Boolean shows it as a checkbox. The loop below locks column 2 and
            ' every later column, which leaves the tick column as the only editable one.
            fg1.Cols(1).DataType = GetType(Boolean)

            For I = 2 To fg1.Cols.Count - 1

                fg1.Cols(I).AllowEditing = False

            Next


        End If
    End Sub
    Private Sub MB_Cmd_Print_invoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MB_Cmd_Print_invoice.Click
        Dim X_Rec_Nos As String = ""
        Dim X_Rec As Boolean
        ' The caption text "SERVER" in the company data turns printing off on this machine.
        If M_Company_Data.MCB = "SERVER" Then


            Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Invoice printing feature will be availabe at POS Station only....", "", True, 0, True)
            MsgX.ShowDialog()
            MsgX.Dispose()
        Else


            X_Rec = False

            ' Row 0 is the header. A flag may read "True" after a checkbox edit, or "1" after the
            ' Select buttons write it, so both values count as ticked.
            For I = 1 To fg1.Rows.Count - 1
                If fg1(I, 1) = "True" Or fg1(I, 1) = "1" Then
                    X_Rec = True

                    ' The global invoice number is set before printing and is reused in the INSERT
                    ' below.
                    XXX_Invoice_No = fg1(I, fg1.Cols.IndexOf("Invoice No")).ToString

                    Main.M_Proc_Print_Receipt(fg1(I, fg1.Cols.IndexOf("Invoice No")).ToString)

                    '------insert data into DB for reprinting invoice info
                    Dim X_Printer_Name As String = M_FI_StationMaster.ReceiptPrinterName.Trim
                    If X_Printer_Name.Trim = "" Then
                        ' An empty printer name is stored as a non-breaking space, so the column
                        ' never receives an empty string.
                        X_Printer_Name = ChrW(160)
                    End If

                    X_Str = "INSERT INTO RECEIPT_REPRINT_RECORDS (BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,loc_code,unique_guid) VALUES("
                    ' The invoice number goes in unquoted, as a number. Each text value has its
                    ' single quotes doubled. The GUID "N" format gives 32 hex digits with no
                    ' hyphens.
                    X_Str += XXX_Invoice_No & ",'" & Replace(X_Printer_Name, "'", "''") & "','" & Replace(My.Computer.Name.Trim, "'", "''") & "','" & Replace(M_User_First_Name.Trim, "'", "''") & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & Replace(M_Company_Data.LOC_CODE, "'", "''") & "','" & System.Guid.NewGuid.ToString("N") & "')"

                    ExecuteSQL(X_Str, X_Error)
                    ' A failed insert is reported for that invoice alone, and the loop goes on to
                    ' the next ticked row.
                    If X_Error.Trim <> "" Then
                        Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                        MsgX.ShowDialog()
                        MsgX.Dispose()
                    End If
                End If
            Next
            If X_Rec = False Then
                Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select Invoice To Print.......!", "", True, 0, True)
                MsgX.ShowDialog()
                MsgX.Dispose()
            End If

        End If
    End Sub

    Private Sub Cmd_MB_Display_items_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Display_items.Click
        If fg1.Row >= 0 Then
            ' Opens the item detail for the current row, using its invoice number and location
            ' code.
            Dim MS As New Frm_Invoice_Item_Detail(fg1(fg1.Row, fg1.Cols.IndexOf("Invoice No")).ToString, fg1(fg1.Row, fg1.Cols.IndexOf("Loc_code")).ToString)
            MS.ShowDialog()
            MS.Dispose()
        Else
            Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry no Invoice found.......!", "", True, 0, True)
            MsgX.ShowDialog()
            MsgX.Dispose()
        End If
    End Sub

    Private Sub Cmd_MB_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Select_All.Click
        ' The button caption itself records the toggle state. "Select All" writes "1" to every
        ' data row, and the other caption writes "0".
        If Cmd_MB_Select_All.Text = "Select All" Then
            For I = 1 To fg1.Rows.Count - 1
                fg1(I, 1) = "1"
            Next
            Cmd_MB_Select_All.Text = "Un-Select All"
        Else
            For I = 1 To fg1.Rows.Count - 1
                fg1(I, 1) = "0"
            Next
            Cmd_MB_Select_All.Text = "Select All"

        End If

        Cmd_MB_Select_All.BaseColor = Color.YellowGreen
        ' Calls the EnterCell handler directly so the single-row Select caption matches the
        ' current row's new flag.
        fg1_EnterCell(Cmd_MB_Select, Nothing)

    End Sub

    Private Sub Cmd_MB_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Select.Click
        ' A row count of one means only the header is present.
        If fg1.Rows.Count = 1 Then
            MsgBox("Sorry no record found.......!", MsgBoxStyle.Information, M_MsgBox_Title)
            Return
        End If


        ' The caption tells whether this press ticks or unticks the current row.
        If Cmd_MB_Select.Text = "Select" Then
            fg1(fg1.Row, 1) = "1"
        Else
            fg1(fg1.Row, 1) = "0"
        End If
        Cmd_MB_Select.BaseColor = Color.YellowGreen
        fg1_EnterCell(Cmd_MB_Select, Nothing)

    End Sub

    Private Sub fg1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg1.AfterEdit
        ' Refreshes the Select caption after the user toggles the checkbox by hand.
        fg1_EnterCell(Cmd_MB_Select, Nothing)
    End Sub

    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub
    Private Sub fg1_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.EnterCell

        Try


            ' Any exception here, such as reading a cell when no row is current, is swallowed and
            ' the caption is left as it was.
            If fg1(fg1.Row, 1) = "1" Or fg1(fg1.Row, 1) = "True" Then
                Cmd_MB_Select.Text = "Un-Select"

            Else
                Cmd_MB_Select.Text = "Select"

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmd_MB_Save_Image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save_Image.Click


        If M_Company_Data.MCB = "SERVER" Then


            Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry Invoice printing feature will be availabe at POS Station only....", "", True, 0, True)
            MsgX.ShowDialog()
            MsgX.Dispose()
        Else

            Dim X_Rec_Nos As String = ""
            Dim X_Rec As Boolean = False

            For I = 1 To fg1.Rows.Count - 1
                If fg1(I, 1) = "True" Or fg1(I, 1) = "1" Then
                    X_Rec = True
                    ' The path is rebuilt for each ticked row, so once the loop ends it belongs to
                    ' the last ticked invoice.
                    XXX_Invoice_Receipt_Image_File = My.Application.Info.DirectoryPath & "\InvoicesImage"
                    XXX_Invoice_No = fg1(I, fg1.Cols.IndexOf("Invoice No")).ToString
                    ' Str gives a leading space, which Trim removes. Right(..., 8) pads the number
                    ' with zeros, so invoice 123 becomes "000000123" and then "00000123", giving
                    ' REC_00000123.jpg.
                    XXX_Invoice_Receipt_Image_File += "\REC_" & Strings.Right("000000" & Str(XXX_Invoice_No).ToString.Trim, 8).ToString & ".jpg"
                    Main.M_Proc_Print_Receipt_IMAGE(fg1(I, fg1.Cols.IndexOf("Invoice No")).ToString, M_FI_StationMaster.StationID)

                End If
            Next

            If X_Rec = True Then
                Dim X As New System.Diagnostics.ProcessStartInfo
                Dim P As Process
                ' When the file exists, Dir returns its bare name. Removing that name leaves the
                ' InvoicesImage folder path, which is then opened in a maximized window.
                X.FileName = XXX_Invoice_Receipt_Image_File.Replace(Dir(XXX_Invoice_Receipt_Image_File, FileAttribute.Normal), "")
                X.WindowStyle = ProcessWindowStyle.Maximized
                P = Process.Start(X)

            End If

            ' Shown only when no row was ticked; in that case no image was written and no folder
            ' was opened.
            If X_Rec = False Then
                Dim MsgX As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select Invoice To Print.......!", "", True, 0, True)
                MsgX.ShowDialog()
                MsgX.Dispose()
            End If

        End If

    End Sub
End Class
