' A form that shows which service packages a customer has bought and which services have been used
' under each one. The constructor looks up the customer by caller number, or by first name when
' the number is not positive, preselects that customer and locks the customer combo. After a
' customer is picked through the selection dialog, that customer's packages fill the second combo.
' Changing the package selection fills the header labels and then the grid of services already
' used. Every query goes through Main.GetDataSet, and each one is built by joining strings with
' the IDs and names.
Imports C1.Win.C1FlexGrid

Public Class FI_Package_Trans_History
    ''' <summary>
    ''' Int16, so the customer number can be at most 32767. It is set only when a lookup finds a
    ''' matching row, and stays 0 otherwise.
    ''' </summary>
    Private XX_CustomerID As Int16
    Private XX_CustomerName As String

    Public Sub New(ByVal X_CustomerID As Int16, ByVal X_CustomerName As String)
        InitializeComponent()
        Dim Mysql As String = ""
        Dim MyEr As String = ""
        Dim DsGetPoint As New DataSet
        XX_CustomerID = 0
        XX_CustomerName = ""
        ' A positive number takes priority. The name search runs only when the number is 0 or
        ' negative, and it is skipped entirely when the name is blank.
        If X_CustomerID > 0 Then 'Check caller id is not 0
            Mysql = "select Fname,CallerID from fi_caller_master where CallerIDNumber=" & X_CustomerID 'Check with customer id
            DsGetPoint = Main.GetDataSet(Mysql, MyEr, "", True)
            If DsGetPoint.Tables(0).Rows.Count = 0 Then 'Cannot find record with given ID
                MsgBox("Record not found.......!", vbExclamation, General_Variables.M_MsgBox_Title)
            Else
                XX_CustomerID = X_CustomerID
                ' The stored name joins Fname and CallerID with a comma, not the dash that the
                ' Load query uses for combo items.
                XX_CustomerName = DsGetPoint.Tables(0).Rows(0)(0).ToString.Trim & "," & DsGetPoint.Tables(0).Rows(0)(1).ToString.Trim
            End If
        Else
            If X_CustomerName.Trim <> "" Then
                ' Single quotes are doubled so the name stays inside the SQL literal, e.g. O'Brien
                ' becomes 'O''Brien'.
                Mysql = "select Fname,CallerID,CallerIDNumber from fi_caller_master where Fname=" & "'" & X_CustomerName.Trim.Replace("'", "''") & "'" 'Check with customer name
                DsGetPoint = Main.GetDataSet(Mysql, MyEr, "", True)
                If DsGetPoint.Tables(0).Rows.Count = 0 Then 'Cannot find record with given name
                    MsgBox("Record not found.......!", vbExclamation, General_Variables.M_MsgBox_Title)
                Else
                    ' When several callers share the same Fname, the first returned row supplies
                    ' the number. The text is converted to Int16 implicitly.
                    XX_CustomerID = DsGetPoint.Tables(0).Rows(0)(2).ToString.Trim
                    XX_CustomerName = X_CustomerName.Trim
                End If
            End If
        End If
        If XX_CustomerID > 0 Then
            Cbo_Customers.SelectedValue = XX_CustomerID
        End If
        ' The combo is disabled whether or not a match was found. After this, the customer can be
        ' changed only through Cmd_MB_Select_Cust.
        Cbo_Customers.Enabled = False
    End Sub
    ''' <summary>
    ''' Load runs after the constructor. Because it refills Cbo_Customers and then selects value 1,
    ''' it replaces any customer the constructor selected.
    ''' </summary>
    Private Sub FI_Package_Trans_History_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        lbl_End_Date.Text = ""
        lbl_Invoice_No.Text = ""
        lbl_Price.Text = ""
        lbl_Service_Count.Text = ""
        lbl_Service_Count_DONE.Text = ""
        lbl_Start_Date.Text = ""
        lbl_Available_Service.Visible = False
        Call Main.Resize_Form(Me)

        Cbo_Customers.Font = New System.Drawing.Font("Arial", 20, FontStyle.Bold)
        Cbo_Purchased_Package_Ag_Customer.Font = New System.Drawing.Font("Arial", 20, FontStyle.Bold)

        'Fill Customers
        Main.M_Proc_Fill_Combo_Box("select CallerIDNumber as [Code],rtrim(ltrim(Fname)) + '-' + rtrim(ltrim(CallerID)) as [Name]  from fi_caller_master order by fname,CallerID", Cbo_Customers, 1, Nothing)

        ' Value 1 is the CallerIDNumber column (aliased Code) of the fill query.
        If Cbo_Customers.Items.Count > 0 Then
            Cbo_Customers.SelectedValue = 1
        End If
    End Sub

    ''' <summary>
    ''' Only the panels' enabled state changes here. The labels, the package combo and the grid keep
    ''' their contents.
    ''' </summary>
    Private Sub Cmd_MB_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Reset.Click
        Pnl_Customer.Enabled = True
        Pnl_Purchased_Package_Ag_Customer.Enabled = False
        Cmd_MB_Reset.BaseColor = Color.Gold

    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    Private Sub Load_Customer_Packages(ByVal xCustomerID As Int16)
        Dim Mysql As String = ""
        Dim MyEr As String = ""
        Dim DsGetPoint As New DataSet
        ' The two branches build the same "description-date" item text. SQL Server uses style 106
        ' of convert; the other engine uses format with dd-MMM-yyyy.
        If General_Variables.M_MS_Sql_Database = True Then
            ' Newest purchases come first, so the first entry in the combo is the latest package.
            Mysql = "select (select item_desc from fi_itmmast where itemid = a.PackageID) + '-' + convert(varchar(25),RecordDate,106) as [Name],RecordID as [Code] from FI_Package_Trans_Header a where CustomerID=" & xCustomerID & " order by RecordDate desc"
        Else
            Mysql = "select (select item_desc from fi_itmmast where itemid = a.PackageID) + '-' + format(RecordDate,'dd-MMM-yyyy') as [Name],RecordID as [Code] from FI_Package_Trans_Header a where CustomerID=" & xCustomerID & " order by RecordDate desc"
        End If
        DsGetPoint = Main.GetDataSet(Mysql, MyEr, "", True)
        ' When nothing is found, the package combo is cleared and its panel is disabled, so the
        ' customer panel stays the only active one.
        If DsGetPoint.Tables(0).Rows.Count = 0 Then 'No package purchased by this customer
            Cbo_Purchased_Package_Ag_Customer.DataSource = Nothing
            Pnl_Customer.Enabled = True
            Pnl_Purchased_Package_Ag_Customer.Enabled = False

            MsgBox("Sorry no any Package purchased..............!", vbInformation, General_Variables.M_MsgBox_Title)
        Else
            Cbo_Purchased_Package_Ag_Customer.DataSource = DsGetPoint.Tables(0)
            ' These column indexes follow the SELECT order: column 0 is Name (the display text)
            ' and column 1 is Code (the RecordID passed on to Show_Package_Details).
            Cbo_Purchased_Package_Ag_Customer.ValueMember = DsGetPoint.Tables(0).Columns(1).ColumnName
            Cbo_Purchased_Package_Ag_Customer.DisplayMember = DsGetPoint.Tables(0).Columns(0).ColumnName
            DsGetPoint.Dispose()
        End If
    End Sub
    Private Sub Show_Package_Details(ByVal xRecordID As Int16)
        Dim Mysql As String = ""
        Dim MyEr As String = ""
        Dim DsGetPoint As New DataSet
        Mysql = "select "
        Mysql += " StartDate"
        Mysql += ",Enddate"
        Mysql += ",SalePrice"
        Mysql += ",ServiceCount"
        Mysql += ",ServiceCount_Done"
        Mysql += ",InvoiceNo "
        Mysql += " from FI_Package_Trans_Header a"
        Mysql = Mysql & " where RecordID=" & xRecordID
        DsGetPoint = Main.GetDataSet(Mysql, MyEr, "", True)
        If DsGetPoint.Tables(0).Rows.Count > 0 Then
            ' CType to Date fails on a null date. That exception reaches the empty Catch in the
            ' combo handler, so none of the labels after this line are updated.
            lbl_Start_Date.Text = Format(CType(DsGetPoint.Tables(0).Rows(0).Item("StartDate"), Date), "dd-MMM-yyyy")
            lbl_End_Date.Text = Format(CType(DsGetPoint.Tables(0).Rows(0).Item("Enddate"), Date), "dd-MMM-yyyy")
            lbl_Price.Text = DsGetPoint.Tables(0).Rows(0).Item("SalePrice").ToString.Trim
            lbl_Service_Count.Text = DsGetPoint.Tables(0).Rows(0).Item("ServiceCount").ToString.Trim
            lbl_Service_Count_DONE.Text = DsGetPoint.Tables(0).Rows(0).Item("ServiceCount_Done").ToString.Trim
            lbl_Invoice_No.Text = DsGetPoint.Tables(0).Rows(0).Item("InvoiceNo").ToString.Trim
            lbl_Available_Service.Visible = True
            ' & binds more loosely than -, so the subtraction happens first: ServiceCount 10 and
            ' ServiceCount_Done 3 give "Available Service : 7".
            lbl_Available_Service.Text = "Available Service : " & Val(DsGetPoint.Tables(0).Rows(0).Item("ServiceCount")) - Val((DsGetPoint.Tables(0).Rows(0).Item("ServiceCount_Done")))
        Else
            lbl_Start_Date.Text = ""
            lbl_End_Date.Text = ""
            lbl_Price.Text = ""
            lbl_Service_Count.Text = ""
            lbl_Service_Count_DONE.Text = ""
            lbl_Invoice_No.Text = ""
            lbl_Available_Service.Text = ""
            lbl_Available_Service.Visible = False
        End If
        ' The package panel is enabled and the grid is reloaded whether or not a header row was
        ' found.
        Pnl_Purchased_Package_Ag_Customer.Enabled = True
        DsGetPoint.Dispose()
        Call Load_Services_Done(xRecordID)
    End Sub
    Private Sub Load_Services_Done(ByVal xRecordID As Int16)
        Dim Mysql As String = ""
        Dim MyEr As String = ""
        Dim DsGetPoint As New DataSet
        Mysql = "select "
        ' The correlated subqueries supply the service description and the provider's first name.
        ' Each is null when no matching master row exists.
        Mysql += " (select item_desc from fi_itmmast where itemid=a.ItemID) as [Service]"
        Mysql += ",(select First_name from fi_service_provider where Service_Provider_ID=a.ServiceID) as [Provider]"
        Mysql += ",InvoiceNo"
        Mysql += ",InvoiceDate"
        Mysql += " from FI_Package_Trans_Detail_done a "
        Mysql = Mysql & " where RecordID = " & xRecordID
        DsGetPoint = Main.GetDataSet(Mysql, MyEr, "", True)
        ' The grid is bound before the shared beautification step runs, and the font is set last,
        ' after that step.
        fg1.DataSource = DsGetPoint.Tables(0)
        Main.M_Proc_Fg_Beautification(Me.fg1, True)
        fg1.Font = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
    End Sub

    Private Sub Cbo_Customers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Customers.SelectedIndexChanged

    End Sub

    Private Sub Cbo_Purchased_Package_Ag_Customer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Purchased_Package_Ag_Customer.SelectedIndexChanged
        Try
            ' SelectedValue is converted to Int16 on the call. Any failure in the conversion, the
            ' queries or the label filling is swallowed, leaving whatever was shown before.
            Call Show_Package_Details(Cbo_Purchased_Package_Ag_Customer.SelectedValue)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmd_MB_Select_Cust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Select_Cust.Click
        Dim XReturnCustomerID As Int16 = 0
        ' ShowDialog blocks until the dialog closes, and the entered text is read from its
        ' XX_Entered_String before the dialog is disposed.
        Dim My_FORM As Frm_Select_Customer = New Frm_Select_Customer("Plese Select Customer", 0, "", "")
        My_FORM.ShowDialog()
        ' Text whose Val is not positive, such as blank or non-numeric input, leaves the ID at 0
        ' and skips the rest.
        If Val(My_FORM.XX_Entered_String.Trim) > 0 Then
            XReturnCustomerID = My_FORM.XX_Entered_String.Trim
        End If
        My_FORM.Dispose()
        If XReturnCustomerID > 0 Then
            ' Each combo item is indexed by position: the first field is compared with the ID as
            ' text, and the second field becomes the displayed text.
            For Each objItem In Cbo_Customers.Items
                If objItem(0).ToString = XReturnCustomerID.ToString.Trim Then
                    Cbo_Customers.SelectedValue = objItem(0).ToString.Trim
                    Cbo_Customers.SelectedText = objItem(1).ToString.Trim
                    Cbo_Customers.Text = objItem(1).ToString.Trim
                    Exit For
                End If
            Next
            ' Packages are loaded for the entered ID even when no combo item matched it.
            Load_Customer_Packages(XReturnCustomerID.ToString.Trim)
        End If
        Cmd_MB_Select_Cust.BaseColor = Color.Gold
    End Sub
End Class
