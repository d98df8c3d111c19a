' Builds sales reports for a chosen date range. The user picks which date a sale is counted by and
' whether unsettled bills are included, and each button asks the Reports object for one report
' variant. Most buttons check the returned DataSet and show it in Frm_Report_Viewer, keyed by the
' form name plus a suffix. The direct-print button instead takes back a generated table name,
' looks up the station's bill printer, stores the title text in class fields and prints one page
' through a PrintDocument handler that reads that table, then drops the table. X_Ds and X_Error
' are shared by all handlers and reset or overwritten on each click.
Imports System.Drawing.Printing

Public Class Frm_Item_Category_Summary
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    ''' <summary>
    ''' Reused by every report handler; in the direct-print path it is replaced by the station
    ''' lookup result before being disposed.
    ''' </summary>
    Dim X_Ds As New DataSet()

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

    ''' <summary>
    ''' Set by the direct-print click handler just before printing, because the PrintPage handler
    ''' receives only sender and args and reads the table name, station name and titles from here.
    ''' </summary>
    Dim XXX_Generate_Report_File_Name As String
    Dim XXX_Station_Name As String
    Dim XXX_Report_Title As String
    Dim XXX_Report_Title2 As String


    ''' <summary>
    ''' The shared server, database and SQL user values are assigned before SystemCfg_FromPOSINI is called, so
    ''' keep that order.
    ''' </summary>
    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String,
            ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_SQL_User_Name As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        X_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        '23/07/2013
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_SQL_User = X_SQL_User_Name
        PrisaTroTrans.SystemCfg_FromPOSINI()
    End Sub

    ''' <summary>
    ''' Both pickers use the date format passed to the constructor. The combo's text, trimmed,
    ''' becomes the date-basis argument of every report call, so these item strings are exactly what
    ''' the report methods receive.
    ''' </summary>
    Private Sub Frm_Item_Category_Summary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat

        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Sale Date")


        ' Setting Text preselects "Cashier Date", so a report started without touching the combo
        ' still gets a non-empty date basis.
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it and releases its controls.
        Me.Dispose()
    End Sub

    Private Sub Cmd_MD_Sale_Summary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MD_Sale_Summary.Click

        ' The Reports object takes the global M_User_PassWord, M_SQL_User and M_SQL_Password
        ' together with the values stored by the constructor.
        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Report_File_Name As String = ""
        X_Error = ""

        Dim Bl_Un_Settled As Boolean = False

        ' The checkbox becomes the unsettled-bills flag passed to the report call.
        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If


        ' The from date gets the literal time 00:00 and the to date 23:59, so the whole of both
        ' end days falls in range whatever time the pickers hold. The empty string and True are
        ' fixed arguments, "Category Summary" selects the variant, and X_Error and
        ' X_Report_File_Name receive outputs.
        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "Category Summary", Bl_Un_Settled, X_Error, X_Report_File_Name)



        ' The checks run in this order because a non-empty error means X_Ds may be missing.
        ' Tables(0) is read only after the Nothing check, and the code assumes at least one table
        ' is present.
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        ' The third argument, form name plus "_01", identifies this report to the viewer; each
        ' button passes its own suffix.
        Dim FRMT_Position As New Frm_Report_Viewer("Item Category Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_01", XX_StationID, 1)
        FRMT_Position.ShowDialog()
        FRMT_Position.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as the category summary, with the viewer key suffix "_02".
    ''' </summary>
    Private Sub Cmd_MB_Bill_Wise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Bill_Wise.Click
        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Report_File_Name As String = ""
        X_Error = ""

        Dim Bl_Un_Settled As Boolean = False

        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If


        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "Invoice Wise", Bl_Un_Settled, X_Error, X_Report_File_Name)

        ' X_Ds is replaced by the result of Item_Category_Bill_Wise, so that dataset, not the
        ' "Invoice Wise" one from the line above, is what gets checked and shown.
        X_Ds = rptObj.Item_Category_Bill_Wise(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, True, X_Error, 1, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim)


        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        Dim FRMT_Position As New Frm_Report_Viewer("Bill Wise Report From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_02", XX_StationID, 1)
        FRMT_Position.ShowDialog()
        FRMT_Position.Dispose()
    End Sub

    ''' <summary>
    ''' "Item Wise" variant, shown with viewer key suffix "_03".
    ''' </summary>
    Private Sub Cmd_MB_ltem_Wise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_ltem_Wise.Click
        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Report_File_Name As String = ""
        X_Error = ""
        Dim Bl_Un_Settled As Boolean = False

        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If


        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "Item Wise", Bl_Un_Settled, X_Error, X_Report_File_Name)


        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        Dim FRMT_Position As New Frm_Report_Viewer("Category + Item Wise From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_03", XX_StationID, 1)
        FRMT_Position.ShowDialog()
        FRMT_Position.Dispose()
    End Sub


    ''' <summary>
    ''' "Category_Item_Wise_Summary" variant, shown with viewer key suffix "_06"; the direct-print
    ''' button requests the same variant.
    ''' </summary>
    Private Sub Cmd_MB_ltem_Wise_with_Category_Click(sender As Object, e As EventArgs) Handles Cmd_MB_ltem_Wise_with_Category.Click
        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Report_File_Name As String = ""
        X_Error = ""
        Dim Bl_Un_Settled As Boolean = False

        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If


        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "Category_Item_Wise_Summary", Bl_Un_Settled, X_Error, X_Report_File_Name)


        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        Dim FRMT_Position As New Frm_Report_Viewer("Category + Item Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_06", XX_StationID, 1)
        FRMT_Position.ShowDialog()
        FRMT_Position.Dispose()
    End Sub


    ''' <summary>
    ''' Prints the category-plus-item summary straight to the station's bill printer instead of
    ''' opening the viewer. It uses local error and file-name variables so the shared X_Error is
    ''' left untouched.
    ''' </summary>
    Private Sub Cmd_MB_ltem_Wise_with_Category_Dirct_Print_Click(sender As Object, e As EventArgs) Handles Cmd_MB_ltem_Wise_with_Category_Dirct_Print.Click
        ' Starts as "Required" and is passed where the other handlers pass an empty file name.
        ' After the call it holds the table name that the page handler selects from and that is
        ' dropped below.
        Dim Y_Generate_Report_File_Name As String = "Required"
        Dim Y_str As String = ""
        Dim Y_Error As String = ""
        Dim Y_BillPrinterName As String = ""
        Dim Y_Station_Name As String = ""

        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim Bl_Un_Settled As Boolean = False

        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If

        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "Category_Item_Wise_Summary", Bl_Un_Settled, Y_Error, Y_Generate_Report_File_Name)


        If Y_Error.Trim <> "" Then
            MsgBox(Y_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Exit Sub
        End If

        ' Reads the printer and station name for this station. Column 0 is BillPrinterName, and
        ' StationName is read by name. This query replaces the report result in X_Ds, which is
        ' fine because the printed data is re-read from the generated table.
        Y_str = "select BillPrinterName,StationName from FI_StationMaster where StationID=" & XX_StationID
        X_Ds = GetDataSet(Y_str, Y_Error)
        If Y_Error.Trim = "" Then
            If X_Ds IsNot Nothing Then
                If X_Ds.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(X_Ds.Tables(0).Rows(0)(0)) = False Then
                        Y_BillPrinterName = X_Ds.Tables(0).Rows(0)(0).ToString.Trim
                    End If
                    If IsDBNull(X_Ds.Tables(0).Rows(0)("StationName")) = False Then
                        Y_Station_Name = X_Ds.Tables(0).Rows(0)("StationName").ToString.Trim
                    End If
                End If
            End If
        End If

        ' Without a printer name nothing is printed. The unchanged default would be blank, and a
        ' blank or null column also leaves it blank.
        If Y_BillPrinterName.Trim = "" Then
            MsgBox("Sorry Billing Printer not defined...........!")
            Exit Sub
        End If

        ' These must be assigned before Print_Direct_Report_Proc, because the PrintPage handler
        ' reads them during pd.Print.
        XXX_Generate_Report_File_Name = Y_Generate_Report_File_Name
        XXX_Station_Name = Y_Station_Name
        XXX_Report_Title = "Category+Item Summary "
        XXX_Report_Title2 = "Fr: " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format)

        Print_Direct_Report_Proc(Y_BillPrinterName)

        ' pd.Print runs the page handler before returning, so by the time this runs the generated
        ' table has already been read; ExecuteSQL reports any failure only through Y_Error, which
        ' is not checked.
        Y_str = "drop table " & Y_Generate_Report_File_Name
        ExecuteSQL(Y_str, Y_Error)

        X_Ds.Dispose()
    End Sub

    ''' <summary>
    ''' Creates a PrintDocument for the named printer and attaches Print_Direct_Report_Page as its
    ''' page handler. Printing exceptions, for example from an unknown printer name, are shown in a
    ''' MsgBoxThinkSoft dialog and end the method.
    ''' </summary>
    Public Sub Print_Direct_Report_Proc(ByVal ReceiptPrinterName As String)
        Dim Y_str As String = ""
        Dim Y_DataGridView_Seleted_Cash_Detail As String = ""
        Dim ps As New PrinterSettings
        ps.PrinterName = ReceiptPrinterName

        Dim pd As New PrintDocument
        pd.PrinterSettings.PrinterName = ps.PrinterName

        AddHandler pd.PrintPage, AddressOf Print_Direct_Report_Page

        Try
            pd.Print()
        Catch ex As Exception
            Dim MyMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            MyMsgBox.ShowDialog()
            MyMsgBox.Dispose()

            Exit Sub
        End Try

        ' Reached only when Print succeeds; on the exception path the method exits first.
        RemoveHandler pd.PrintPage, AddressOf Print_Direct_Report_Page

    End Sub


    ''' <summary>
    ''' Draws the whole report on one page: company header, station and titles, then one line per
    ''' row of the generated table with text, quantity and amount columns, then a footer.
    ''' HasMorePages is never set, so the print job has a single page, and rows below the page
    ''' bottom are not carried over.
    ''' </summary>
    Private Sub Print_Direct_Report_Page(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)
        Dim Y_str As String = ""
        Dim Y_Empty_Str As String = ""

        Dim Y_Ds = New DataSet()
        Dim xDs = New DataSet()


        Dim MyPrintFont As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
        Dim MyPrintFontNormal As System.Drawing.Font = New System.Drawing.Font("Arial", 10)

        Dim MyPrintFont_Small_Bold As System.Drawing.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)

        Dim Y_Printing_Font As System.Drawing.Font

        Dim printHeight As Double = 0
        Dim printHeight_Limt As Double = 0
        Dim YY_Str As String = ""
        Dim Y_Y_str As String = ""

        Dim printFont As System.Drawing.Font

        Dim X As Single = 0.0F
        Dim Y As Single

        Dim leftAlign As New StringFormat()
        Dim b As Brush = Brushes.Black

        Dim X_In_Item_Rows As Double = 0
        Dim Y_Pur_Bill_Order_By_Column As String = ""
        Dim Y_Last_Month_Obs_Balance As Boolean = False

        Dim Dif_From_Date As Date = Nothing
        Dim Dif_To_Date As Date = Nothing

        ' XXX_Generate_Report_File_Name must already hold the table name returned by the report
        ' call.
        Y_str = "select * from " & XXX_Generate_Report_File_Name
        Y_Ds = GetDataSet(Y_str, Y_Empty_Str)
        ' On a query error or an empty table the handler returns before drawing, so the page is
        ' output blank.
        If Y_Empty_Str.Trim <> "" Then
            Exit Sub
        End If
        If Y_Ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If


        ' X is the left margin for the header; the row loop uses smaller X values.
        X = 10
        Y = 0

        '05/06/2014
        Dim Y_Company_Print_Data As New DataSet
        Dim Bill_No_Of_Blanck_Lines As Integer = 0
        Dim Dim_Printing_Point As Integer = 0
        Dim Bill_Rate_Start As Integer = 100
        Dim Bill_Rate_YY As Integer = 100

        ' Bill_Rate_YY is zeroed here, so adding it below moves neither printHeight nor Y.
        Bill_Rate_YY = 0

        Dim_Printing_Point = 0

        ' Each company field is drawn only if non-blank, and Y moves down by its measured height
        ' so the next line starts below it.
        Y_str = M_Company_Data.Name
        If Y_str.Trim <> "" Then
            args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
            Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)
        End If

        Y_str = M_Company_Data.Add1
        If Y_str.Trim <> "" Then
            args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
            Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)
        End If

        Y_str = M_Company_Data.ph_no
        If Y_str.Trim <> "" Then
            args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
            Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)
        End If

        Y_str = M_Company_Data.City
        If Y_str.Trim <> "" Then
            args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
            Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)
        End If

        printHeight += Bill_Rate_YY
        Y = Y + Bill_Rate_YY

        ' A single space still measures one line height, so these draws act as blank spacer lines.
        Y_str = " "
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = " "
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = "Station Name : " & XXX_Station_Name
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = " "
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = XXX_Report_Title
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = XXX_Report_Title2
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Y_str = " "
        args.Graphics.DrawString(Y_str, MyPrintFont, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(Y_str, MyPrintFont).Height.ToString.Trim)

        Dim Feed_Increase As Integer
        Dim i As Integer

        ' Each row supplies column 0 as the label, plus the Qty and Amount columns read by name.
        For i = 0 To Y_Ds.Tables(0).Rows.Count - 1
            Dim Y_Str2 As String = ""
            X = 1
            'Rec_Printing_Col1
            leftAlign.FormatFlags = 0
            Y_str = Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim
            ' Labels longer than 20 characters are split. The first 20 characters go on this line,
            ' and the rest is printed on the next line, indented with four spaces. For example, a
            ' 26-character label prints 20 characters, then the remaining 6.
            If Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim.Length > 20 Then
                Y_str = Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim.Substring(0, 20).ToString.Trim
                Y_Str2 = Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim.Substring(20, Val(Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim.Length) - 20).ToString.Trim
            Else
                Y_str = Y_Ds.Tables(0).Rows(i).Item(0).ToString.Trim
            End If

            ' A label containing a colon in its first 20 characters is printed in bold. The same
            ' font is used for that row's numbers and for the wrapped remainder.
            If Y_str.IndexOf(":") < 0 Then
                Y_Printing_Font = MyPrintFontNormal
            Else
                Y_Printing_Font = MyPrintFont_Small_Bold
            End If

            X = 1
            args.Graphics.DrawString(Y_str, Y_Printing_Font, b, X, Y, leftAlign)

            'Rec_Printing_Col2
            YY_Str = ""
            ' Quantities use Rate_Decimal places when it is greater than zero, otherwise none,
            ' with digit grouping. For example, with Rate_Decimal 2, a quantity of 1234.5 prints
            ' as "1,234.50". A null quantity leaves the column empty.
            If IsDBNull(Y_Ds.Tables(0).Rows(i).Item("Qty")) = False Then
                If Val(M_Company_Data.Rate_Decimal) > 0 Then
                    YY_Str = FormatNumber(Y_Ds.Tables(0).Rows(i).Item("Qty"), M_Company_Data.Rate_Decimal, TriState.True)
                Else
                    YY_Str = FormatNumber(Y_Ds.Tables(0).Rows(i).Item("Qty"), 0, TriState.True)
                End If

            End If

            If YY_Str.Trim <> "" Then
                X = 200
                ' With DirectionRightToLeft the text extends left from X, so quantities line up on
                ' their right edge at 200 and amounts at 285.
                leftAlign.FormatFlags = StringFormatFlags.DirectionRightToLeft

                args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
            End If

            'Rec_Printing_Col3
            YY_Str = ""
            If IsDBNull(Y_Ds.Tables(0).Rows(i).Item("Amount")) = False Then
                If Val(M_Company_Data.Rate_Decimal) > 0 Then
                    YY_Str = FormatNumber(Y_Ds.Tables(0).Rows(i).Item("Amount"), M_Company_Data.Rate_Decimal, TriState.True)
                Else
                    YY_Str = FormatNumber(Y_Ds.Tables(0).Rows(i).Item("Amount"), 0, TriState.True)
                End If

            End If
            If YY_Str.Trim <> "" Then
                X = 285
                leftAlign.FormatFlags = StringFormatFlags.DirectionRightToLeft

                args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
            End If

            ' The row height is measured on the amount text, and the next row starts below it.
            Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)

            'Rec_Printing_Col1
            If Y_Str2.Trim <> "" Then
                ' leftAlign is one shared StringFormat, so its flags are reset to left-to-right
                ' before drawing the label continuation.
                leftAlign.FormatFlags = 0
                X = 2
                YY_Str = "    " & Y_Str2

                args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)

                Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)
            End If

        Next i

        ' The footer uses Y_Printing_Font as left by the last row, so it is bold when that row's
        ' label had a colon.
        X = 2
        leftAlign.FormatFlags = 0
        YY_Str = " "
        args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)

        X = 2
        leftAlign.FormatFlags = 0
        ' The timestamp uses hh, a 12-hour clock with no AM/PM marker.
        YY_Str = "Printed at : " & Format(Now, "dd-MMM-yyyy hh:mm:ss")
        args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)

        X = 2
        leftAlign.FormatFlags = 0
        YY_Str = " "
        args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)

        X = 2
        leftAlign.FormatFlags = 0
        YY_Str = "."
        args.Graphics.DrawString(YY_Str, Y_Printing_Font, b, X, Y, leftAlign)
        Y = Y + Val(args.Graphics.MeasureString(YY_Str, Y_Printing_Font).Height.ToString.Trim)

        Feed_Increase = 0

        printFont = New Font("Arial", 10, FontStyle.Bold)

        ' Only the datasets are disposed; the fonts created above are not.
        Y_Ds.Dispose()
        Y_Company_Print_Data.Dispose()

    End Sub

    ''' <summary>
    ''' "DateWiseSummary" variant. It uses the same title as the category summary, with viewer key
    ''' suffix "_DateWiseSummary".
    ''' </summary>
    Private Sub Cmd_MD_Sale_DateSummary_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Sale_DateSummary.Click
        Dim rptObj As New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        Dim X_Report_File_Name As String = ""
        X_Error = ""

        Dim Bl_Un_Settled As Boolean = False

        If Chk_Un_Settled_Bill.Checked = True Then
            Bl_Un_Settled = True
        Else
            Bl_Un_Settled = False
        End If


        X_Ds = rptObj.Sale_Summary_FOR_DUBAI_MUNIPALICITY_NEW_REPORT(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, "", True, Cbo_By_Cashier_Date_OR_Settled_Date.Text.Trim, "DateWiseSummary", Bl_Un_Settled, X_Error, X_Report_File_Name)



        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds Is Nothing Then
            MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        If X_Ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            Exit Sub
        End If

        Dim FRMT_Position As New Frm_Report_Viewer("Item Category Summary From : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim & "_DateWiseSummary", XX_StationID, 1)
        FRMT_Position.ShowDialog()
        FRMT_Position.Dispose()
    End Sub


End Class
