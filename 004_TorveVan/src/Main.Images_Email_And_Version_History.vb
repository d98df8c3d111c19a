' Collects database-backed helpers for the main module: it turns a stored customer image into a
' PictureBox picture, checks whether a bill was printed or discounted, lets the user pick or add a
' discount reason, emails a settled invoice summary to its customer, seeds a version history table
' and confirms the configured location exists on the server. Most routines build a SQL string, run
' it through GetDataSet or ExecuteSQL and read their answer from table 0 of the returned DataSet.
' Load_Images instead opens its own ADODB connection from BuildSQLConnectionString and closes it
' in a Finally block. Behaviour depends on module-level settings such as M_MS_Access_Database,
' M_Company_Data and XX_AutoEmailForCustomerBill.
Imports System.IO

Imports ADODB
Partial Module Main

    ''' <summary>
    ''' Image.FromStream needs its stream kept open for the image's lifetime, so the decoded image
    ''' is copied into a new Bitmap before the stream and the temporary image are disposed; the
    ''' returned Bitmap no longer depends on the byte array. An empty or non-image array makes
    ''' FromStream throw.
    ''' </summary>
    Public Function byteArrayToImage(ByVal byteArrayIn() As Byte) As Image
        Using ms As New MemoryStream(byteArrayIn)
            Using img As Image = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Shows picture number X_Image_No of a customer by reading the Image_Data column of
    ''' FI_Caller_Master_Images. An ID of zero or less does nothing. When no row matches or the
    ''' stored data has zero length, the PictureBox keeps whatever it showed before.
    ''' </summary>
    Public Sub Load_Images(ByVal XX_CusomerIDNumber As Long, ByVal Pic_Customer_01 As PictureBox, ByVal X_Image_No As Short)
        If XX_CusomerIDNumber > 0 Then
            Dim Rs_Customer As New ADODB.Recordset
            Dim C_Connection As String = BuildSQLConnectionString
            Dim ConADO As ADODB.Connection

            ' The connection is opened before the Try, so a failed Open reaches the caller without
            ' the Finally block running.
            ConADO = New ADODB.Connection
            With ConADO
                .ConnectionString = C_Connection
                .Open()
            End With
            Try
            ' A client-side cursor is set before Open so that RecordCount gives the real row
            ' count; with a server-side cursor ADO can report -1.
            Rs_Customer.CursorLocation = CursorLocationEnum.adUseClient
            Rs_Customer.Open("select CallerIDNumber,Rec_No,Image_Data,Image_Caption from FI_Caller_Master_Images where CallerIDNumber=" & XX_CusomerIDNumber & " and Rec_No=" & X_Image_No, ConADO, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            ' The recordset Close is inside this check, so it runs only when a row was found.
            If Rs_Customer.RecordCount > 0 Then
                Dim MyData As Byte()
                ' Fields(2) is Image_Data by its place in the select list. ActualSize gives its
                ' byte length, and GetChunk with that length returns the whole blob at once; a
                ' 24,000-byte picture yields a 24,000-element array.
                Dim Actual_Length As Integer = Rs_Customer.Fields(2).ActualSize
                If Actual_Length > 0 Then
                    MyData = Rs_Customer.Fields(2).GetChunk(Actual_Length)
                    Dim Img As Image = Nothing
                    Pic_Customer_01.Image = byteArrayToImage(MyData)
                    ' StretchImage scales the picture to the control's size without keeping its
                    ' aspect ratio.
                    Pic_Customer_01.SizeMode = PictureBoxSizeMode.StretchImage
                End If
                Rs_Customer.Close()
            End If
            Finally
                ' Closing here releases the connection even when the query or the image decoding
                ' throws; the exception still goes on to the caller.
                ConADO.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the query succeeds, finds the bill in FI_GIISHEAD and its
    ''' Print_Seq_Number_Bill is above zero. A query error, a missing bill, or a null or zero
    ''' sequence all give False.
    ''' </summary>
    Function ISBillPrinted(ByVal X_Bill_No As Long) As Boolean
        Dim SQLStr As String = ""
        Dim XX_ErrorString As String = ""
        ISBillPrinted = False
        Dim XX_DsetOrder As New DataSet
        SQLStr = "select Print_Seq_Number_Bill from FI_GIISHEAD where  REF_NO=" & X_Bill_No
        XX_DsetOrder = GetDataSet(SQLStr, XX_ErrorString)
        ' A failed query leaves XX_ErrorString non-blank, so the tables are not read and the
        ' result stays False.
        If XX_ErrorString.Trim = "" Then
            If XX_DsetOrder.Tables(0).Rows.Count > 0 Then
                ' Val reads the leading number of the text, so "3" gives 3 and the empty text of a
                ' null field gives 0.
                If Val(XX_DsetOrder.Tables(0).Rows(0).Item(0).ToString()) > 0 Then
                    ISBillPrinted = True
                End If
            End If
        End If

        XX_DsetOrder.Dispose()
        XX_DsetOrder = Nothing
    End Function
    ''' <summary>
    ''' Asks the user for a discount reason and writes it into Disc_Remark, appending " (AFTER BILL
    ''' PRINT)" when Bill_Printed is True. Choosing a row in the help grid uses that row's text;
    ''' entering a reason when the grid has nothing to offer leads to a prompt to save it in
    ''' Discount_Remark, and the reason is used whether or not it is saved.
    ''' </summary>
    Sub Proc_Discount_Remark(ByRef Disc_Remark As TextBox, ByVal Bill_Printed As Boolean)
        Dim SQLStr As String = ""
        Dim XX_Dset As New DataSet
        Dim XX_ErrorString As String = ""
        Dim X_DisCount_Remark As String = ""
        SQLStr = "select Remarks from  Discount_Remark order by Remarks"
        XX_Dset = GetDataSet(SQLStr, XX_ErrorString)
Again_1:
        ' The help form is shown modally and its grid fg1 and label LBL_DISPALY are read after it
        ' closes, so it is disposed only once those values have been taken.
        Dim BtnFrmLARGE As New Frm_Help("Pelase enter the Reason For Discount", SQLStr, Nothing, Nothing, Nothing, XX_Dset)
        BtnFrmLARGE.ShowDialog()
        If BtnFrmLARGE.fg1.Rows.Count = 1 Then 'If No row available to display in the help then only enable 
            If Not (BtnFrmLARGE.LBL_DISPALY.Text.Trim = "") Then
                X_DisCount_Remark = BtnFrmLARGE.LBL_DISPALY.Text.Trim
                Dim BtnYesl_D As New MsgBoxThinkSoft(M_MsgBox_Title, "Do you want to add Reason :" & X_DisCount_Remark & "     In master....?", "YesNo", True)
                BtnYesl_D.ShowDialog()
                ' Only an Ok answer inserts the reason into the master list; any other answer
                ' still puts it on this bill.
                If BtnYesl_D.X_Return_Value = MsgBoxResult.Ok Then
                    ' Both branches double single quotes so the reason fits inside a SQL literal;
                    ' outside Access the N prefix makes it a Unicode literal.
                    If M_MS_Access_Database Then
                        SQLStr = "insert into Discount_Remark(Remarks) values('" & X_DisCount_Remark.Trim.Replace("'", "''") & "')"
                        ExecuteSQL(SQLStr, XX_ErrorString)
                    Else
                        SQLStr = "insert into Discount_Remark(Remarks) values(N'" & X_DisCount_Remark.Trim.Replace("'", "''") & "')"
                        ExecuteSQL(SQLStr, XX_ErrorString)
                    End If

                End If
                BtnYesl_D.Dispose()
                If Bill_Printed Then
                    ' A reason "Regular customer" on a printed bill is stored as "Regular customer
                    ' (AFTER BILL PRINT)".
                    Disc_Remark.Text = X_DisCount_Remark.Trim & " (AFTER BILL PRINT)"
                Else
                    Disc_Remark.Text = X_DisCount_Remark.Trim
                End If
            Else
                ' With a blank label the form is disposed and a fresh one is shown, so the user
                ' stays in this loop until a reason is entered or a grid row is chosen.
                BtnFrmLARGE.Dispose()
                GoTo Again_1
            End If
        Else
            ' Column 1 of the selected grid row (fg1.Row) is taken as the reason.
            X_DisCount_Remark = BtnFrmLARGE.fg1(BtnFrmLARGE.fg1.Row, 1).ToString.Trim
            If Bill_Printed Then
                Disc_Remark.Text = X_DisCount_Remark.Trim & " (AFTER BILL PRINT)"
            Else
                Disc_Remark.Text = X_DisCount_Remark.Trim
            End If
        End If
        BtnFrmLARGE.Dispose()


    End Sub
    ''' <summary>
    ''' Reports whether a bill carries any discount. It first checks for a non-zero Discount_Amount
    ''' in fi_giishead, then for any line in fi_giisftr whose Rate differs from its Org_Rate, and
    ''' returns False when neither is found. X_REfNo is passed ByRef but is not changed here.
    ''' </summary>
    Function ISDiscountGiven(ByRef X_REfNo As Long) As Boolean
        Dim XX_DsetOrder As New DataSet
        Dim XX_ErrorString As String = ""
        Dim SQLStr As String = ""
        SQLStr = "select Discount_Amount from fi_giishead where ref_no=" & X_REfNo
        XX_DsetOrder = GetDataSet(SQLStr, XX_ErrorString)
        If XX_DsetOrder.Tables(0).Rows.Count > 0 Then
            ' A header amount of 12.5 gives Val 12.5, not 0, so True is returned without reading
            ' any lines.
            If Not Val(XX_DsetOrder.Tables(0).Rows(0).Item(0)) = 0 Then
                XX_DsetOrder.Dispose()
                XX_DsetOrder = Nothing
                Return True
            End If
        End If
        ' Reached only when the header has no row or its discount amount is zero.
        SQLStr = "select rate,org_rate from fi_giisftr where ref_no=" & X_REfNo
        XX_DsetOrder = GetDataSet(SQLStr, XX_ErrorString)
        If XX_DsetOrder.Tables(0).Rows.Count > 0 Then
            For IRow As Short = 0 To XX_DsetOrder.Tables(0).Rows.Count - 1
                ' Any difference counts, lower or higher: a line with rate 90 and org_rate 100
                ' returns True at once.
                If Not XX_DsetOrder.Tables(0).Rows(IRow).Item("Rate") = XX_DsetOrder.Tables(0).Rows(IRow).Item("Org_Rate") Then
                    XX_DsetOrder.Dispose()
                    XX_DsetOrder = Nothing
                    Return True
                End If
            Next
        End If

        XX_DsetOrder.Dispose()
        XX_DsetOrder = Nothing
        Return False

    End Function
    ''' <summary>
    ''' Keeps only ASCII letters, digits and underscores, in their original order. For example
    ''' "Inv-No 12/A" becomes "InvNo12A", and an empty input gives an empty string.
    ''' </summary>
    Private Function Remove_SpecialChar(X_PassString As String) As String
        Dim allowedChars As Char() = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789_".ToCharArray()
        Return New String(X_PassString.Where(Function(ch) allowedChars.Contains(ch)).ToArray())
    End Function
    ''' <summary>
    ''' Emails a short invoice summary to the customer of a settled bill, but only when automatic
    ''' customer bill email is switched on. It reads the bill from FI_giishead_SETTLED, then the
    ''' customer's name and email from FI_Caller_Master, builds a plain text body and passes it to
    ''' the mail routine with server settings read from the database. A first-query error, no bill
    ''' row, a null or non-positive CustomerID, no customer row or a blank email each end the
    ''' routine without a message.
    ''' </summary>
    Public Sub SendInvoiceByEmailToClient(XInvoiceID As Long)
        Dim SQLStr As String = ""
        Dim XX_ErrorString As String = ""
        Dim XX_MailBody As String = ""
        Dim XX_Dset As New DataSet
        Dim XX_CustomerID As Long = 0
        Dim XX_Tax1_Amt, XX_Tax2_Amt, XX_Inv_Amt_WO_Tax, XX_Inv_Amt_With_Tax As Double
        Dim _Cust_F_Name As String = ""
        Dim _Cust_M_Name As String = ""
        Dim _Cust_L_Name As String = ""
        Dim _Cust_Email As String = ""
        Dim _Inv_Date As String = ""

        ' Checked first so that no query runs when the feature is off.
        If XX_AutoEmailForCustomerBill = False Then Exit Sub

        SQLStr = "select CustomerID,REF_DATE,TAX1_AMOUNT,TAX2_AMOUNT,INV_Amount_WO_TAX,INV_Amount_WT_TAX from FI_giishead_SETTLED where ref_no =" & XInvoiceID
        XX_Dset = GetDataSet(SQLStr, XX_ErrorString)
        If XX_ErrorString.Trim = "" Then
            If XX_Dset IsNot Nothing Then
                If XX_Dset.Tables(0).Rows.Count > 0 Then
                    If IsDBNull(XX_Dset.Tables(0).Rows(0).Item("CustomerID")) = False Then
                        If Val(XX_Dset.Tables(0).Rows(0).Item("CustomerID")) > 0 Then
                            ' Each field is turned into text and then converted implicitly into
                            ' the Long or Double variable it is assigned to.
                            XX_CustomerID = XX_Dset.Tables(0).Rows(0).Item("CustomerID").ToString.Trim
                            XX_Inv_Amt_WO_Tax = XX_Dset.Tables(0).Rows(0).Item("INV_Amount_WO_TAX").ToString.Trim
                            XX_Tax1_Amt = XX_Dset.Tables(0).Rows(0).Item("TAX1_AMOUNT").ToString.Trim
                            XX_Tax2_Amt = XX_Dset.Tables(0).Rows(0).Item("TAX2_AMOUNT").ToString.Trim
                            XX_Inv_Amt_With_Tax = XX_Dset.Tables(0).Rows(0).Item("INV_Amount_WT_TAX").ToString.Trim
                            ' The date is written as day, three-letter month and four-digit year,
                            ' followed by a 12-hour time with AM or PM, so 15:05 shows as "03:05
                            ' PM".
                            _Inv_Date = Format(XX_Dset.Tables(0).Rows(0).Item("ref_date"), "dd-MMM-yyyy hh:mm tt")

                            ' XX_Dset is reused for the customer query; the bill values were
                            ' already copied out above.
                            SQLStr = "select FName,MName,LName,EmailID from FI_Caller_Master where CallerIDNumber = " & XX_CustomerID
                            XX_Dset = GetDataSet(SQLStr, XX_ErrorString)
                            If XX_Dset.Tables(0).Rows.Count > 0 Then
                                _Cust_F_Name = XX_Dset.Tables(0).Rows(0).Item("FName").ToString.Trim
                                _Cust_M_Name = XX_Dset.Tables(0).Rows(0).Item("MName").ToString.Trim
                                _Cust_L_Name = XX_Dset.Tables(0).Rows(0).Item("LName").ToString.Trim
                                _Cust_Email = XX_Dset.Tables(0).Rows(0).Item("EmailID").ToString.Trim
                                ' A customer with no email address ends the routine here, before
                                ' any mail settings are read.
                                If _Cust_Email.Trim = "" Then
                                    Exit Sub
                                Else
                                End If
                                ' The body puts the company name, invoice number, date, amount
                                ' without tax, TAX1 as the VAT amount and amount with tax on
                                ' separate lines. Amounts use M_Company_Data.Decimals places, and
                                ' TriState.True keeps the leading zero, so 0.5 with two decimals
                                ' prints as "0.50".
                                XX_MailBody = M_Company_Data.Name & vbNewLine
                                XX_MailBody = XX_MailBody & "Invoice No : " & XInvoiceID & vbNewLine
                                XX_MailBody = XX_MailBody & "Date : " & _Inv_Date & vbNewLine
                                XX_MailBody = XX_MailBody & "Amout Wihout TAX : " & FormatNumber(XX_Inv_Amt_WO_Tax, M_Company_Data.Decimals, TriState.True) & vbNewLine
                                XX_MailBody = XX_MailBody & "VAT Amount : " & FormatNumber(XX_Tax1_Amt, M_Company_Data.Decimals, TriState.True) & vbNewLine
                                XX_MailBody = XX_MailBody & "Amout With TAX : " & FormatNumber(XX_Inv_Amt_With_Tax, M_Company_Data.Decimals, TriState.True) & vbNewLine


                                Dim XSend_EMID, XSend_Server, XSend_Port, XSend_Password, XSend_DisplayName As String

                                XSend_EMID = ""
                                XSend_Server = ""
                                XSend_Port = ""
                                XSend_Password = ""
                                XSend_DisplayName = ""
                                Dim XErr As String = ""
                                Dim XSSL As Boolean
                                ' Supplies the sender address, port, server, password and SSL flag
                                ' used for sending; on False its XErr message is shown and nothing
                                ' is sent.
                                If M_Proc_Get_SMPT_Address_From_db(XSend_EMID, "", XSend_Port, "", "", XSend_Server, XSend_Password, XSSL, XErr) = False Then
                                    MsgBox(XErr)
                                    Exit Sub
                                End If

                                ' Double quotes in the body are turned into single quotes before
                                ' sending, for example in a company name that contains quoted
                                ' text.
                                XX_MailBody = XX_MailBody.Replace(Chr(34), "'")

                                ' Success is only logged. On failure the mail error is shown, then
                                ' a second message naming the sender address asks for the email
                                ' setup to be redone, and the failure is logged.
                                If M_Proc_Email_CHECK_SMPT_ADDRESS(XSend_Server, XSend_Port, XSend_EMID, _Cust_Email, XSend_Password, XSSL, "", "", "Invoice", XX_MailBody, "", XErr) Then
                                    Logevent("Successfully sent Email for Customer Invoice")
                                Else

                                    ' The progress form is closed before the error boxes and again
                                    ' after them.
                                    ShowPrograssForm_Close2()
                                    Dim BtnYesl_D As New MsgBoxThinkSoft(M_MsgBox_Title, XErr, "", True)
                                    BtnYesl_D.ShowDialog()
                                    BtnYesl_D.Dispose()
                                    XErr = "Please Reconfigure for Send Email ID : " & XSend_EMID
                                    Dim BtnYesl_D1 As New MsgBoxThinkSoft(M_MsgBox_Title, XErr, "", True)
                                    BtnYesl_D1.ShowDialog()
                                    BtnYesl_D1.Dispose()
                                    ' By this point XErr holds the reconfigure message, so the log
                                    ' records that text rather than the mail error shown first.
                                    Logevent("Error Create While sending the email for customer invoice : " & XErr)
                                    ShowPrograssForm_Close2()
                                End If
                            Else
                            End If
                        Else

                        End If
                    Else

                    End If
                Else

                End If
            Else

            End If

        Else
        End If


    End Sub
    ''' <summary>
    ''' Creates the Version_History table and fills it with fixed release notes, numbering Record_ID
    ''' from 1 upward through XRecs. The error string from ExecuteSQL is never read, so when the
    ''' table already exists the create fails without notice, and each insert whose Record_ID is
    ''' already present is refused by the primary key.
    ''' </summary>
    Public Sub VersionHistory()
        Dim XRecs As Short = 1
        Dim XBugRem As String = "Bug Removed"
        Dim XOpmod As String = "Operation Modified"
        Dim XFeatureAdd As String = "Feature Added"
        Dim SQLStr As String = ""
        Dim XX_ErrorString As String = ""

        SQLStr = "create table Version_History("
        SQLStr = SQLStr & " Record_ID int not null Primary key"
        SQLStr = SQLStr & ",Ver_Date datetime"
        ' Memo is the Access type for long text; other databases get a text column for Ver_Detail.
        If M_MS_Access_Database Then
            SQLStr = SQLStr & ",Ver_Detail memo"
        Else
            SQLStr = SQLStr & ",Ver_Detail text"
        End If
        SQLStr = SQLStr & ",Mode_Feature varchar(100)"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)

        ' Every insert block has the same shape: Record_ID from XRecs, a date literal, a detail
        ' string and one of the three category labels, followed by XRecs + 1. The final block has
        ' no increment after it, so a new block added at the end needs one placed before it.
        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        ' Dates are day-month-year literals with month names, left for the database to parse into
        ' Ver_Date.
        SQLStr = SQLStr & ",'14-Feb-2020'"
        SQLStr = SQLStr & ",'" & "Added New Order Remark at Mode in KOT Printing, if after First KOT, will be running order" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'14-Feb-2020'"
        SQLStr = SQLStr & ",'" & "Overstay Customer color at DineIn Table (Time in Min can be defined in table master creation)" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'15-Feb-2020'"
        SQLStr = SQLStr & ",'" & "Table Occupation Time will be shown at the invoice selection after Selecting Table" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'15-Feb-2020'"
        SQLStr = SQLStr & ",'" & "Added one report for 6 month / 1 year for on line web report" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'23-Feb-2020'"
        SQLStr = SQLStr & ",'" & "Sequence of Delivery-->Customer-->Invoice made for Delivery and Corporate Mode" & "'"
        SQLStr = SQLStr & ",'" & XOpmod & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'23-Feb-2020'"
        SQLStr = SQLStr & ",'" & "In Cheque Payment, The entry will be displayed in Bank Re-Concile Screen at BackOffice" & "'"
        SQLStr = SQLStr & ",'" & XBugRem & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'08-Mar-2020'"
        SQLStr = SQLStr & ",'" & "There was probleme in Additional Printing Of KOT and Counting in KOT Printing - RESLOVED" & "'"
        SQLStr = SQLStr & ",'" & XBugRem & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'10-Mar-2020'"
        SQLStr = SQLStr & ",'" & "Able to see pending invoice Against Driver OR Driver+Customer" & "'"
        SQLStr = SQLStr & ",'" & XOpmod & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'10-Mar-2020'"
        SQLStr = SQLStr & ",'" & "Added Purchase Return Document" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'12-Mar-2020'"
        SQLStr = SQLStr & ",'" & "Corporate Outstading Report Problem in Sale Summary Report - Resloved" & "'"
        SQLStr = SQLStr & ",'" & XBugRem & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'25-Mar-2020'"
        SQLStr = SQLStr & ",'" & "Add module to refresh item menu group tree in Utility Menu" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'25-Mar-2020'"
        SQLStr = SQLStr & ",'" & "Add Driver+Customer name in KOT" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'03-April-2020'"
        SQLStr = SQLStr & ",'" & "Add corporate customer selection at settle screen on Corporate Sale button" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'03-April-2020'"
        SQLStr = SQLStr & ",'" & "Add delivery customer selection at settle screen on delivery button" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1


        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'07-June-2020'"
        SQLStr = SQLStr & ",'" & "Discount For Sale Return Problem resolved" & "'"
        SQLStr = SQLStr & ",'" & XBugRem & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'07-June-2020'"
        SQLStr = SQLStr & ",'" & "Facility to Print BarCode in Bill And Receipt Printing" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'08-June-2020'"
        SQLStr = SQLStr & ",'" & "Item Rejection/Return Remark added in KOT Printing" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'20-June-2020'"
        SQLStr = SQLStr & ",'" & "Added Payment Method filed in Bill Wise Statement" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'23-July-2020'"
        SQLStr = SQLStr & ",'" & "Added Security For Re-Print Un-Settled Bill" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'25-July-2020'"
        SQLStr = SQLStr & ",'" & "In Combo now allowed to go next step without restriction of Max. Qty" & "'"
        SQLStr = SQLStr & ",'" & XOpmod & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1


        ' Record numbers run without gaps across blocks; twenty inserts come before this one, so
        ' it stores Record_ID 21.
        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'01-July-2023'"
        SQLStr = SQLStr & ",'" & "KOT Remark facility added" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'01-July-2023'"
        SQLStr = SQLStr & ",'" & "Now you can see bill amount & Time in Table Selection Screen" & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)
        XRecs = XRecs + 1

        SQLStr = "insert into Version_History("
        SQLStr = SQLStr & " Record_ID"
        SQLStr = SQLStr & ",Ver_Date"
        SQLStr = SQLStr & ",Ver_Detail "
        SQLStr = SQLStr & ",Mode_Feature"
        SQLStr = SQLStr & ")values ("
        SQLStr = SQLStr & "" & XRecs & ""
        SQLStr = SQLStr & ",'08-July-2023'"
        SQLStr = SQLStr & ",'" & "one can make enable / disable for KOT Printing job " & "'"
        SQLStr = SQLStr & ",'" & XFeatureAdd & "'"
        SQLStr = SQLStr & ")"
        ExecuteSQL(SQLStr, XX_ErrorString)

    End Sub

    ''' <summary>
    ''' Checks on the server that the location short code in M_Company_Data.LOC_CODE exists in
    ''' fi_loc_master. It shows a message and returns False on a query error or when no row matches.
    ''' The code is trimmed and its quotes doubled for the literal, so a code A'B is searched as
    ''' A''B.
    ''' </summary>
    Function ISLocationAvailable() As Boolean

        Dim XX_Dset As New DataSet
        Dim XX_ErrorString As String = ""
        Dim SQLStr As String
        SQLStr = "select loc_sname from fi_loc_master where loc_sname='" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "'"

        XX_Dset = GetDataSet_SERVER(SQLStr, XX_ErrorString, "", False)
        ' A query error is shown to the user and counts as the location being unavailable.
        If XX_ErrorString.Trim <> "" Then
            Dim BtnYesl_D As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ErrorString, "", True)
            BtnYesl_D.ShowDialog()
            BtnYesl_D.Dispose()
            Return False
        End If
        If XX_ErrorString.Trim <> "" Then
            Dim BtnYesl_D As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ErrorString, "", True)
            BtnYesl_D.ShowDialog()
            BtnYesl_D.Dispose()
            Return False
        End If

        ' No matching row means the location is unknown on the server, and the message asks the
        ' user to create it there.
        If XX_Dset.Tables(0).Rows.Count = 0 Then
            XX_ErrorString = "Location Code : " & M_Company_Data.LOC_CODE.Trim & " not available at BackOffice, Please create location........!"
            Dim BtnYesl_D As New MsgBoxThinkSoft(M_MsgBox_Title, XX_ErrorString, "", True)
            BtnYesl_D.ShowDialog()
            BtnYesl_D.Dispose()
            Return False
        End If
        XX_Dset.Dispose()
        XX_Dset = Nothing

        Return True
    End Function

End Module
