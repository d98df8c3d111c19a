' Handles invoice discounts and receipt printing for the Main module. M_Proc_Discount first picks
' the discount right: 125 normally, or 129 once the bill has a print sequence number. It checks
' that right for the logged-in user, or for a supervisor who enters an authorize code, and logs
' each access. It then takes a discount by amount, by percentage or item by item, checks it
' against the discount policy and the user's Max_Disc_Per_Allowed, writes it to the discount label
' and hands the totals to Calc_Total_Value_INVOICE. M_Proc_Print_Receipt dispatches on the
' station's receipt format and sets the module-level XXX_Invoice_No before either printing path
' runs.
Option Strict Off
Option Explicit On
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing



Imports TorveVan.Support
Partial Module Main

    ''' <summary>
    ''' The caller gets two values back through the ByRef parameters. X_Disc_Per holds the typed
    ''' percentage, or "" for the amount and item-wise methods. X_Selected_Discount_Method holds the
    ''' chosen action text. The labels hold formatted numbers with thousands commas, so every read
    ''' strips the commas before calling Val.
    ''' </summary>
    Public Sub M_Proc_Discount(ByVal lbl_Gross_Value As System.Windows.Forms.Label, ByVal lbl_Discount_Value As System.Windows.Forms.Label, ByVal lbl_Net_Value As System.Windows.Forms.Label, ByVal fg1 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal X_Invoice_No As Integer, ByRef X_Disc_Per As String, ByVal lbl_TAX_Value As System.Windows.Forms.Label, _
                                ByRef X_Selected_Discount_Method As String, ByVal Disc_Remark As System.Windows.Forms.TextBox)

        ' Holds the discount as an amount. It stays 0 on the item-wise path, so the limit checks
        ' below then see no discount at all.
        Dim XDISCount As Double = 0
        Dim Xsender As String

        Dim Sql As String = ""
        Dim SqlErr As String = ""
        Dim DTEmp As New DataSet
        Dim XX_User_ID As Integer = 0
        Dim X_Authorize_Code As String = ""

        Dim RGrowCheck As New DataSet

        Dim Time_Check_Guid As Long = 0
        Dim ISReprint As Boolean = False
        ' Right 125 covers a first discount. It is raised to 129 below once the bill has already
        ' been printed.
        Dim X_Right_Id As Short = 125

        Sql = "select Print_Seq_Number_Bill from FI_GIISHEAD WHERE REF_NO=" & X_Invoice_No

        RGrowCheck = GetDataSet(Sql, SqlErr, "", True)

        If SqlErr.Trim <> "" Then
            MsgBox("Error while checking bill print " & SqlErr, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        End If

        ' A Print_Seq_Number_Bill above zero means the bill was printed. The reprint right 129
        ' then applies, and ISReprint is passed on to every remark prompt.
        If RGrowCheck.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(RGrowCheck.Tables(0).Rows(0).Item(0)) Then
                If Val(RGrowCheck.Tables(0).Rows(0).Item(0).ToString.Trim) > 0 Then
                    X_Right_Id = 129
                    ISReprint = True
                End If
            End If
        End If
        RGrowCheck.Dispose()


        ' User ID 1 skips the right checks, both here and in the limit check further down.
        If M_User_ID = 1 Then

        Else


            'Check user has discount right.........
            Sql = "select user_id from  FI_User_Rights_Master where user_id=" & M_User_ID & " and right_Id =" & X_Right_Id

            DTEmp = GetDataSet(Sql, SqlErr, "", True)

            ' Without the right, another user must supply an authorize code, and an empty code
            ' cancels the whole discount. Only the digits of the entered code are kept before the
            ' user lookup.
            If DTEmp.Tables(0).Rows.Count = 0 Then
                M_Proc_Get_Authorize_Code(X_Authorize_Code, Time_Check_Guid, True, X_Right_Id)

                If X_Authorize_Code = "" Then
                    Exit Sub
                End If

                X_Authorize_Code = M_Proc_Remove_Non_Numeric_Charactor(X_Authorize_Code)

                Sql = "select user_id from  FI_USERMAST where Authorize_Code='" & X_Authorize_Code & "'"

                DTEmp = GetDataSet(Sql, SqlErr, "", True)

                If DTEmp.Tables(0).Rows.Count = 0 Then
                    Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry User Not Found", "", True, 0, True)
                    MsgBoxThinkSoft.ShowDialog()
                    MsgBoxThinkSoft.Dispose()

                    Exit Sub
                Else
                    XX_User_ID = DTEmp.Tables(0).Rows(0).Item(0)
                End If

                ' A supervisor who is user 1 needs no row in the rights table.
                If XX_User_ID = 1 Then
                    GoTo Proceed_For_10
                End If

                'Check user has discount right.........
                Sql = "select user_id from  FI_User_Rights_Master where user_id=" & XX_User_ID & " and right_Id =" & X_Right_Id

                DTEmp = GetDataSet(Sql, SqlErr, "", True)

                If DTEmp.Tables(0).Rows.Count = 0 Then
                    Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry User has no right of Discount....!", "", True, 0, True)
                    MsgBoxThinkSoft.ShowDialog()
                    MsgBoxThinkSoft.Dispose()

                    Exit Sub
                End If

Proceed_For_10:
            End If

        End If

        ' When nobody else authorized, the logged-in user is the one recorded here and checked
        ' against the limit later.
        If XX_User_ID = 0 Then
            XX_User_ID = M_User_ID
        End If


        ' Every pass that reaches here logs an access row with the server time, the location and a
        ' fresh GUID. This happens even if the user then cancels the method choice. The location
        ' code has its quotes doubled for the SQL literal.
        Sql = "insert into FI_Discount_Access_Records(user_id,ref_no,Action_DT,loc_code,unique_guid) values(" & XX_User_ID & "," & X_Invoice_No & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "','" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "','" & System.Guid.NewGuid().ToString("N") & "')"

        ExecuteSQL(Sql, SqlErr)

        Dim Frm_Discount_By_Percentage_OR_By_Amount As New Frm_Discount_By_Percentage_OR_By_Amount
        Frm_Discount_By_Percentage_OR_By_Amount.ShowDialog()
        Xsender = Frm_Discount_By_Percentage_OR_By_Amount.XX_Selected_Action.ToString.Trim

        If Xsender Is Nothing Then
            Exit Sub
        End If

        Frm_Discount_By_Percentage_OR_By_Amount.Dispose()

        ' "Exit" or an empty value cancels. "Amount" and "Percentage" select those branches, and
        ' any other action text opens the item-wise form.
        If Xsender = "Exit" Or Xsender = "" Then
            Exit Sub
        End If

        X_Selected_Discount_Method = Xsender

        If Xsender = "Amount" Then

            Dim OBJ As Frm_Multi_Qty
            OBJ = New Frm_Multi_Qty("Please Give Discount Amount Bill Amt : " & lbl_Gross_Value.Text, 0, False)
            OBJ.ShowDialog()

            ' Commas are removed so that "1,250" reads as 1250; Val alone would stop at the comma
            ' and return 1.
            XDISCount = Val(OBJ.TextBox1.Text.Replace(",", ""))

            Dim isMatch As Boolean = False
            Dim XDISCPRSlab As Double = 0
            Dim X_Bill_Amount As Double = 0
            Dim XDISCMax As Double = 0
            ' Runs the policy check with a zero percentage. XDISCPRSlab comes back as the ceiling
            ' that the typed amount is tested against, and isMatch flags locked items, which only
            ' raises a notice.
            m_Discount_Policy_Checking(isMatch, XDISCPRSlab, X_Bill_Amount, X_Invoice_No, 0, XDISCMax, False)

            If isMatch Then MsgBox("item found lock in discount , hence discount % may not match", MsgBoxStyle.Information, M_MsgBox_Title)


            If Val(XDISCount) > XDISCPRSlab Then
                MsgBox("Sorry maximum Discount allowed : " & XDISCPRSlab, MsgBoxStyle.Information, M_MsgBox_Title)
                OBJ.Dispose()
                Exit Sub
            End If

            If XDISCount > 0 Then
                Proc_Discount_Remark(Disc_Remark, ISReprint)
            End If

            ' A negative gross, as on a return of -500, makes the discount negative too. A typed
            ' 50 becomes -50, and later checks compare absolute values.
            If Val(lbl_Gross_Value.Text.Trim.Replace(",", "")) < 0 Then
                XDISCount = XDISCount * -1
            End If
            X_Disc_Per = ""
            OBJ.Dispose()
        ElseIf Xsender = "Percentage" Then


            Dim OBJ As Frm_Multi_Qty

            OBJ = New Frm_Multi_Qty("Please Give Discount Percentage Bill Amt : " & lbl_Gross_Value.Text, 0)
            OBJ.ShowDialog()
            XDISCount = Val(OBJ.TextBox1.Text.Replace(",", ""))
            OBJ.Dispose()

            If Val(XDISCount) > 100 Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Discount Percentage can not be greater than 100%", "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()

                Exit Sub
            End If

            ' The caller receives the percentage as typed, for example 12.5. The policy check
            ' receives it as the fraction 0.125.
            X_Disc_Per = XDISCount

            Dim isMatch As Boolean = False
            Dim XDISCPRSlab As Double = 0
            Dim X_Bill_Amount As Double = 0
            Dim XDISCPerSlab As Double = 0
            Dim ISFound As Boolean = False
            ' Here the last slot returns the discount amount for that percentage, and it replaces
            ' XDISCount just below. From then on XDISCount is an amount, not a percentage. ISFound
            ' reports that the percentage is over the policy.
            m_Discount_Policy_Checking(isMatch, XDISCPRSlab, X_Bill_Amount, X_Invoice_No, X_Disc_Per / 100, XDISCPerSlab, ISFound)

            If ISFound Then
                MsgBox("Sorry discount percentage exceed........!", MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Sub
            End If

            If isMatch Then
                MsgBox("item found lock in discount , hence discount % may not match", MsgBoxStyle.Information, M_MsgBox_Title)
            End If

            XDISCount = XDISCPerSlab
            If XDISCount > XDISCPRSlab Then
                MsgBox("Sorry maximum Discount allowed : " & XDISCPRSlab, MsgBoxStyle.Information, M_MsgBox_Title)
                Exit Sub
            End If

            If XDISCount > 0 Then
                Proc_Discount_Remark(Disc_Remark, ISReprint)
            End If

        Else


            ' Item-wise discounting needs a stored invoice number, so an invoice number of 0 is
            ' refused.
            If X_Invoice_No = 0 Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Save Invoice First.....", "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()

                Exit Sub

            End If

            Dim OBJ_DISC As New Frm_Discount_ItemWise(X_Invoice_No, XX_User_ID)
            OBJ_DISC.ShowDialog()
            ' A remark is asked for only when the item-wise form reports that a rate changed.
            If OBJ_DISC.XX_Change_Rate_YN = True Then
                Proc_Discount_Remark(Disc_Remark, ISReprint)
            End If

            OBJ_DISC.Dispose()
            X_Disc_Per = ""

        End If

        ' Applies the per-user ceiling. The discount's share of gross, rounded to two places, is
        ' compared with Max_Disc_Per_Allowed / 100. For example, 150 off a 1,000 gross gives 0.15,
        ' which exceeds a limit of 10 (0.10). A missing, null or zero limit means no ceiling is
        ' checked.
        If XX_User_ID <> 1 Then

            Sql = "select Max_Disc_Per_Allowed from FI_USERMAST where User_ID= " & XX_User_ID

            DTEmp = GetDataSet(Sql, SqlErr, "", True)

            If SqlErr.Trim <> "" Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, SqlErr, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()
            End If

            If DTEmp.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(DTEmp.Tables(0).Rows(0).Item(0)) Then
                    If Val(DTEmp.Tables(0).Rows(0).Item(0)) > 0 Then
                        If Math.Round(Math.Abs(XDISCount) / Math.Abs(Val(lbl_Gross_Value.Text.Trim.Replace(",", ""))), 2) > Val(DTEmp.Tables(0).Rows(0).Item(0).ToString.Trim / 100) Then
                            MsgBox("Sorry discount limit is exceeding.......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)

' This is an authorization loop. It repeats until one of three things happens: a supervisor with
' the right and a large enough limit is found, user 1 authorizes, or an empty code cancels. A
' supervisor whose own limit is missing or zero falls through to the GoTo at the end and is asked
' again.
Get_Authorization:
                            M_Proc_Get_Authorize_Code(X_Authorize_Code, Time_Check_Guid, True, X_Right_Id)

                            If X_Authorize_Code = "" Then
                                Exit Sub
                            End If

                            X_Authorize_Code = M_Proc_Remove_Non_Numeric_Charactor(X_Authorize_Code)


                            Sql = "select user_id from  FI_USERMAST where Authorize_Code='" & X_Authorize_Code & "'"


                            DTEmp = GetDataSet(Sql, SqlErr, "", True)

                            If DTEmp.Tables(0).Rows.Count = 0 Then
                                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry User Not Found", "", True, 0, True)
                                MsgBoxThinkSoft.ShowDialog()
                                MsgBoxThinkSoft.Dispose()

                                Exit Sub

                            Else
                                XX_User_ID = DTEmp.Tables(0).Rows(0).Item(0)
                            End If

                            If XX_User_ID = 1 Then
                                GoTo Ext_Auth
                            End If


                            'Check user has discount right.........
                            Sql = "select user_id from  FI_User_Rights_Master where user_id=" & XX_User_ID & " and right_Id =" & X_Right_Id

                            DTEmp = GetDataSet(Sql, SqlErr, "", True)

                            If DTEmp.Tables(0).Rows.Count = 0 Then
                                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry User has no right of Discount....!", "", True, 0, True)
                                MsgBoxThinkSoft.ShowDialog()
                                MsgBoxThinkSoft.Dispose()

                                Exit Sub
                            End If

                            Sql = "select Max_Disc_Per_Allowed from FI_USERMAST where User_ID= " & XX_User_ID

                            DTEmp = GetDataSet(Sql, SqlErr, "", True)

                            If SqlErr.Trim <> "" Then
                                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, SqlErr, "", True, 0, True)
                                MsgBoxThinkSoft.ShowDialog()
                                MsgBoxThinkSoft.Dispose()
                            End If

                            If DTEmp.Tables(0).Rows.Count > 0 Then
                                If Not IsDBNull(DTEmp.Tables(0).Rows(0).Item(0)) Then
                                    If Val(DTEmp.Tables(0).Rows(0).Item(0)) > 0 Then
                                        ' The supervisor's limit is tested with the same rounded
                                        ' ratio as the first user's. A supervisor who is also over
                                        ' their limit sends the loop back for another code.
                                        If Math.Round(Math.Abs(XDISCount) / Math.Abs(Val(lbl_Gross_Value.Text.Trim.Replace(",", ""))), 2) > Val(DTEmp.Tables(0).Rows(0).Item(0).ToString.Trim / 100) Then
                                            MsgBox("Sorry discount limit is exceeding.......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                                            GoTo Get_Authorization

                                        Else
                                            ' Only an accepted supervisor is logged here, in
                                            ' addition to the access row written earlier.
                                            Sql = "insert into FI_Discount_Access_Records(user_id,ref_no,Action_DT,loc_code,unique_guid) values(" & XX_User_ID & "," & X_Invoice_No & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "','" & M_Company_Data.LOC_CODE.Trim.Replace("'", "''") & "','" & System.Guid.NewGuid().ToString("N") & "')"
                                            ExecuteSQL(Sql, SqlErr)
                                            GoTo Ext_Auth
                                        End If
                                    End If
                                End If
                            End If

                            GoTo Get_Authorization

                        End If
                    End If
                End If
            End If

        End If


' This is the final guard for both the direct and the authorized paths. The discount's magnitude
' may not exceed the gross magnitude, and using absolute values keeps return bills working.
Ext_Auth:

        If Math.Abs(Val(lbl_Gross_Value.Text.Trim.Replace(",", ""))) < Math.Abs(XDISCount) Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Discount Amount can not be Greater then bill Amount..!", "", True, 0, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Exit Sub
        End If


        ' A Rate_Decimal of 2 gives two places and any other value gives three, so 1234.5 becomes
        ' "1,234.50" or "1,234.500". The grid and all four labels are then passed to
        ' Calc_Total_Value_INVOICE.
        If M_Company_Data.Rate_Decimal = 2 Then
            lbl_Discount_Value.Text = Format(XDISCount, "##,###.00")
        Else
            lbl_Discount_Value.Text = Format(XDISCount, "##,###.000")
        End If
        Calc_Total_Value_INVOICE(fg1, lbl_Gross_Value, lbl_Net_Value, lbl_Discount_Value, lbl_TAX_Value)

    End Sub


    ''' <summary>
    ''' Prints the receipt for XX_Ref_no according to the station's ReceiptPrintFormat. The Design
    ''' and Crystal formats print, ClubLine only shows a notice, and any other value does nothing.
    ''' </summary>
    Public Sub M_Proc_Print_Receipt(ByVal XX_Ref_no As String)
        If M_FI_StationMaster.ReceiptPrintFormat.Trim = "Design" Then

            Dim rsSales_MAIN As New DataSet

            Dim Sql As String = ""
            Dim SqlErr As String = ""
            Dim DTEmp As DataSet

            ' Design printing refuses a company Rate_Decimal of zero or below.
            If Val(M_Company_Data.Rate_Decimal.ToString.Trim) <= 0 Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Rate Decimal Zero(0) not allowed for printing....!" & vbCrLf & "Please configure at Company Information.......!", "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()

                Exit Sub

            End If


            DTEmp = New DataSet
            ' The design must have at least one visible group-header field, ordered by F_TOP.
            ' Otherwise the user is asked to save a design first.
            Sql = "select * from FI_RECEIPT_FORMAT_DESIGN WHERE F_REPORT_PART='Grp_Header' AND F_VISIBLE='True' ORDER BY F_TOP"

            DTEmp = GetDataSet(Sql, SqlErr, "", True)

            If SqlErr.Trim <> "" Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, SqlErr, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()

                Exit Sub

            End If

            If DTEmp.Tables(0).Rows.Count = 0 Then
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Save First Receipt Design Format..........!", "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()

                Exit Sub

            End If

            DTEmp.Dispose()
            DTEmp = Nothing

            Dim sysCurrent_Printer As New PrinterSettings
            sysCurrent_Printer.PrinterName = M_FI_StationMaster.ReceiptPrinterName


            ' XXX_Invoice_No is module-level state and is assigned before printing on both the
            ' Design and Crystal paths. Only an invoice that has a row in FI_giishead_SETTLED goes
            ' on to print.
            XXX_Invoice_No = XX_Ref_no.Trim
            Sql = "select ref_no from FI_giishead_SETTLED where ref_no =" & Val(XXX_Invoice_No.Trim)
            rsSales_MAIN = GetDataSet(Sql, SqlErr, "", True)

            If SqlErr.Trim <> "" Then
                MsgBox(SqlErr, vbExclamation, M_MsgBox_Title)
                Exit Sub
            End If
            If rsSales_MAIN Is Nothing = True Then
                MsgBox("Sorry Record not Settled........!", vbOKOnly)
                Exit Sub
            End If

            If rsSales_MAIN.Tables(0).Rows.Count = 0 Then
                MsgBox("Sorry Invoice No : " & XXX_Invoice_No & " not available........!", vbExclamation, M_MsgBox_Title)
                Exit Sub
            End If

            rsSales_MAIN.Dispose()
            rsSales_MAIN = Nothing

            Dim pd As Printing.PrintDocument
            pd = New PrintDocument()
            pd.PrinterSettings.PrinterName = sysCurrent_Printer.PrinterName
            ' M_Proc_Print_Receipt_01 draws the pages for this document. The handler is removed
            ' again after Print returns normally.
            AddHandler pd.PrintPage, AddressOf M_Proc_Print_Receipt_01
            Try
                Dim p As Printing.PrintDocument
                p = New PrintDocument()
                p.Dispose()
                Dim Controler As StandardPrintController
                Controler = New StandardPrintController
                ' StandardPrintController sends the job without the printing-progress dialog that
                ' the default Windows Forms controller shows.
                pd.PrintController = Controler
                pd.Print()
            Catch ex As Exception
                Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
                MsgBoxThinkSoft.ShowDialog()
                MsgBoxThinkSoft.Dispose()
                pd.Dispose()
                Exit Sub
            End Try
            RemoveHandler pd.PrintPage, AddressOf M_Proc_Print_Receipt_01
            pd.Dispose()


        ElseIf M_FI_StationMaster.ReceiptPrintFormat = "Crystal" Then
            XXX_Invoice_No = XX_Ref_no.Trim
            ' The Crystal path skips the design and settlement checks and passes the invoice
            ' number with the "Receipt" kind.
            M_Proc_Print_Invoice_CRYSTAL(XXX_Invoice_No, "Receipt")
        ElseIf M_FI_StationMaster.ReceiptPrintFormat = "ClubLine" Then
            MsgBox("ClubLine Printing Mode Discontinued, Please goto Station Information and change to Design Printing Mode", MsgBoxStyle.Information)
        Else

        End If


    End Sub

End Module
