' Renders one invoice into image files rather than sending it to a printer.
' M_Proc_Print_Invoice_IMAGE opens the database connection, checks the company and design
' settings, and works out the output path. It then runs prn_Image through ppc_Image, with
' M_Proc_Print_Invoice_01 drawing the pages on PrintPage and BillToImage saving them on EndPrint.
' The output path is passed to BillToImage through the shared field
' XXX_Invoice_Receipt_Created_Image_File, so it must be set before Print is called.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Returns False with X_Return_Message set on a failure it detects. Only the "Design" format
    ''' renders an image and sets the output path. "Crystal", "ClubLine" and any other value close
    ''' the connection and return True.
    ''' </summary>
    Public Function M_Proc_Print_Invoice_IMAGE(ByVal XX_Ref_no As String, ByVal x_BillPrintFormat_Design_OR_Crystal As String, ByRef X_Invoice_Receipt_Created_Image_File_With_Path As String, ByVal X_Station_ID As Int16, ByRef X_Return_Message As String) As Boolean

        ' An already open connection is closed first because Open throws on an open connection.
        ' Only the Access branch begins a transaction and attaches it to the command.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()

            If (mOleDBCnn.State = ConnectionState.Open) Then mOleDBCnn.Close()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction

            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()

            If (mSqlCnn.State = ConnectionState.Open) Then mSqlCnn.Close()
            mSqlCnn.Open()

            mSqlCommand.Connection = mSqlCnn
        End If

        '-----------------------------------------

        Dim DsStationNameHD As New DataSet
        Dim Ds_Head_Total As New DataSet

        Dim msql As String
        Dim Msg_Failure_Trans_Save As String = ""

        ' Fills M_Company_Data, which the Rate_Decimal check below reads.
        Call Set_Variables_from_FI_Company_MASTER(Msg_Failure_Trans_Save)

        If x_BillPrintFormat_Design_OR_Crystal = "Design" Then

            msql = ""

            ' Val gives 0 for blank or non-numeric text, so a missing setting is refused just like
            ' an explicit zero.
            If Val(M_Company_Data.Rate_Decimal.ToString.Trim) <= 0 Then
                X_Return_Message = "Rate Decimal Zero(0) not allowed for printing....!"
                If M_MS_Access_Database = True Then
                    mOleDBCommand.Dispose()
                    mOleDBCnn.Close()
                    mOleDBCnn.Dispose()
                Else
                    mSqlCommand.Dispose()
                    mSqlCnn.Close()
                    mSqlCnn.Dispose()
                End If
                Return False
            End If


            Dim Created_Images_Path As String = ""

            Created_Images_Path = My.Application.Info.DirectoryPath & "\Created_Images"

            If System.IO.Directory.Exists(Created_Images_Path) = False Then
                System.IO.Directory.CreateDirectory(Created_Images_Path)
            End If


            XXX_Invoice_No = XX_Ref_no.Trim

            XXX_Invoice_No = XX_Ref_no.Trim

            Dim X_BillPrinter_Name As String = ""

            ' If the query fails, no row comes back or the name is blank, X_BillPrinter_Name stays
            ' empty and the printer settings keep their default printer.
            msql = "select StationID, BillPrinterName from FI_StationMaster where StationID=" & X_Station_ID

            DsStationNameHD = GetDataSet_FROM_CURRENT_SESSION_NEW(msql, Msg_Failure_Trans_Save, True)

            If Msg_Failure_Trans_Save.Trim = "" Then
                If DsStationNameHD.Tables(0).Rows.Count > 0 Then
                    If DsStationNameHD.Tables(0).Rows(0)("BillPrinterName").ToString.Trim <> "" Then
                        X_BillPrinter_Name = DsStationNameHD.Tables(0).Rows(0)("BillPrinterName").ToString.Trim
                    End If
                End If
            End If

            ' Padding keeps the last eight characters. For reference "42", Str gives " 42", which
            ' trims to "42", so "000000" & "42" becomes INV_00000042.jpg. For "12345" the result
            ' is INV_00012345.jpg.
            X_Invoice_Receipt_Created_Image_File_With_Path = Created_Images_Path & "\INV_" & Right("000000" & Str(XXX_Invoice_No).ToString.Trim, 8).ToString & ".jpg"

            ' BillToImage runs as an event handler and cannot see the ByRef parameter, so the path
            ' is handed over through this field.
            XXX_Invoice_Receipt_Created_Image_File = X_Invoice_Receipt_Created_Image_File_With_Path

            'Line Rows for Item 

            msql = "select * from FI_BILL_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' " & _
                   "ORDER BY F_TOP"

            ' The design rows are not read here. The query only proves that at least one visible
            ' Grp_Header row exists before printing starts.
            DsStationNameHD = GetDataSet_FROM_CURRENT_SESSION_NEW(msql, Msg_Failure_Trans_Save, True)

            If Msg_Failure_Trans_Save.Trim <> "" Then
                X_Return_Message = Msg_Failure_Trans_Save
                Call M_Close_Print_Connection()
                Return False
            End If

            If DsStationNameHD.Tables(0).Rows.Count = 0 Then
                X_Return_Message = "Please Save First Receipt Design Format..........!"
                Call M_Close_Print_Connection()
                Return False
            End If

            DsStationNameHD.Dispose()

            Try

                Dim objPrinterSettings As New PrinterSettings

                If X_BillPrinter_Name <> "" Then
                    objPrinterSettings.PrinterName = X_BillPrinter_Name
                End If

                'Read This link https://www.codeproject.com/Questions/632658/set-Papersize-for-bill-printer

                'EPSON:TM-T82 Receipt : RAW-BT APP
                Dim PaperSize As New PaperSize("Legal_Custom", 80, 3280)

                ' PaperSize dimensions are in hundredths of an inch, so the page is 0.8 inch wide
                ' and 32.8 inches long. Only prn_Image is printed; objPrinterSettings just carries
                ' the printer name across.
                objPrinterSettings.DefaultPageSettings.PaperSize = PaperSize
                prn_Image.DefaultPageSettings.PaperSize = PaperSize

                If X_BillPrinter_Name <> "" Then
                    prn_Image.PrinterSettings.PrinterName = objPrinterSettings.PrinterName
                End If

                ' BillToImage reads the drawn pages back with ppc_Image.GetPreviewPageInfo, so the
                ' output is captured as images and not sent to the device.
                prn_Image.PrintController = ppc_Image
                AddHandler prn_Image.PrintPage, New PrintPageEventHandler(AddressOf M_Proc_Print_Invoice_01)
                AddHandler prn_Image.EndPrint, New PrintEventHandler(AddressOf BillToImage)


                ' Print is synchronous. PrintPage is raised for each page, then EndPrint, so the
                ' image files are written before this call returns.
                prn_Image.Print()

                'Reset the Print Controller to its original state
                'As, It is affected in my Silent Printing.

                prn_Image.PrintController = New StandardPrintController

            Catch ex As Exception
                ' This path closes the connection itself. The Finally block still runs afterwards
                ' and detaches the handlers.
                DsStationNameHD.Dispose()
                Ds_Head_Total.Dispose()
                If M_MS_Access_Database = True Then
                    mOleDBCommand.Dispose()
                    mOleDBCnn.Close()
                    mOleDBCnn.Dispose()
                Else
                    mSqlCommand.Dispose()
                    mSqlCnn.Close()
                    mSqlCnn.Dispose()
                End If

                X_Return_Message = ex.Message.Trim
                Return False
            Finally
                ' Runs on both success and failure. RemoveHandler with a new delegate works
                ' because VB matches delegates by target and method.
                prn_Image.PrintController = New StandardPrintController
                RemoveHandler prn_Image.PrintPage, New PrintPageEventHandler(AddressOf M_Proc_Print_Invoice_01)
                RemoveHandler prn_Image.EndPrint, New PrintEventHandler(AddressOf BillToImage)
            End Try

            XXX_Invoice_No = XX_Ref_no.Trim

            'Checking The Transaction is successfully done ?
            msql = "select ref_no from FI_giishead where ref_no =" & XXX_Invoice_No.ToString.Trim

            ' The existence check happens after the image is saved, so a missing invoice returns
            ' False even though the file has already been written.
            Ds_Head_Total = GetDataSet_FROM_CURRENT_SESSION_NEW(msql, Msg_Failure_Trans_Save, True)

            If Msg_Failure_Trans_Save.Trim <> "" Then
                X_Return_Message = Msg_Failure_Trans_Save
                Call M_Close_Print_Connection()
                Return False
            End If

            If Ds_Head_Total Is Nothing Then
                X_Return_Message = "Sorry Record not there........!"
                Call M_Close_Print_Connection()
                Return False
            End If

            If Ds_Head_Total.Tables(0).Rows.Count = 0 Then
                X_Return_Message = "Sorry Invoice No : " & XXX_Invoice_No & " not available........!"
                Call M_Close_Print_Connection()
                Return False
            End If

            Ds_Head_Total.Dispose()

            ' The handlers are added on every call, so they must be removed after printing or the
            ' next print would raise each one again.
            RemoveHandler prn_Image.PrintPage, New PrintPageEventHandler(AddressOf M_Proc_Print_Invoice_01)
            RemoveHandler prn_Image.EndPrint, New PrintEventHandler(AddressOf BillToImage)

        ElseIf x_BillPrintFormat_Design_OR_Crystal = "Crystal" Then

            ' Only records the invoice number. No image path is set, and control falls through to
            ' the shared cleanup at C_LBL.
            XXX_Invoice_No = XX_Ref_no.Trim

        ElseIf x_BillPrintFormat_Design_OR_Crystal = "ClubLine" Then

            ' Jumps to the same cleanup that the other branches reach by falling through.
            GoTo C_LBL

        End If

' Common exit for a successful Design run, Crystal, ClubLine and any unrecognised format, all of
' which return True.
C_LBL:
        DsStationNameHD.Dispose()
        Ds_Head_Total.Dispose()
        If M_MS_Access_Database = True Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

        Return True


    End Function

    ''' <summary>
    ''' EndPrint handler. It saves every page that ppc_Image collected during the print run, using
    ''' the path stored in XXX_Invoice_Receipt_Created_Image_File.
    ''' </summary>
    Private Sub BillToImage(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)

        'https://www.vbforums.com/showthread.php?760681-VB-Code-Printing-to-image

        Dim pages() As Printing.PreviewPageInfo = ppc_Image.GetPreviewPageInfo()
        Dim intB As Int16

        ' The TestImages and InvoicesImage folders are checked and created on every pass. The page
        ' files themselves go beside the returned path.
        For intB = 0 To pages.Length - 1
            Dim Test_Images_Path As String = ""

            Test_Images_Path = My.Application.Info.DirectoryPath & "\TestImages"

            If System.IO.Directory.Exists(Test_Images_Path) = False Then
                System.IO.Directory.CreateDirectory(Test_Images_Path)
            End If

            Dim Created_Bill_Images_Path As String = ""

            Created_Bill_Images_Path = My.Application.Info.DirectoryPath & "\InvoicesImage"

            If System.IO.Directory.Exists(Created_Bill_Images_Path) = False Then
                System.IO.Directory.CreateDirectory(Created_Bill_Images_Path)
            End If


            ' The first page is saved to the returned path; each later page is saved beside it
            ' with its page number added to the name.
            Dim Page_Image_File As String = XXX_Invoice_Receipt_Created_Image_File
            ' With the path INV_00000042.jpg, page 1 keeps that name and page 2 (intB = 1) becomes
            ' INV_00000042_2.jpg in the same folder.
            If intB > 0 Then Page_Image_File = Path.Combine(Path.GetDirectoryName(Page_Image_File), Path.GetFileNameWithoutExtension(Page_Image_File) & "_" & (intB + 1).ToString & Path.GetExtension(Page_Image_File))
            pages(intB).Image.Save(Page_Image_File)

        Next
    End Sub


End Class
