' Prints a cashier-in slip on a receipt printer and fills hour-of-day labels in a summary table,
' as part of the Reports class. Print_Cashier_In stores the log record ID in a class field,
' attaches Print_Cashier_In_01 as the PrintPage handler and starts printing. The handler reads
' that field to query the FI_Cashier_IN_OUT_Log row, then draws either a logo or a company header,
' the cashier details and an optional denomination breakdown. Drawing is one pass down the page,
' with a running Y offset that grows by each line's measured height. Hour_Summary_SubProc_01 and
' PassWord_Against_Policy do not take part in printing.
Imports System.IO
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports ThinkSoftLib001

Partial Public Class Reports

    ''' <summary>
    ''' Labels each row of the given table by its HourTime bucket, writing a 12-hour range into
    ''' Time_12F and a 24-hour range into Time_24F. It issues 24 separate updates for HourTime 0
    ''' through 23, so rows with any other HourTime keep their old labels. The table name goes
    ''' straight into each statement, so it must name a table visible to the current session. The
    ''' statement text and error go into the class-level X_Str and X_Error, and no error is checked
    ''' between statements.
    ''' </summary>
    Private Sub Hour_Summary_SubProc_01(X_Temp_Table As String)
        ' Hour 0 is labelled as midnight in 12-hour form ("00 AM-01 AM") and as "00-01" in 24-hour
        ' form.
        X_Str = "update " & X_Temp_Table & " set Time_12F='00 AM-01 AM',Time_24F='00-01' where HourTime =0 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='01 AM-02 AM',Time_24F='01-02' where HourTime =1 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='02 AM-03 AM',Time_24F='02-03' where HourTime =2 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='03 AM-04 AM',Time_24F='03-04' where HourTime =3 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='04 AM-05 AM',Time_24F='04-05' where HourTime =4 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='05 AM-06 AM',Time_24F='05-06' where HourTime =5 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='06 AM-07 AM',Time_24F='06-07' where HourTime =6 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='07 AM-08 AM',Time_24F='07-08' where HourTime =7 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='08 AM-09 AM',Time_24F='08-09' where HourTime =8 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='09 AM-10 AM',Time_24F='09-10' where HourTime =9 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='10 AM-11 AM',Time_24F='10-11' where HourTime =10 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='11 AM-12 PM',Time_24F='11-12' where HourTime =11 "
        ExecuteSQL_Current_Session(X_Str, X_Error)


        ' From hour 12 on, the 12-hour label switches to PM while the 24-hour label keeps
        ' counting, so HourTime 13 becomes '01 PM-02 PM' and '13-14'.
        X_Str = "update " & X_Temp_Table & " set Time_12F='12 PM-01 PM',Time_24F='12-13' where HourTime =12 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='01 PM-02 PM',Time_24F='13-14' where HourTime =13 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='02 PM-03 PM',Time_24F='14-15' where HourTime =14 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='03 PM-04 PM',Time_24F='15-16' where HourTime =15 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='04 PM-05 PM',Time_24F='16-17' where HourTime =16 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='05 PM-06 PM',Time_24F='17-18' where HourTime =17 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='06 PM-07 PM',Time_24F='18-19' where HourTime =18 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='07 PM-08 PM',Time_24F='19-20' where HourTime =19 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='08 PM-09 PM',Time_24F='20-21' where HourTime =20 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='09 PM-10 PM',Time_24F='21-22' where HourTime =21 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        X_Str = "update " & X_Temp_Table & " set Time_12F='10 PM-11 PM',Time_24F='22-23' where HourTime =22 "
        ExecuteSQL_Current_Session(X_Str, X_Error)

        ' The last bucket wraps to "12 AM" in the 12-hour label but ends at "24" in the 24-hour
        ' label.
        X_Str = "update " & X_Temp_Table & " set Time_12F='11 PM-12 AM',Time_24F='23-24' where HourTime =23 "
        ExecuteSQL_Current_Session(X_Str, X_Error)


    End Sub


    ''' <summary>
    ''' Returns a fixed string for each of three known policy codes. Any other code, and any code in
    ''' different case, returns an empty string because the checks are exact string comparisons.
    ''' </summary>
    Public Function PassWord_Against_Policy(ByVal X_Policy As String) As String
        Dim XUser_PassWord As String = ""
        If X_Policy = "POLICY000" Then XUser_PassWord = "<POLICY000_PASSWORD>"

        If X_Policy = "POLICY001" Then XUser_PassWord = "<POLICY001_PASSWORD>"

        If X_Policy = "POLICY002" Then XUser_PassWord = "<POLICY002_PASSWORD>"
        Return XUser_PassWord
    End Function


    ''' <summary>
    ''' Sends one cashier-in slip to the named printer. The page itself is drawn by
    ''' Print_Cashier_In_01, which takes its inputs from class fields and not from parameters.
    ''' </summary>
    Public Sub Print_Cashier_In(ByVal X_Record_ID As Int32, ByVal ReceiptPrinterName As String, ByVal X_Cashier_ID As Int32)
        Dim X_Sql_Str As String = ""
        Dim X_Error As String = ""

        ' Must be set before Print is called: the PrintPage handler builds its query from this
        ' field.
        XXX_FI_Cashier_IN_OUT_Log = X_Record_ID

        XXX_Cashier_ID = X_Cashier_ID

        ' The settings object only carries the printer name, which is copied onto the document's
        ' own PrinterSettings below.
        Dim InvoicePrinterSettings As New System.Drawing.Printing.PrinterSettings()

        InvoicePrinterSettings.PrinterName = ReceiptPrinterName


        Dim pdoc As New System.Drawing.Printing.PrintDocument()

        pdoc.PrinterSettings.PrinterName = InvoicePrinterSettings.PrinterName

        ' Print raises PrintPage, which runs Print_Cashier_In_01 once. That handler never sets
        ' HasMorePages, so the slip is always one page.
        AddHandler pdoc.PrintPage, AddressOf Print_Cashier_In_01

        Try
            ' Any printing exception, such as an unknown printer name, is shown in a dialog and
            ' the method returns.
            pdoc.Print()
        Catch ex As Exception
            Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)
            M.ShowDialog()
            M.Dispose()
            Exit Sub
        End Try

        ' Detaches the handler after printing so this document no longer calls into the page
        ' routine.
        RemoveHandler pdoc.PrintPage, AddressOf Print_Cashier_In_01


    End Sub

    ''' <summary>
    ''' PrintPage handler that lays out the slip top to bottom. X_Print_Y_Pixels is the running
    ''' vertical position, and each drawn line adds its measured height to it. If the log query
    ''' fails or finds no row, the handler returns and the page is left blank.
    ''' </summary>
    Private Sub Print_Cashier_In_01(sender As Object, args As PrintPageEventArgs)
        Dim X_Sql_Str As String = ""
        Dim X_Error As String = ""

        Dim M_Wsr As New DataSet


        Dim M_Wsr_Detail As New DataSet


        ' Header and detail lines use Arial 11. The font is swapped for a bold 10-point one before
        ' the denomination block.
        Dim font As System.Drawing.Font = New System.Drawing.Font("Arial", 11)
        Dim X_Print_Y As Double = 0
        Dim X_Print_X As Double = 0
        Dim X_Print_Str As String = ""
        Dim X_Print_Str_1 As String = ""

        Dim X_Print_Y_Pixels As Single = 0

        Dim Y_Pixels As Single

        Dim X_StringFormat As New StringFormat()
        Dim X_Print_Brush As System.Drawing.Brush

        X_Print_Brush = System.Drawing.Brushes.Black

        Dim X_Tot_Qty As Double = 0
        Dim X_Str_5 As String = ""
        Dim X_Print_Location As Boolean = False

        Dim Report_Print_Date_From As Date = Nothing
        Dim Report_Print_Date_To As Date = Nothing

        ' Cashier and station names come from correlated subqueries on the user and station
        ' masters. A missing master row yields a null, which prints as an empty name.
        X_Sql_Str = "select User_ID"
        X_Sql_Str += " ,StationID,Cashier_IN_Datetime"
        X_Sql_Str += ",Cashier_IN_Amount,Cashier_OUT_ID"

        X_Sql_Str += ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
        X_Sql_Str += ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
        X_Sql_Str += ",LOC_CODE"
        X_Sql_Str += ",Cashier_IN_Denominations"
        X_Sql_Str += " from FI_Cashier_IN_OUT_Log a "

        ' The record ID is the one stored by Print_Cashier_In.
        X_Sql_Str += " where Record_ID=" & XXX_FI_Cashier_IN_OUT_Log
        M_Wsr = GetDataSet(X_Sql_Str, X_Error, "", True)

        ' A query error ends the page silently, with no message shown.
        If Trim(X_Error) <> "" Then Exit Sub

        If M_Wsr.Tables(0).Rows.Count = 0 Then Exit Sub

        Report_Print_Date_From = M_Wsr.Tables(0).Rows(0)("Cashier_IN_Datetime")


        '*** PRINTING START ****
        X_Print_X = 10
        ' Text starts at x = 10 from the page's top edge.
        X_Print_Y_Pixels = 0

        Dim ds_Logo As New DataSet
        Dim Margin_x As Integer = 0
        Dim Margin_y As Integer = 0
        Dim Width_y As Integer = 100
        Dim Height_y As Integer = 100

        ' A logo file next to the executable replaces the whole text header. Its placement and
        ' size come from the first row of FI_Logo_Picture_Printing_KOT, and the defaults of 0, 0,
        ' 100, 100 apply when that table is empty or the query fails.
        If (System.IO.File.Exists(My.Application.Info.DirectoryPath & "\logo_KOT.jpg")) Then
            X_Sql_Str = "select * from FI_Logo_Picture_Printing_KOT"
            ds_Logo = GetDataSet(X_Sql_Str, X_Error, "", True)
            If Trim(X_Error) = "" Then
                If ds_Logo.Tables(0).Rows.Count > 0 Then
                    ' Each column value goes through ToString and is then implicitly converted to
                    ' Integer. A non-numeric value here throws.
                    Margin_x = ds_Logo.Tables(0).Rows(0)("P_X").ToString
                    Margin_y = ds_Logo.Tables(0).Rows(0)("P_Y").ToString
                    Width_y = ds_Logo.Tables(0).Rows(0)("P_WIDTH").ToString
                    Height_y = ds_Logo.Tables(0).Rows(0)("P_HEIGHT").ToString
                End If
            Else
                ' A logo-settings query error is reported, but printing goes on with the default
                ' placement.
                Dim M As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error.Trim, "", True)
                M.ShowDialog()
                M.Dispose()
            End If

            Dim myImagePath As String
            Dim myImage As Image

            myImagePath = My.Application.Info.DirectoryPath & "/logo_KOT.jpg"
            ' The image is loaded from disk on every print and disposed right after drawing.
            myImage = System.Drawing.Image.FromFile(myImagePath)
            args.Graphics.DrawImage(myImage, Margin_x, Margin_y, Width_y,
                                 Height_y)
            myImage.Dispose()
        Else
            ' With no logo, Height_y is zeroed so the shared offset below adds no extra gap under
            ' the text header.
            Height_y = 0   '' To Insert Space
            Margin_y = 0
            ' Each company header field prints only when it is non-blank, so empty fields leave no
            ' blank line.
            X_Print_Str = M_Company_Data.Name
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.Add1
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.Add2
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.Add3
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.ph_no
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.Fax_No
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If

            X_Print_Str = M_Company_Data.City
            If Trim(X_Print_Str) <> "" Then
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If


            ' The location code is shown only in the text header. When a logo is printed it is not
            ' shown.
            X_Print_Str = M_Wsr.Tables(0).Rows(0)("LOC_CODE").ToString.Trim
            If Trim(X_Print_Str) <> "" Then
                X_Print_Str = "Location : " & X_Print_Str
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            End If


        End If

        ' Pushes the body below the logo. For example, with a logo 100 high the next line starts
        ' at y = 100 whatever P_Y is, because Margin_y is not added.
        X_Print_Y = X_Print_Y + Height_y
        X_Print_Y_Pixels = X_Print_Y_Pixels + Height_y

        ' A single space is drawn and measured to insert one blank line of the current font's
        ' height.
        X_Print_Str = " "
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        X_Print_Str = " "
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        ' The printed process ID is the log record ID, not a value from the query.
        X_Print_Str = "Process ID : " & XXX_FI_Cashier_IN_OUT_Log
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        X_Print_Str = "Cashier Name : " & M_Wsr.Tables(0).Rows(0)("UserName").ToString.Trim
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)


        X_Print_Str = "Station Name : " & M_Wsr.Tables(0).Rows(0)("StationName").ToString.Trim
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        ' The cash-in time uses a day-month-name-year format with a 24-hour clock.
        X_Print_Str = "In DateTime : " & Format(M_Wsr.Tables(0).Rows(0)("Cashier_IN_Datetime"), "dd-MMM-yyyy HH:mm")
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        ' Amounts use the company's Rate_Decimal for the number of decimal places.
        X_Print_Str = "Opening Amount : " & FormatNumber(M_Wsr.Tables(0).Rows(0)("Cashier_IN_Amount"), M_Company_Data.Rate_Decimal)
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

        X_Print_Str = " "
        args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
        X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)


        Dim X_Denom_Amt_X As Integer = 0

        ' The first font is disposed before it is replaced, and the bold font is disposed at the
        ' end.
        font.Dispose()
        font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        ' The denomination block prints only when the stored denominations text is non-blank.
        If M_Wsr.Tables(0).Rows(0)("Cashier_IN_Denominations").ToString.Trim <> "" Then

            ' With the right-to-left flag set below, each string ends at its x coordinate, so x
            ' works as a right edge. The heading therefore ends at x = 150.
            X_Print_X = 150
            Dim X_Denom() As String
            ' The stored text is a comma-separated list of value*count pairs, for example
            ' "500*2,100*3".
            X_Denom = M_Wsr.Tables(0).Rows(0)("Cashier_IN_Denominations").ToString.Trim.Split(",")

            X_Print_Str = "Denominations"

            X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
            X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)
            X_Print_Str = " "
            X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
            X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

            ' Each pair is drawn on one line in five right-aligned columns ending at x = 75, 95,
            ' 115, 130 and 190. Only the last column advances the Y position.
            For X_Deno_Rows As Integer = 0 To UBound(X_Denom)
                X_Print_X = 75
                Dim X_Denom_2() As String
                ' An entry without a "*" has no second element, and reading it below throws.
                X_Denom_2 = X_Denom(X_Deno_Rows).ToString.Split("*")
                ' The denomination value keeps Rate_Decimal places, so 500 prints as "500.00" when
                ' Rate_Decimal is 2.
                X_Print_Str = FormatNumber(X_Denom_2(0).ToString.Trim, M_Company_Data.Rate_Decimal)
                X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)

                X_Print_X = X_Print_X + 20
                X_Print_Str = "*"
                X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)

                X_Print_X = X_Print_X + 20
                ' The count is shown with no decimals.
                X_Print_Str = FormatNumber(Val(X_Denom_2(1).ToString.Trim), 0, TriState.False)
                X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_X = X_Print_X + 15
                X_Print_Str = "="

                X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)

                X_Print_X = X_Print_X + 60
                X_Denom_Amt_X = X_Print_X
                ' The line amount is value times count. For "500*2" this prints 1,000.00 when
                ' Rate_Decimal is 2.
                X_Print_Str = FormatNumber(Val(X_Denom_2(0).ToString.Trim) * Val(X_Denom_2(1).ToString.Trim), M_Company_Data.Rate_Decimal)
                X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
                X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

            Next X_Deno_Rows

            ' The separator and total are right-aligned to the amount column at x = 190, which is
            ' the last X_Denom_Amt_X set in the loop.
            X_Print_X = X_Denom_Amt_X

            X_Print_Str = "====================================="
            X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
            X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)

            X_Print_X = X_Denom_Amt_X
            ' The total shown is the stored Cashier_IN_Amount, not a sum of the printed lines, so
            ' it shows whatever the record holds.
            X_Print_Str = FormatNumber(M_Wsr.Tables(0).Rows(0)("Cashier_IN_Amount"), M_Company_Data.Rate_Decimal)
            X_StringFormat.FormatFlags = StringFormatFlags.DirectionRightToLeft
            args.Graphics.DrawString(X_Print_Str, font, X_Print_Brush, X_Print_X, X_Print_Y_Pixels, X_StringFormat)
            X_Print_Y_Pixels = X_Print_Y_Pixels + Val(args.Graphics.MeasureString(X_Print_Str, font).Height.ToString.Trim)


        End If


        ' Releases the bold font created for the denomination block.
        font.Dispose()
    End Sub


End Class
