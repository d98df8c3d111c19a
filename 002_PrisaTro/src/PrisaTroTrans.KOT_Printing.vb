' Builds and prints kitchen order tickets (KOTs) for one KOT number. Pre_Proce_For_KOT_Printing
' copies the order's header and item rows into a named work table, clears 'NA' printer markers,
' and gives rows without a printer the printer of the row before them. It records the table name
' in XXX_KOT_Table_Name. Print_KOT03 then takes one printer column, matches each of its printer
' names to an installed printer, writes that name into Printer_Name, and prints one PrintDocument
' per printer. The PrintPage handler M_Proc_Print_KOT_01 draws only the rows whose Printer_Name
' equals XXX_KOT_Printer_Name, laid out through M_Proc_Print_Invoice_02 and
' M_Proc_Print_Invoice_03. Because these shared fields carry state between the calls, the
' pre-process must run before any printing.
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports PrisaTro.PrisaTro_General_Variables
Imports System.Printing

Partial Public Class PrisaTroTrans

#Region "Fields"

#End Region

#Region "Procudures"


    ''' <summary>
    ''' Returns True once the work table X_Table_File_Name holds the KOT's rows and every row has a
    ''' printer name. Otherwise it returns False with a message in X_Return_Error. X_Invoice_No is
    ''' matched against the item rows' kotno, not the bill's ref_no.
    ''' </summary>
    Private Function Pre_Proce_For_KOT_Printing(ByVal X_Invoice_No As Long, ByVal X_Table_File_Name As String, ByRef X_Return_Error As String) As Boolean
        Dim w_SQL As String = ""
        Dim W_Error As String = ""
        Dim w_DS As New DataSet
        Dim w_DS_Items As New DataSet
        Dim w_Printer_Name_Current As String = ""

        ' The table is dropped first because the SELECT INTO below creates it and fails if it
        ' already exists. The drop's error is not acted on, so a table that does not yet exist
        ' does not stop the run.
        w_SQL = "drop table " + X_Table_File_Name
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
        End If

        ' Joins header a to item rows b on ref_no. Correlated subqueries then fetch per item the
        ' kitchen printer (item kitchen_no into kitchen_master), the barcode flag, the
        ' second-language and KOT descriptions, and the printer names for the item's p1 to p5
        ' kitchen numbers. Each subquery must return at most one row, or the statement fails.
        W_SQL = "select "
        W_SQL = W_SQL & " a.REF_NO"
        W_SQL = W_SQL & ",a.REF_DATE"
        W_SQL = W_SQL & ",a.PARTY_CD"
        W_SQL = W_SQL & ",Discount_Amount"
        W_SQL = W_SQL & ",TOTAL_VALUE"
        W_SQL = W_SQL & ",CLEARED_AMOUNT"
        W_SQL = W_SQL & ",a.Party_Detail_Party_cd"
        W_SQL = W_SQL & ",a.StationID"
        W_SQL = W_SQL & ",a.StationName"
        W_SQL = W_SQL & ",a.userID"
        W_SQL = W_SQL & ",a.userName"
        W_SQL = W_SQL & ",a.PAX"
        W_SQL = W_SQL & ",a.D_C_P_REF_NO"
        W_SQL = W_SQL & ",a.D_C_P_MODE"
        W_SQL = W_SQL & ",ITEM_CD"
        W_SQL = W_SQL & ",Record_No"
        W_SQL = W_SQL & ",FTR_REF_DATE"
        W_SQL = W_SQL & ",FTR_REF_TIME"
        W_SQL = W_SQL & ",QTY"
        W_SQL = W_SQL & ",UNIT"
        W_SQL = W_SQL & ",Rate"
        W_SQL = W_SQL & ",item_desc"
        W_SQL = W_SQL & ",Tax01_Per"
        W_SQL = W_SQL & ",Tax02_Per"
        W_SQL = W_SQL & ",b.KOTNO"
        W_SQL = W_SQL & ",b.StationID AS [StationID2] "
        W_SQL = W_SQL & ",b.StationName AS [StationName2]"
        W_SQL = W_SQL & ",b.userID AS [userID2]"
        W_SQL = W_SQL & ",b.userName AS [userName2]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.kitchen_no = y.kitchen_no) as [Printer_Name]"
        W_SQL = W_SQL & " ,(SELECT bar_code_non_bar_code FROM fi_ITMMAST WHERE ITEM_cD=b.ITEM_CD) AS [BAR_NONBAR] "
        W_SQL = W_SQL & " ,b.KOT_Print_Seq_No as [Print_Copy_No]"
        W_SQL = W_SQL & " ,' ' AS [Finish] "
        W_SQL = W_SQL & ",a.OrderType"
        W_SQL = W_SQL & ",a.Bill_Note"
        W_SQL = W_SQL & ",(select item_desc_sl from fi_itmmast where item_cd = b.item_cd) as [Desc_other_Language]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.p1 = y.kitchen_no) as [P1]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.p2 = y.kitchen_no) as [P2]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.p3 = y.kitchen_no) as [P3]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.p4 = y.kitchen_no) as [P4]"
        W_SQL = W_SQL & ",(select y.Printer_Name from fi_itmmast x,kitchen_master y "
        W_SQL = W_SQL & " where x.item_cd=b.item_cd "
        W_SQL = W_SQL & " and x.p5 = y.kitchen_no) as [P5]"
        W_SQL = W_SQL & ",'0' as [SubPriter]"
        W_SQL = W_SQL & ",b.ComboID"
        W_SQL = W_SQL & ",b.ItemID"
        W_SQL = W_SQL & ",(select Product_Mode from fi_itmmast where item_cd = b.item_cd) as [ProductMode]"
        W_SQL = W_SQL & ",(SELECT Driver_Name FROM FI_Driver_Master WHERE CODE= A.Driver_ID) AS [DriverName]"
        W_SQL = W_SQL & ",( select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CustomerName]"
        W_SQL = W_SQL & ",item_return_remark"
        W_SQL = W_SQL + ",(select First_name  from  FI_Service_Provider where Service_Provider_ID  = b.Service_Provider_ID ) as [ServiceProviderName]"

        W_SQL = W_SQL + ",(select Make_Time  from  fi_itmmast where ItemID = b.ItemID ) as [ServiceTime]"
        W_SQL = W_SQL & " ,(SELECT item_desc_kot FROM fi_ITMMAST WHERE ITEM_cD=b.ITEM_CD) AS [ItemDescKOT] "
        ' SELECT INTO creates X_Table_File_Name with exactly these column names. Later code reads
        ' them by name (Printer_Name, BAR_NONBAR, P1..P5, UserName2, Desc_other_Language), so
        ' renaming a column here breaks the printing routines.
        W_SQL = W_SQL & " into "
        W_SQL = W_SQL & X_Table_File_Name
        W_SQL = W_SQL & " from FI_giishead a, FI_giisftr b"
        W_SQL = W_SQL & " where a.ref_no = b.ref_no"
        ' X_Invoice_No is a Long, so it is appended unquoted as a number.
        W_SQL = W_SQL & " and b.kotno =" & X_Invoice_No
        W_SQL = W_SQL & " order by record_no"

        ' The dataset helper runs the SELECT INTO. Only its error text is used; the returned
        ' dataset is not read.
        w_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(w_SQL, W_Error, False)
        If W_Error.Trim <> "" Then
            X_Return_Error = "Sorry Record not created........! Error :  " + W_Error.Trim
            Return False
        End If

        ' The PrintPage handler cannot take extra arguments, so it finds the work table through
        ' this shared field.
        XXX_KOT_Table_Name = X_Table_File_Name

        '''delete with no printer_name (barcode)
        w_SQL = "delete from " + X_Table_File_Name + " where BAR_NONBAR='B' and (Printer_Name='NA' or Printer_Name is null or Printer_Name='') "
        ' Barcode items ('B') with no kitchen printer ('NA', NULL or blank) are removed, so they
        ' never appear on any ticket.
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        '' make null for non barcode
        w_SQL = "update " + X_Table_File_Name + " set Printer_Name='' where  BAR_NONBAR='N'"
        ' Non-barcode ('N') items lose their own printer so that the loop below can hand them the
        ' printer of the nearest row before them.
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        ''make null for P1
        w_SQL = "update " + X_Table_File_Name + " set P1='' where  P1='NA'"
        ' 'NA' in P1 to P5 means no additional printer. Turning it into '' lets Print_KOT03's "<>
        ' ''" filter skip those rows. The same is done for each of the five columns below.
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        ''make null for P2
        w_SQL = "update " + X_Table_File_Name + " set P2='' where  P2='NA'"
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        ''make null for P3
        w_SQL = "update " + X_Table_File_Name + " set P3='' where  P3='NA'"
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        ''make null for P4
        w_SQL = "update " + X_Table_File_Name + " set P4='' where  P4='NA'"
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        ''make null for P5
        w_SQL = "update " + X_Table_File_Name + " set P5='' where  P5='NA'"
        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
        If W_Error.Trim <> "" Then
            X_Return_Error = W_Error
            Return False
        End If

        '''write loop to update printer name in all 
        w_SQL = "select * from " + X_Table_File_Name + " ORDER BY Record_no"
        ' The rows are read again after the delete and updates, in Record_no order, which the
        ' carry-forward loop depends on.
        w_DS_Items = GetDataSet_FROM_CURRENT_SESSION_NEW(w_SQL, W_Error, False)
        ' An empty table here means every row was deleted or none matched the KOT number, so there
        ' is nothing to print.
        If w_DS_Items.Tables(0).Rows.Count = 0 Then
            If XXX_Request_From_PDT = False Then
            End If
            X_Return_Error = "Record not found......!"
            Return False
        End If

        ' Record numbers are held as Int16, so CShort throws an OverflowException for a Record_no
        ' above 32767.
        Dim w_Record_No As Int16
        For ii As Int16 = 0 To w_DS_Items.Tables(0).Rows.Count - 1

            w_Record_No = CShort(w_DS_Items.Tables(0).Rows(ii).Item("Record_no").ToString.Trim)

            ' A row with no printer takes w_Printer_Name_Current, the last non-blank printer seen
            ' in an earlier row. Example: row 1 'B' Kitchen1, row 2 'N' blank, row 3 'B' Bar gives
            ' row 2 Kitchen1. The first row has no earlier printer to inherit, so a blank there
            ' ends the run with an error.
            If w_DS_Items.Tables(0).Rows(ii).Item("Printer_Name").ToString.Trim = "" Then
                If ii = 0 Then
                    If XXX_Request_From_PDT = False Then
                        w_SQL = "Printer not defined at Item OR item " + w_DS_Items.Tables(0).Rows(ii).Item("item_desc").ToString.Trim + " may have Non-BarCode,Please change to Barcode ........!"
                    End If
                    X_Return_Error = "Printer not defined at Item OR item " + w_DS_Items.Tables(0).Rows(ii).Item("item_desc").ToString.Trim + " may have Non-BarCode,Please change to Barcode ........!"
                    Return False
                Else
                    ' Only the work table is changed. The in-memory rows keep their old values, so
                    ' w_Printer_Name_Current still comes only from rows that had a printer to
                    ' begin with.
                    w_SQL = "update " + X_Table_File_Name + " set Printer_name ='" + w_Printer_Name_Current.Replace("'", "''") + "' where record_no =" & w_Record_No
                    ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
                End If
            ElseIf w_DS_Items.Tables(0).Rows(ii).Item("Printer_Name").ToString.Trim = "" Then
                    If ii = 1 Then
                        If XXX_Request_From_PDT = False Then
                            w_SQL = "Printer not defined at Item OR item : " + w_DS_Items.Tables(0).Rows(ii).Item("item_desc").ToString.Trim + " may have Non-BarCode,Please change to Barcode........!"
                            Dim X_Msgbox As New MsgBoxThinkSoft(M_MsgBox_Title, w_SQL, "", True)
                            X_Msgbox.ShowDialog()
                            X_Msgbox.Dispose()
                        End If
                        Exit Function
                    Else
                        w_SQL = "update " + X_Table_File_Name + " set Printer_name ='" + w_Printer_Name_Current.Replace("'", "''") + "' where record_no =" & w_Record_No
                        ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
                        If W_Error.Trim <> "" Then
                            X_Return_Error = W_Error
                            Return False
                        End If
                    End If
                Else
                    ' This printer becomes the one inherited by the following blank rows, until
                    ' another row with a printer replaces it.
                    w_Printer_Name_Current = w_DS_Items.Tables(0).Rows(ii).Item("Printer_Name").ToString.Trim
                End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Appends the text, after a timestamp and a tab, to "&lt;AssemblyName&gt;_KOT.log" in the
    ''' program folder. If opening or writing the file throws, the exception message goes to the
    ''' Windows Application event log, with the assembly name as the source.
    ''' </summary>
    Public Sub Logevent_KOT_RECORDS(ByVal pEvent As String)

        Try
            Dim fs As New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & "_KOT.log", True)
            fs.WriteLine(Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & vbTab & pEvent)
            fs.Close()
        Catch ex As Exception
            Dim log1 As New EventLog("Application")
            EventLog.WriteEntry(My.Application.Info.AssemblyName, "Logevent:" & ex.Message, EventLogEntryType.Error)
            log1.Close()
            log1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' XPName names a column of the work table, for example P1 to P5 as the catch block below
    ''' expects. It is placed into the SQL unquoted, so it must be a real column name. Each distinct
    ''' non-empty value of that column becomes one print job.
    ''' </summary>
    Public Sub Print_KOT03(ByVal X_Table_File_Name As String, ByVal XPName As String, ByRef X_Return_Error As String)
        Dim w_SQL As String = ""
        Dim W_Error As String = ""
        ' Cleared up front so that the caller sees an empty string when every printer succeeds.
        ' Each failure overwrites it, so only the last one is reported.
        X_Return_Error = ""
        Dim w_DS As New DataSet

        ' Rows whose XPName is NULL are also left out, because comparing NULL with '' is never
        ' true.
        w_SQL = "select distinct " + XPName + " from " + X_Table_File_Name + " where " + XPName + " <> ''"

        w_DS = GetDataSet_FROM_CURRENT_SESSION_NEW(w_SQL, W_Error, False)
        For j As Int16 = 0 To w_DS.Tables(0).Rows.Count - 1

            Try
                ' A printer name of "NA" stops this and all remaining printers. It is checked
                ' before the row is read, against the value left from the previous job, and again
                ' after.
                If XXX_KOT_Printer_Name = "NA" Then
                    Exit For
                End If

                Dim print_Document As New PrintDocument

                ' M_Proc_Print_KOT_01 reads XXX_KOT_Table_Name and XXX_KOT_Printer_Name when Print
                ' runs. Both must therefore hold this job's values by then.
                AddHandler print_Document.PrintPage, New PrintPageEventHandler(AddressOf M_Proc_Print_KOT_01)

                ' XXX_KOT_Printer_Name_01 keeps the name as configured. XXX_KOT_Printer_Name
                ' starts equal to it and may be replaced by the full name of an installed printer
                ' in the loop below.
                XXX_KOT_Printer_Name_01 = w_DS.Tables(0).Rows(j).Item(XPName).ToString.Trim
                XXX_KOT_Printer_Name = w_DS.Tables(0).Rows(j).Item(XPName).ToString.Trim
                If XXX_KOT_Printer_Name = "NA" Then
                    Exit For
                End If

                Dim w_Printers As ArrayList
                ' The printer names come from M_Proc_Get_Printers. Each entry is compared as a
                ' trimmed string.
                w_Printers = M_Proc_Get_Printers()

                'Get Network Path
                Dim w_Network_Found As Boolean = False
                For i As Int16 = 0 To w_Printers.Count - 1
                    ' An installed printer whose name contains "\\" and ends with "\" plus the
                    ' configured name is used. For example, "Kitchen1" becomes "\\srv\Kitchen1".
                    ' Without such a match, the first one that merely contains the configured
                    ' name is used. With no match, the configured name is used as it is.
                    If InStr(w_Printers(i).ToString.Trim, XXX_KOT_Printer_Name_01) > 0 And InStr(w_Printers(i).ToString.Trim, "\\") > 0 Then

                        If w_Printers(i).ToString.Trim.EndsWith("\" & XXX_KOT_Printer_Name_01, StringComparison.Ordinal) Then
                            XXX_KOT_Printer_Name = w_Printers(i).ToString.Trim
                            Exit For
                        ElseIf Not w_Network_Found Then
                            XXX_KOT_Printer_Name = w_Printers(i).ToString.Trim
                            w_Network_Found = True
                        End If
                    End If
                Next

                'update network path
                w_SQL = "UPDATE " & X_Table_File_Name & " SET Printer_Name ='" & XXX_KOT_Printer_Name.Replace("'", "''") & "' where " & XPName & " = '" & XXX_KOT_Printer_Name_01.Replace("'", "''") & "'"
                ' Every row whose XPName column holds the configured name gets the resolved name
                ' in Printer_Name. This replaces the kitchen printer set during pre-processing.
                ' Example: P1 = 'Bar' resolved to '\\srv\Bar' makes those rows' Printer_Name
                ' '\\srv\Bar', which is the value the page handler filters on. The update's error
                ' is not checked.
                ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)

                ' The resolved name, not the configured one, selects the physical printer.
                print_Document.PrinterSettings.PrinterName = XXX_KOT_Printer_Name.Trim

                Dim w_DsKot As New DataSet
                Dim w_BarCode As String = ""
                Dim w_PrinterName As String = ""
                Dim w_PrinterForNonBarcode As String = ""
                Dim w_RecordNo As Int16 = 0

                ' The table is read again so that the names written just above are seen.
                w_DsKot = GetDataSet_FROM_CURRENT_SESSION_NEW("select * from " & X_Table_File_Name & " order by Record_no", W_Error, False)

                ' Each non-barcode row is given the printer of the most recent barcode row above
                ' it that has a non-blank Printer_Name. Example: row 1 'B' '\\srv\Bar', row 2 'N'
                ' makes row 2 '\\srv\Bar'. Non-barcode rows that come before any such barcode row
                ' keep their current value.
                For i As Int16 = 0 To w_DsKot.Tables(0).Rows.Count - 1
                    w_BarCode = w_DsKot.Tables(0).Rows(i).Item("BAR_NONBAR").ToString.Trim
                    w_RecordNo = CShort(w_DsKot.Tables(0).Rows(i).Item("Record_No").ToString.Trim)

                    If IsDBNull(w_DsKot.Tables(0).Rows(i).Item("Printer_Name")) = False Then
                        If w_DsKot.Tables(0).Rows(i).Item("Printer_Name").ToString.Trim <> "" Then

                            If w_BarCode = "B" Then
                                w_PrinterForNonBarcode = w_DsKot.Tables(0).Rows(i).Item("Printer_Name").ToString.Trim
                            End If
                        End If
                    End If

                    If w_BarCode = "N" Then

                        If w_PrinterForNonBarcode <> "" Then
                            '' Non barcode put より latest printer name

                            w_SQL = "update " & X_Table_File_Name & " set Printer_Name='" & w_PrinterForNonBarcode.Replace("'", "''") & "' where Record_No= " & w_RecordNo
                            ExecuteSQL_Current_Session_NEW(w_SQL, W_Error)
                        End If
                    End If

                Next

                w_DsKot.Dispose()


                Dim pstd_PritnController As StandardPrintController
                pstd_PritnController = New StandardPrintController
                ' StandardPrintController sends the job without the status dialog that a
                ' PrintDocument shows by default.
                print_Document.PrintController = pstd_PritnController

                ' Print raises PrintPage and runs M_Proc_Print_KOT_01 before it returns. That
                ' handler never sets HasMorePages, so each ticket is a single page.
                print_Document.Print()

            Catch ex As System.Exception
                ' Maps the column name to a readable label for the message. Any other XPName
                ' leaves the label empty. The loop then goes on with the next printer.
                Dim w_Print As String = ""
                If XPName = "P1" Then
                    w_Print = "Printer 1"
                ElseIf XPName = "P2" Then
                    w_Print = "Printer 2"
                ElseIf XPName = "P3" Then
                    w_Print = "Printer 3"
                ElseIf XPName = "P4" Then
                    w_Print = "Printer 4"
                ElseIf XPName = "P5" Then
                    w_Print = "Printer 5"
                End If
                X_Return_Error = ex.Message.Trim + " At Additional Printer: " + w_Print

            End Try
        Next
        w_DS.Dispose()
        w_DS = Nothing
    End Sub


    ''' <summary>
    ''' PrintPage handler for a kitchen ticket (KOT): the rows of the work table XXX_KOT_Table_Name
    ''' that go to printer XXX_KOT_Printer_Name, laid out by FI_KOT_FOMAT_DESIGN: header fields,
    ''' then item and quantity lines, then the bill note, time and steward.
    ''' </summary>
    Private Sub M_Proc_Print_KOT_01(ByVal sender As Object, ByVal args As PrintPageEventArgs)
        Dim X_SQL_CMD As String = ""
        Dim x_Err_String As String = ""
        Dim x_ds_All As DataSet
        Dim x_ds As New DataSet
        Dim x_ds_FORMAT As DataSet
        Dim Font As New Font("Arial", 11)
        Dim Y_axis As Double = 0
        Dim X_Axis As Double = 0
        Dim X_Print_String As String = ""
        Dim StrFormat As New StringFormat
        Dim BoundaryPaths As System.Drawing.Brush = Brushes.Black
        Dim x_Left1, x_Left2, x_top1, x_top2, x_Y_Axis_While_Printing_Detail_Starts As Single
        Dim X_Line_Height As Single
        Dim X_Item_Desc1, X_Item_Desc2 As String

        ' The whole work table is read, and only rows printed to the current printer are copied
        ' in. Clone copies the schema without rows, and ImportRow adds each matching row.
        x_ds_All = GetDataSet_FROM_CURRENT_SESSION_NEW("select * from " & XXX_KOT_Table_Name & " order by Record_no", x_Err_String, False)
        x_ds.Tables.Add(x_ds_All.Tables(0).Clone)
        For Each x_Row As DataRow In x_ds_All.Tables(0).Rows
            If x_Row("Printer_Name").ToString.Trim = XXX_KOT_Printer_Name.Trim Then x_ds.Tables(0).ImportRow(x_Row)
        Next
        ' With no matching rows nothing is drawn, and the page is left empty.
        If x_ds.Tables(0).Rows.Count = 0 Then Exit Sub

        ' For each visible header field, M_Proc_Print_Invoice_02 sets the font, position, brush
        ' and alignment from that field's row. M_Proc_Print_Invoice_03 supplies the text. A field
        ' whose text is "LINE" draws a rule from x 0 to X_Axis + 350 and sets the detail start one
        ' text height below it. Without such a field the detail start stays 0, at the top of the
        ' page.
        x_ds_FORMAT = GetDataSet_FROM_CURRENT_SESSION_NEW("select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True'", x_Err_String, False)
        For x_i As Int16 = 0 To x_ds_FORMAT.Tables(0).Rows.Count - 1
            M_Proc_Print_Invoice_02(x_ds_FORMAT, x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim, Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
            X_Print_String = M_Proc_Print_Invoice_03(x_ds_FORMAT, x_ds, x_i)
            If X_Print_String.Trim = "LINE" Then
                args.Graphics.DrawLine(Pens.Black, 0, CSng(Y_axis), CSng(X_Axis + 350), CSng(Y_axis))
                x_Y_Axis_While_Printing_Detail_Starts = Y_axis + args.Graphics.MeasureString(X_Print_String, Font).Height
            ElseIf X_Print_String.Trim <> "" Then
                args.Graphics.DrawString(X_Print_String, Font, BoundaryPaths, CSng(X_Axis), CSng(Y_axis), StrFormat)
            End If
        Next

        ' Only the positions of TXT_ITEM_TEXT and TXT_QTY_TEXT are taken. Val gives 0 for a
        ' missing or non-numeric value. x_top1 and x_top2 set where the first item line goes,
        ' independent of where the ITEM/QTY heading ends up.
        x_ds_FORMAT = GetDataSet_FROM_CURRENT_SESSION_NEW("select * from FI_KOT_FOMAT_DESIGN WHERE F_REPORT_PART='Grp_Detail' AND F_VISIBLE='True'", x_Err_String, False)
        For x_i As Int16 = 0 To x_ds_FORMAT.Tables(0).Rows.Count - 1
            If x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim = "TXT_ITEM_TEXT" Then
                x_Left1 = Val(x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_LEFT").ToString)
                x_top1 = Val(x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_TOP").ToString)
            End If
            If x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_NAME").ToString.Trim = "TXT_QTY_TEXT" Then
                x_Left2 = Val(x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_LEFT").ToString)
                x_top2 = Val(x_ds_FORMAT.Tables(0).Rows(x_i).Item("F_TOP").ToString)
            End If
        Next
        ' Sets Font (ByRef) to TXT_ITEM_TEXT's font, which is then used for the heading, the items
        ' and the footer.
        M_Proc_Print_Invoice_02(x_ds_FORMAT, "TXT_ITEM_TEXT", Font, Y_axis, X_Axis, BoundaryPaths, StrFormat, "")
        args.Graphics.DrawString("ITEM", Font, BoundaryPaths, x_Left1, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        args.Graphics.DrawString("QTY", Font, BoundaryPaths, x_Left2, x_Y_Axis_While_Printing_Detail_Starts, StrFormat)
        ' The height of "QTY" in the current font is the step for every following line.
        X_Line_Height = args.Graphics.MeasureString("QTY", Font).Height
        x_Y_Axis_While_Printing_Detail_Starts += X_Line_Height
        args.Graphics.DrawLine(Pens.Black, 0, x_Y_Axis_While_Printing_Detail_Starts, 350, x_Y_Axis_While_Printing_Detail_Starts)

        ' Each item takes one line, a second when its name is longer than
        ' M_Max_Item_Desc_Charactors_In_Line, and one more for its name in the second language.
        For x_i As Int16 = 0 To x_ds.Tables(0).Rows.Count - 1
            X_Print_String = x_ds.Tables(0).Rows(x_i).Item("ITEM_desc").ToString.Trim
            ' Example: with a limit of 20, a 25-character name prints 20 characters on the first
            ' line and 5 on the next. Mid returns "" when the name is not longer than the limit,
            ' so no extra line is used.
            X_Item_Desc1 = Strings.Left(X_Print_String, M_Max_Item_Desc_Charactors_In_Line)
            X_Item_Desc2 = Mid(X_Print_String, M_Max_Item_Desc_Charactors_In_Line + 1)
            args.Graphics.DrawString(X_Item_Desc1, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
            args.Graphics.DrawString(x_ds.Tables(0).Rows(x_i).Item("QTY").ToString.Trim, Font, BoundaryPaths, x_Left2, x_top2, StrFormat)
            For Each X_Next_Line As String In {X_Item_Desc2, x_ds.Tables(0).Rows(x_i).Item("Desc_other_Language").ToString.Trim}
                If X_Next_Line.Trim <> "" Then
                    ' Both columns move down together, so the next item's quantity stays level
                    ' with its name.
                    x_top1 += X_Line_Height : x_top2 += X_Line_Height
                    args.Graphics.DrawString(X_Next_Line, Font, BoundaryPaths, x_Left1, x_top1, StrFormat)
                End If
            Next
            x_top1 += X_Line_Height : x_top2 += X_Line_Height
        Next
        ' The rule under the items runs from x 0 to x_Left1 + 350.
        args.Graphics.DrawLine(Pens.Black, 0, x_top1, x_Left1 + 350, x_top1)
        x_top1 += X_Line_Height

        ' Footer values come from the first ticket row: the bill note with a "Ref.:" prefix
        ' (skipped when blank), the server time, dot lines as spacers, and the steward from
        ' UserName2, the item row's userName. Empty strings are skipped, so they take no line. No
        ' StringFormat is passed, so the footer ignores the alignment of the last field.
        For Each X_Footer As String In {IIf(x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim <> "", "Ref.:" & x_ds.Tables(0).Rows(0).Item("Bill_Note").ToString.Trim, ""), _
                                        "DT: " & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt"), ".", ".", ".", _
                                        "Steward : " & x_ds.Tables(0).Rows(0).Item("UserName2").ToString.Trim, ".."}
            If X_Footer <> "" Then
                args.Graphics.DrawString(X_Footer, Font, BoundaryPaths, x_Left1, x_top1)
                x_top1 += X_Line_Height
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches x_Ds for the first row whose F_NAME equals X_Filed_Name and copies its text, font,
    ''' position, colour and alignment into the ByRef arguments. When no row matches, every argument
    ''' keeps the caller's value. CSng and CDbl throw on a non-numeric F_FONT_SIZE, F_LEFT or F_TOP.
    ''' </summary>
    Private Sub M_Proc_Print_Invoice_02(ByVal x_Ds As DataSet, ByVal X_Filed_Name As String, _
                                           ByRef X_Font As Font, ByRef X_top As Double, _
                                           ByRef x_left As Double, ByRef X_Font_Color As Brush, _
                                           ByRef X_Font_Direction As StringFormat, ByRef X_Text_Caption As String)
        Dim w_Font_name As String = "Arial"
        Dim w_Font_size As Single = 11
        Dim w_Font_style As System.Drawing.FontStyle = FontStyle.Regular

        For j As Int16 = 0 To x_Ds.Tables(0).Rows.Count - 1
            If x_Ds.Tables(0).Rows(j).Item("F_NAME").ToString.Trim = X_Filed_Name.Trim Then

                X_Text_Caption = x_Ds.Tables(0).Rows(j).Item("F_TEXT").ToString.Trim
                w_Font_name = x_Ds.Tables(0).Rows(j).Item("F_FONT_NAME").ToString.Trim
                w_Font_size = CSng(x_Ds.Tables(0).Rows(j).Item("F_FONT_SIZE").ToString.Trim)
                ' The StringFormat object is shared by the caller, so the flag set here carries
                ' over to every later draw until another field resets it.
                If x_Ds.Tables(0).Rows(j).Item("F_FONT_ALIGN").ToString = "Right" Then
                    X_Font_Direction.FormatFlags = System.Drawing.StringFormatFlags.DirectionRightToLeft
                Else
                    X_Font_Direction.FormatFlags = 0
                End If
                If x_Ds.Tables(0).Rows(j).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                    w_Font_style = FontStyle.Bold
                Else
                    w_Font_style = FontStyle.Regular
                End If

                ' F_FONT_COLOR is taken as a colour name, for example "Black", through
                ' Color.FromName.
                Dim Xo_Font_Color As Brush = New System.Drawing.SolidBrush(Color.FromName(x_Ds.Tables(0).Rows(j).Item("F_FONT_COLOR").ToString.Trim))

                X_Font = New Font(w_Font_name, w_Font_size, w_Font_style)
                x_left = CDbl(x_Ds.Tables(0).Rows(j).Item("F_LEFT").ToString.Trim)
                X_top = CDbl(x_Ds.Tables(0).Rows(j).Item("F_TOP").ToString.Trim)
                X_Font_Color = Xo_Font_Color

                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the text for format row t, based on its F_NAME. Label fields return the row's own
    ''' F_TEXT. Value fields read the first row of X_Ds_invoice. Any other F_NAME returns "", which
    ''' the caller does not draw.
    ''' </summary>
    Private Function M_Proc_Print_Invoice_03(ByVal X_DS_FI_BILL_FORMAT_DESIGN As DataSet, ByVal X_Ds_invoice As DataSet, ByVal t As Short) As String
        Dim ReturnString As String = ""

        Dim w_DS As New DataSet
        Dim w_Mode_SQL As String = ""
        Dim w_Mode_Error As String = ""

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_REMARK" Then
            ReturnString = X_Ds_invoice.Tables(0).Rows(0).Item("bill_note").ToString.Trim
        End If

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_DATE" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE1" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE2" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE3" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE4" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE5" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_INVOICE_TITLE" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_NO" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_LINE1" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_MODE" Or _
            X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_KOT_NO" Then

            ReturnString = X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_TEXT").ToString.Trim
        End If

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_DATE_VALUE" Or _
                      X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_Bill_No_Value" Then
            ' The date is formatted as day, short month name, four-digit year, then 12-hour time
            ' with AM/PM.
            ReturnString = Format(X_Ds_invoice.Tables(0).Rows(0).Item("REF_DATE"), "dd-MMM-yyyy hh:mm tt")
        End If

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_Bill_No_Value" Then
            ReturnString = X_Ds_invoice.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
        End If

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_KOT_No_Value" Then
            ReturnString = X_Ds_invoice.Tables(0).Rows(0).Item("KOTNO").ToString.Trim
        End If

        ' Order types 1 and 2 start with D_C_P_REF_NO. Type 1 adds the table group name found for
        ' that table number, then the PAX count, for example "T5 (Hall) PAX:4". If that lookup
        ' errors or finds no table, only the reference number is shown. Every other type adds the
        ' text from M_Proc_Mode_Type_Select_String, after two spaces when a reference number is
        ' already present.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_MODE_VALUE" Then

            If X_Ds_invoice.Tables(0).Rows(0).Item("OrderType") = 1 Or _
                    X_Ds_invoice.Tables(0).Rows(0).Item("OrderType") = 2 Then
                ReturnString = X_Ds_invoice.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim

            End If
            If X_Ds_invoice.Tables(0).Rows(0).Item("OrderType") = 1 Then

                w_Mode_SQL = "SELECT   (SELECT top 1 TABLE_GRP_NAME FROM FI_TABLE_GROUP_MASTER WHERE TABLE_GRP_CD=A.TABLE_GRP_CD) " & _
                                " FROM FI_Table_Master A WHERE Table_no='" & X_Ds_invoice.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"

                ' This lookup uses GetDataSet rather than the current-session helper that the
                ' other queries here use.
                w_DS = GetDataSet(w_Mode_SQL, w_Mode_Error, "")
                If w_Mode_Error.Trim = "" Then


                    If w_DS.Tables(0).Rows.Count > 0 Then
                        ReturnString = ReturnString & " " & "(" & w_DS.Tables(0).Rows(0).Item(0).ToString.Trim & ")"
                        ReturnString = ReturnString + " PAX:" & X_Ds_invoice.Tables(0).Rows(0).Item("PAX").ToString.Trim
                    End If
                End If
            Else


                If ReturnString.Trim <> "" Then
                    ReturnString = ReturnString & "  " & M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0).Item("OrderType"))
                Else
                    ReturnString = ReturnString + M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0).Item("OrderType"))
                End If

            End If


        End If


        Return ReturnString
    End Function
    ''' <summary>
    ''' Codes 1 to 4 return MODE_MASTER's mode_name in parentheses, 5 and 6 return fixed text, and
    ''' any other code returns "". The query runs for every code. For codes 1 to 4 it needs a
    ''' matching MODE_MASTER row, because reading Rows(0) from an empty result throws.
    ''' </summary>
    Public Function M_Proc_Mode_Type_Select_String(ByVal X_Mode_Int As Int16) As String
        Dim W_Model_Select_SQL As String = ""
        Dim w_Model_Select_Error As String = ""
        Dim w_vm_ds As New DataSet

        W_Model_Select_SQL = "select mode_name from MODE_MASTER where mode_code =" & X_Mode_Int
        w_vm_ds = GetDataSet_FROM_CURRENT_SESSION_NEW(W_Model_Select_SQL, w_Model_Select_Error, True)
        Dim w_String As String = ""

        If X_Mode_Int = 1 Then
            w_String = "(" + w_vm_ds.Tables(0).Rows(0).Item("mode_name").ToString.Trim + ")"
        ElseIf X_Mode_Int = 2 Then
            w_String = "(" + w_vm_ds.Tables(0).Rows(0).Item("mode_name").ToString.Trim + ")"
        ElseIf X_Mode_Int = 3 Then
            w_String = "(" + w_vm_ds.Tables(0).Rows(0).Item("mode_name").ToString.Trim + ")"
        ElseIf X_Mode_Int = 4 Then
            w_String = "(" + w_vm_ds.Tables(0).Rows(0).Item("mode_name").ToString.Trim + ")"
        ElseIf X_Mode_Int = 5 Then

            w_String = "(DRIVE THROUGH)"
        ElseIf X_Mode_Int = 6 Then
            w_String = "(STAFF)"
        End If
        Return w_String
    End Function

#End Region

End Class
