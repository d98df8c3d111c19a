' Answers whether a record has already been moved to the server, moves unsettled bill heads that
' already have a settled copy, and prints cashier slips and cash drawer jobs on the station's
' receipt printer. The database code switches on M_Company_Data.MCB: LOCAL skips the transfer
' checks, CLIENT reads and writes through the server connection, and SERVER writes through
' ExecuteSQL. Printing is split into a public sub and a private PrintPage handler. The sub picks
' the printer, attaches the handler and calls Print. For the cashier-in slip, the record id
' reaches the handler through the module field XXX_FI_Cashier_IN_OUT_Log, which the sub must set
' before printing.
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module Main

    ''' <summary>
    ''' Looks up the Tras_Y_N flag of one row, keyed by X_Ref_No in the named table, and returns
    ''' True only when the flag reads "Yes". The table name is trimmed and upper-cased before it is
    ''' matched, so " fi_payment " is accepted and keyed on Payment_ID.
    ''' </summary>
    Public Function IsTransfeeredToServer(X_Ref_No As Long, x_TableName As String) As Boolean
        Dim strsql As String = ""
        Dim SqlErr_Desc As String = ""
        Dim Ds1 As DataSet = New DataSet

        ' In LOCAL mode nothing is ever on the server, so no query is run.
        If M_Company_Data.MCB = "LOCAL" Then
            Return False
        End If

        Try
            strsql = "select Tras_Y_N FROM " & x_TableName & " "
            ' The key column depends on the table: ref_no for the four bill head and footer
            ' tables, Record_id for the cashier log and FI_PAY_REC_OTHERS, and Payment_ID for
            ' payments. For example, ("FI_PAYMENT", 42) builds "select Tras_Y_N FROM FI_PAYMENT
            ' where Payment_ID=42".
            If x_TableName.Trim.ToUpper = "FI_GIISHEAD" Or x_TableName.Trim.ToUpper = "FI_GIISHEAD_SETTLED" _
                Or x_TableName.Trim.ToUpper = "FI_GIISFTR" Or x_TableName.Trim.ToUpper = "FI_GIISFTR_SETTLED" Then
                strsql = strsql & "  where ref_no=" & X_Ref_No
            ElseIf x_TableName.Trim.ToUpper = "FI_CASHIER_IN_OUT_LOG" Then
                strsql = strsql & "  where Record_id=" & X_Ref_No
            ElseIf x_TableName.Trim.ToUpper = "FI_PAYMENT" Or x_TableName.Trim.ToUpper = "FI_PAYMENT_SETTLED" Then
                strsql = strsql & "  where Payment_ID=" & X_Ref_No
            ElseIf x_TableName.Trim.ToUpper = "FI_PAY_REC_OTHERS" Then
                strsql = strsql & "  where Record_id=" & X_Ref_No
            Else
                ' A table outside the accepted list is reported and treated as not transferred,
                ' without running a query.
                MsgBox("Wrong table name supplied.........!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
                Ds1.Dispose()
                Return False
            End If
            Ds1 = GetDataSet(strsql, SqlErr_Desc, "", True)
            ' A query error, no matching row or a null flag all end in False.
            If SqlErr_Desc.Trim = "" Then
                If Ds1.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(Ds1.Tables(0).Rows(0).Item("Tras_Y_N")) = False Then
                        ' Only the first row is checked, and the test is exact and case-sensitive
                        ' after trimming, so "yes" or "Y" count as not transferred.
                        If Ds1.Tables(0).Rows(0).Item("Tras_Y_N").ToString.Trim = "Yes" Then
                            Ds1.Dispose()
                            Return True
                        End If
                    End If
                End If
            End If
            Ds1.Dispose()
            Return False
        Catch ex As Exception
            ' After the message the function ends without a Return, so Visual Basic gives the
            ' Boolean default, False.
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
            If Not Ds1 Is Nothing Then Ds1.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs the same Tras_Y_N = "Yes" test as IsTransfeeredToServer, fixed to fi_giishead_settled
    ''' by ref_no, and returns False in LOCAL mode. It has no Try block, so any exception raised
    ''' while reading reaches the caller.
    ''' </summary>
    Public Function IsTransfeeredToServer_Settled_Bill(X_Ref_No As Long) As Boolean
        Dim strsql As String = ""
        Dim SqlErr_Desc As String = ""
        Dim Ds1 As DataSet = New DataSet

        If M_Company_Data.MCB = "LOCAL" Then
            Return False
        End If

        strsql = "select Tras_Y_N FROM fi_giishead_settled where ref_no=" & X_Ref_No
        Ds1 = GetDataSet(strsql, SqlErr_Desc, "", True)
        If SqlErr_Desc.Trim = "" Then
            If Ds1.Tables(0).Rows.Count > 0 Then
                If IsDBNull(Ds1.Tables(0).Rows(0).Item("Tras_Y_N")) = False Then
                    If Ds1.Tables(0).Rows(0).Item("Tras_Y_N").ToString.Trim = "Yes" Then
                        Ds1.Dispose()
                        Return True
                    End If
                End If
            End If
        End If
        Ds1.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' For each unsettled bill head that already has a settled copy with the same ref_no and
    ''' loc_code, this copies the two IXBEVO references onto the settled row and then deletes the
    ''' unsettled footer and head. In CLIENT mode the writes go through the server connection, and
    ''' in SERVER mode through ExecuteSQL. In any other mode the selects run but nothing is updated
    ''' or deleted.
    ''' </summary>
    Public Sub Proc_To_Shift_Update_giishead_giisftr_settled()
        Dim strsql As String = ""
        Dim SQLErr_Title As String = ""
        Dim Ds_Heads As DataSet = New DataSet
        Dim Ds_Heads_settled As DataSet = New DataSet
        Dim cn As New OleDbConnection
        Dim cmd As New OleDbCommand
        Dim SqlConnectionstring As String
        ' Only CLIENT mode uses the server connection string and opens the connection here. In
        ' other modes the connection is built but never opened, and SERVER mode writes through
        ' ExecuteSQL instead.
        If M_Company_Data.MCB = "CLIENT" Then
            SqlConnectionstring = BuildSQLConnectionString_SERVER()
        Else
            SqlConnectionstring = BuildSQLConnectionString()
        End If
        cn.ConnectionString = SqlConnectionstring
        If M_Company_Data.MCB = "CLIENT" Then
            Try
                cn.Open()
                cmd.Connection = cn
            Catch ex As Exception
                ' If the server connection cannot be opened, nothing is read or changed.
                MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
                Exit Sub
            End Try
        End If

        Try
        ' There is no where clause, so every unsettled head on the side chosen by the mode is
        ' examined.
        strsql = "select ref_no,loc_code,IXBEVO_REF_NO,IXBEVO_REF_NO_SI_NO from fi_giishead "
        If M_Company_Data.MCB = "CLIENT" Then
            Ds_Heads = GetDataSet_SERVER(strsql, SQLErr_Title, "", False)
        Else
            Ds_Heads = GetDataSet(strsql, SQLErr_Title, "", True)
        End If

        If Ds_Heads.Tables(0).Rows.Count > 0 Then
            For a As Int16 = 0 To Ds_Heads.Tables(0).Rows.Count - 1
                ' A settled copy must match both ref_no and loc_code. Quotes in loc_code are
                ' doubled, so O'NEIL is sent as 'O''NEIL'.
                strsql = "select ref_no,loc_code,IXBEVO_REF_NO,IXBEVO_REF_NO_SI_NO from fi_giishead_settled where ref_no=" & Ds_Heads.Tables(0).Rows(a).Item("ref_no").ToString.Trim & " and loc_code ='" & Ds_Heads.Tables(0).Rows(a).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                If M_Company_Data.MCB = "CLIENT" Then
                    Ds_Heads_settled = GetDataSet_SERVER(strsql, SQLErr_Title, "", False)
                Else
                    Ds_Heads_settled = GetDataSet(strsql, SQLErr_Title, "", True)
                End If
                ' A head with no settled copy is left untouched, together with its footer.
                If Ds_Heads_settled.Tables(0).Rows.Count > 0 Then
                    ' A null or blank IXBEVO value is not copied, so a value already on the
                    ' settled row is never overwritten with an empty one.
                    If IsDBNull(Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO")) = False Then
                        If Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO").ToString.Trim <> "" Then
                            strsql = "update fi_giishead_settled set IXBEVO_REF_NO ='" & Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO").ToString.Trim.Replace("'", "''") & "' where ref_no=" & Ds_Heads.Tables(0)(a).Item("REF_NO").ToString.Trim & " and loc_code='" & Ds_Heads.Tables(0)(a).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                            If M_Company_Data.MCB = "SERVER" Then
                                SQLErr_Title = ""
                                ExecuteSQL(strsql, SQLErr_Title)
                                ' In SERVER mode, a failed update jumps to the next head and skips
                                ' both deletes below, so the unsettled head is kept. In CLIENT
                                ' mode a failing ExecuteNonQuery throws instead, leaving the loop;
                                ' the Finally closes the connection and the exception reaches the
                                ' caller.
                                If SQLErr_Title.Trim <> "" Then Continue For
                            ElseIf M_Company_Data.MCB = "CLIENT" Then
                                cmd.CommandText = strsql
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    End If

                    If IsDBNull(Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO_SI_NO")) = False Then
                        If Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO_SI_NO").ToString.Trim <> "" Then
                            strsql = "update fi_giishead_settled set IXBEVO_REF_NO_SI_NO ='" & Ds_Heads.Tables(0)(a).Item("IXBEVO_REF_NO_SI_NO").ToString.Trim.Replace("'", "''") & "' where ref_no=" & Ds_Heads.Tables(0)(a).Item("REF_NO").ToString.Trim & " and loc_code='" & Ds_Heads.Tables(0)(a).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                            If M_Company_Data.MCB = "SERVER" Then
                                SQLErr_Title = ""
                                ExecuteSQL(strsql, SQLErr_Title)
                                If SQLErr_Title.Trim <> "" Then Continue For
                            ElseIf M_Company_Data.MCB = "CLIENT" Then
                                cmd.CommandText = strsql
                                cmd.ExecuteNonQuery()
                            End If
                        End If
                    End If

                    ' The footer rows are deleted before the head, both by the same ref_no and
                    ' loc_code as the settled match.
                    strsql = "delete from fi_giisftr where ref_no=" & Ds_Heads.Tables(0).Rows(a).Item("ref_no").ToString.Trim & " and loc_code ='" & Ds_Heads.Tables(0).Rows(a).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                    If M_Company_Data.MCB = "SERVER" Then
                        ExecuteSQL(strsql, SQLErr_Title)
                    ElseIf M_Company_Data.MCB = "CLIENT" Then
                        cmd.CommandText = strsql
                        cmd.ExecuteNonQuery()
                    End If

                    strsql = "delete from fi_giishead where ref_no=" & Ds_Heads.Tables(0).Rows(a).Item("ref_no").ToString.Trim & " and loc_code ='" & Ds_Heads.Tables(0).Rows(a).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                    If M_Company_Data.MCB = "SERVER" Then
                        ExecuteSQL(strsql, SQLErr_Title)
                    ElseIf M_Company_Data.MCB = "CLIENT" Then
                        cmd.CommandText = strsql
                        cmd.ExecuteNonQuery()
                    End If
                End If
            Next
        End If

        Finally
        ' The connection was opened only in CLIENT mode, so it is closed and disposed only then.
        If M_Company_Data.MCB = "CLIENT" Then
            cn.Close()
            cn.Dispose()
        End If
        End Try
    End Sub

    ''' <summary>
    ''' Prints the cashier-in slip for one log record. The record id is stored in the module field
    ''' because the PrintPage handler receives only the page arguments and reads the id from that
    ''' field.
    ''' </summary>
    Public Sub Print_Cashier_IN_Report(ByVal X_Record_ID As Integer)
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""

        XXX_FI_Cashier_IN_OUT_Log = X_Record_ID

        Dim printerSettings As PrinterSettings = New PrinterSettings
        printerSettings.PrinterName = M_FI_StationMaster.BillPrinterName
        ' This assignment replaces the bill printer name, so the receipt printer name is the one
        ' copied onto the print document.
        printerSettings.PrinterName = M_FI_StationMaster.ReceiptPrinterName
        Dim printDoc As PrintDocument = New PrintDocument
        printDoc.PrinterSettings.PrinterName = printerSettings.PrinterName
        AddHandler printDoc.PrintPage, AddressOf Print_Cashier_IN_Report_01
        Try
            ' Print raises PrintPage, and the handler draws the slip during this call.
            printDoc.Print()
        Catch ex As Exception
            ' A print failure is shown in a dialog, and the sub returns before the handler is
            ' detached.
            Dim obj_Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            obj_Msg.ShowDialog()
            obj_Msg.Dispose()
            Exit Sub
        End Try

        RemoveHandler printDoc.PrintPage, AddressOf Print_Cashier_IN_Report_01
    End Sub
    ''' <summary>
    ''' Reads the log row for the stored record id and draws header lines from the top-left corner
    ''' downward, then an optional denominations table. HasMorePages is never set, so the slip is
    ''' one page.
    ''' </summary>
    Private Sub Print_Cashier_IN_Report_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""
        Dim dsPrint As DataSet = New DataSet
        Dim ds_PrinterStationMaster As DataSet = New DataSet

        Dim myFont As Font = New Font("Arial", 11)
        Dim LMargin As Double = 0
        Dim CurrentX As Double = 0
        Dim Str As String = ""
        Dim Str2 As String = ""
        Dim curr_x As Single = 0
        Dim curr_y As Single
        Dim sf As New StringFormat
        Dim br As Brush = Brushes.Black
        Dim PrintLen As Double = 0
        Dim PrintText As String = ""
        Dim Top_Margin_Counter As Boolean = False

        Try
        Str = "select User_ID"
        Str = Str & " ,StationID,Cashier_IN_Datetime"
        Str = Str & ",Cashier_IN_Amount,Cashier_OUT_ID"
        Str = Str & ",Cashier_OUT_Datetime,Cashier_OUT_Amount"
        Str = Str & ",Sale_Amount,Cash_Sale_Amount_Only"
        ' The subqueries fetch the cashier's first name and the station name; with no match they
        ' return null, which prints as blank through ToString.
        Str = Str & ",(select First_Name from fi_usermast where user_id =a.user_id) as [UserName]"
        Str = Str & ",(select StationName from  FI_StationMaster where StationID =a.StationID) as [StationName]"
        Str = Str & ",Other_Pay_Rec_Amount"

        Str = Str & ",LOC_CODE"
        Str = Str & ",Cashier_IN_Denominations,Cashier_OUT_Denominations"
        Str = Str & " from FI_Cashier_IN_OUT_Log a "
        Str = Str & " where Record_ID=" & XXX_FI_Cashier_IN_OUT_Log
        dsPrint = GetDataSet(Str, SQLErr_Desc, "", True)
        ' On a query error or a missing row, nothing is drawn; the Finally still disposes the font
        ' and format.
        If SQLErr_Desc.Trim <> "" Then Exit Sub
        If dsPrint.Tables(0).Rows.Count = 0 Then Exit Sub
        PrintText = "Process ID : " & XXX_FI_Cashier_IN_OUT_Log
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        ' Each line moves curr_y down by the measured height of the text just drawn, so lines
        ' stack with no gap.
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

        PrintText = "Cashier Name : " & dsPrint.Tables(0).Rows(0).Item("UserName").ToString.Trim
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

        PrintText = "Location Name : " & dsPrint.Tables(0).Rows(0).Item("loc_code").ToString.Trim
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)



        PrintText = "Station Name : " & dsPrint.Tables(0).Rows(0).Item("StationName").ToString.Trim
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

        ' The pattern prints day, abbreviated month name, four-digit year and 24-hour time.
        PrintText = "In DateTime : " & Format(dsPrint.Tables(0).Rows(0).Item("Cashier_IN_Datetime"), "dd-MMM-yyyy HH:mm")
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

        ' The number of decimals comes from the company's Rate_Decimal setting.
        PrintText = "Opening Amount : " & FormatNumber(dsPrint.Tables(0).Rows(0).Item("Cashier_IN_Amount"), M_Company_Data.Rate_Decimal)
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

        Dim LastPos As Integer = 0
        myFont.Dispose()
        myFont = New Font("Arial", 10, FontStyle.Bold)
        ' The denominations block is drawn only when the cashier-in denominations text is not
        ' empty. The rest of the slip uses a bold 10-point font.
        If dsPrint.Tables(0).Rows(0).Item("Cashier_IN_Denominations").ToString.Trim <> "" Then
            LMargin = 150
            ' The text is read as comma-separated entries, each "value*count", so "500*2,100*3"
            ' gives two lines.
            Dim s As Array = dsPrint.Tables(0).Rows(0).Item("Cashier_IN_Denominations").ToString.Trim.Split(",")
                PrintText = "Denominations"
                ' The right-to-left flag makes the x position act as the right edge of the text,
                ' so each column lines up on its right side. The heading ends at x 150.
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

                PrintText = " "
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

                ' For each entry, the value is drawn ending at x 75, "*" at 95, the count at 115,
                ' "=" at 130 and the line total at 190. With Rate_Decimal 2, "500*2" prints as
                ' 500.00 * 2 = 1,000.00, using the regional separators.
                For S1 As Integer = 0 To UBound(s)

                    LMargin = 75
                    ' Each entry must contain "*"; otherwise Parts(1) does not exist.
                    Dim Parts As Array = s(S1).ToString.Split("*")
                    PrintText = FormatNumber(Parts(0).ToString.Trim, M_Company_Data.Rate_Decimal)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                    LMargin = LMargin + 20

                    PrintText = "*"
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                    LMargin = LMargin + 20

                    ' The count is printed with no decimals.
                    PrintText = FormatNumber(Parts(1).ToString.Trim, 0, TriState.False)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                    LMargin = LMargin + 15

                    PrintText = "="
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                    LMargin = LMargin + 60
                    LastPos = LMargin
                    ' The line total is value times count through Val, so a non-numeric part
                    ' counts as 0.
                    PrintText = FormatNumber((Val(Parts(0).ToString.Trim) * Val(Parts(1).ToString.Trim)), M_Company_Data.Rate_Decimal)
                    sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                    args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                    curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)
                Next
                ' The rule is drawn with its right edge at the last totals column (190), under the
                ' totals.
                LMargin = LastPos
                PrintText = "====================================="
                sf.FormatFlags = StringFormatFlags.DirectionRightToLeft
                args.Graphics.DrawString(PrintText, myFont, br, LMargin, curr_y, sf)
                curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)
            LMargin = LastPos
        End If
        Finally
            ' This also runs on the early Exit Sub paths. It disposes the bold font, since the
            ' regular font was already disposed at the switch.
            myFont.Dispose()
            sf.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sends a one-page job to the receipt printer whose page carries only an apostrophe. The
    ''' printer choice and the error handling are the same as for the cashier-in slip.
    ''' </summary>
    Public Sub Print_Cashier_IN_Open_CashDrawer()
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""

        Dim printerSettings As PrinterSettings = New PrinterSettings
        printerSettings.PrinterName = M_FI_StationMaster.BillPrinterName
        printerSettings.PrinterName = M_FI_StationMaster.ReceiptPrinterName
        Dim printDoc As PrintDocument = New PrintDocument
        printDoc.PrinterSettings.PrinterName = printerSettings.PrinterName
        AddHandler printDoc.PrintPage, AddressOf Print_Cashier_IN_Open_CashDrawer_01
        Try
            printDoc.Print()
        Catch ex As Exception
            Dim obj_Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            obj_Msg.ShowDialog()
            obj_Msg.Dispose()
            Exit Sub
        End Try

        RemoveHandler printDoc.PrintPage, AddressOf Print_Cashier_IN_Open_CashDrawer_01
    End Sub
    ''' <summary>
    ''' Draws a single apostrophe at the page origin in Arial 11; no data is read.
    ''' </summary>
    Private Sub Print_Cashier_IN_Open_CashDrawer_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""
        Dim dsPrint As DataSet = New DataSet

        Dim myFont As Font = New Font("Arial", 11)
        Dim LMargin As Double = 0
        Dim CurrentX As Double = 0
        Dim Str As String = ""
        Dim Str2 As String = ""
        Dim curr_x As Single = 0
        Dim curr_y As Single
        Dim sf As New StringFormat
        Dim br As Brush = Brushes.Black
        Dim PrintLen As Double = 0
        Dim PrintText As String = ""
        Dim Top_Margin_Counter As Boolean = False

        PrintText = "'"
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

    End Sub

    ''' <summary>
    ''' Works the same way as the cashier-in drawer job, but attaches its own handler; the printed
    ''' page is identical.
    ''' </summary>
    Public Sub Print_Cashier_OUT_Open_CashDrawer()
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""

        Dim printerSettings As PrinterSettings = New PrinterSettings
        printerSettings.PrinterName = M_FI_StationMaster.BillPrinterName
        printerSettings.PrinterName = M_FI_StationMaster.ReceiptPrinterName
        Dim printDoc As PrintDocument = New PrintDocument
        printDoc.PrinterSettings.PrinterName = printerSettings.PrinterName
        AddHandler printDoc.PrintPage, AddressOf Print_Cashier_OUT_Open_CashDrawer_01
        Try
            printDoc.Print()
        Catch ex As Exception
            Dim obj_Msg As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            obj_Msg.ShowDialog()
            obj_Msg.Dispose()
            Exit Sub
        End Try

        RemoveHandler printDoc.PrintPage, AddressOf Print_Cashier_OUT_Open_CashDrawer_01
    End Sub
    ''' <summary>
    ''' Draws the same single apostrophe at the page origin as the cashier-in drawer handler.
    ''' </summary>
    Private Sub Print_Cashier_OUT_Open_CashDrawer_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim strsql As String = ""
        Dim SQLErr_Desc As String = ""
        Dim dsPrint As DataSet = New DataSet

        Dim myFont As Font = New Font("Arial", 11)
        Dim LMargin As Double = 0
        Dim CurrentX As Double = 0
        Dim Str As String = ""
        Dim Str2 As String = ""
        Dim curr_x As Single = 0
        Dim curr_y As Single
        Dim sf As New StringFormat
        Dim br As Brush = Brushes.Black
        Dim PrintLen As Double = 0
        Dim PrintText As String = ""
        Dim Top_Margin_Counter As Boolean = False

        PrintText = "'"
        args.Graphics.DrawString(PrintText, myFont, br, curr_x, curr_y, sf)
        curr_y = curr_y + Val(args.Graphics.MeasureString(PrintText, myFont).Height.ToString.Trim)

    End Sub


End Module
