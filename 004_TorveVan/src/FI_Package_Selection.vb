' Lets a user pick one of a customer's active package services from a grid, or browse that
' customer's package history. Load runs FillData, which lists package detail rows that are within
' their start and end dates and still have uses left, and fills the summary labels. Process asks
' for confirmation, then sets XXSelected and hides the form, so a caller that opened it with
' ShowDialog can read XXSelected and the grid's current row afterwards. The history button
' combines package headers and completed services into one list shown in a help form.
Option Explicit On


Public Class FI_Package_Selection
    ''' <summary>
    ''' Customer whose packages are listed; both queries filter on it.
    ''' </summary>
    Dim XXCustomerID As Long
    ''' <summary>
    ''' Only becomes True after a confirmed Process, so closing via Exit or an empty list leaves it
    ''' False.
    ''' </summary>
    Public XXSelected As Boolean = False
    Public Sub New(ByVal XCustomerID As Long)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XXCustomerID = XCustomerID

    End Sub

    ''' <summary>
    ''' The grid is filled before Resize_Form runs on the form.
    ''' </summary>
    Private Sub FI_Package_Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillData()
        Resize_Form(Me)

    End Sub
    Private Sub FillData()
        Dim X_MsgResult As String = ""
        Dim MyDs As New DataSet
        Dim MyStr As String = ""
        MyStr = "select "
        MyStr &= " a.PackageID"
        MyStr &= ",a.RecordID"
        MyStr &= ",a.itemID"
        ' Each row's service name comes from the item master by item ID, and this column header is
        ' what Process reads the chosen name from.
        MyStr &= ",(select item_desc from fi_itmmast where itemid=a.itemID) as [Select Service]"
        MyStr &= ",ServiceCount as [TotalService]"
        ' For example, ServiceCount 10 with ServiceCount_Done 4 gives AvailableService 6.
        MyStr &= ",(ServiceCount-ServiceCount_Done) as [AvailableService]"
        MyStr &= ",ServiceCount_Done"
        MyStr &= ",b.EndDate"
        ' Detail and header are joined on both loc_code and RecordID.
        MyStr &= " from fi_package_trans_detail a ,  fi_package_trans_header b  "
        MyStr &= " where a.loc_code = b.loc_code "
        MyStr &= " and a.RecordID= b.RecordID "
        MyStr &= " and a.RecordID in (select RecordID from fi_package_trans_header "
        MyStr &= "      where  CustomerID=" & CStr(XXCustomerID)
        ' SQL Server uses getdate() and the other database uses now(); with the StartDate test,
        ' this keeps only packages whose date window includes the current moment.
        If M_MS_Sql_Database = True Then
            MyStr &= "      and enddate >= getdate() "
        Else
            MyStr &= "      and enddate >= now() "
        End If
        If M_MS_Sql_Database = True Then
            MyStr &= "      and StartDate <= getdate() "
        Else
            MyStr &= "      and StartDate <= now() "
        End If

        ' A package whose done count has reached its total is left out, so a row with 10 of 10
        ' used never appears.
        MyStr &= "      and ServiceCount_Done < ServiceCount)"

        MyDs = GetDataSet(MyStr, X_MsgResult, "", True)

        ' With no active package rows, the form offers the history and then ends its dialog inside
        ' Load, so XXSelected stays False (disposed there, its ShowDialog would throw).
        If MyDs.Tables(0).Rows.Count = 0 Then
            Dim MsgBox_Obj As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry No any Pending items from Pakcage, Do you want to see History........!", "YesNo", True, 0, True)


            MsgBox_Obj.ShowDialog()
            If MsgBox_Obj.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then
                Cmd_Mb_Trans_Details_Click(Nothing, Nothing)
            End If
            MsgBox_Obj.Dispose()

            fg1.Clear()
            Me.DialogResult = DialogResult.Cancel

            Exit Sub
        Else
            fg1.DataSource = MyDs.Tables(0)

            ' These columns stay in the data source for the labels but are hidden from the user.
            fg1.Cols(fg1.Cols.IndexOf("PackageID")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("ItemID")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("TotalService")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("AvailableService")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("ServiceCount_Done")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("EndDate")).Visible = False
            M_Proc_Fg_Beautification(fg1, True)

            ' Every column is set read-only after beautification, so the grid serves only for
            ' choosing a row.
            For I As Short = 0 To fg1.Cols.Count - 1
                fg1.Cols(I).AllowEditing = False
            Next
            fg1.Font = New Drawing.Font("Arial", 12, FontStyle.Bold)

            ' The summary labels show the first row's figures, not those of whichever row the user
            ' later selects.
            lbl_ServiceAvailable_Value.Text = MyDs.Tables(0).Rows(0).Item("AvailableService").ToString.Trim
            lbl_ServiceCount_Value.Text = MyDs.Tables(0).Rows(0).Item("TotalService").ToString.Trim
            lbl_ServiceUtilized_Value.Text = MyDs.Tables(0).Rows(0).Item("ServiceCount_Done").ToString.Trim
            Lbl_Expiry_Date.Text = Format(CDate(MyDs.Tables(0).Rows(0).Item("EndDate")), "dd-MMM-yyyy")
        End If
    End Sub
    Private Sub Cmd_MB_Process_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Process.Click
        Dim XItemName As String = ""

        ' A row count of 1 is treated as having no service rows to choose from.
        If fg1.Rows.Count = 1 Then
            MsgBox("Sorry no service found........!", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        ' The name comes from the grid's current row, which is the row being confirmed.
        XItemName = fg1(fg1.Row, fg1.Cols.IndexOf("Select Service")).ToString.Trim
        Dim MsgBox_Obj As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to go for Service : " & XItemName & "  ......?", "YesNo", True, 0, True)


        MsgBox_Obj.ShowDialog()
        Select Case MsgBox_Obj.X_Return_Value
            ' Only a return value of 1 records the selection and hides the form; any other answer
            ' keeps it open for another choice.
            Case 1
                XXSelected = True
                Me.Hide()

        End Select
        Me.Cmd_MB_Process.BaseColor = System.Drawing.Color.SpringGreen
    End Sub

    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        ' Hides without touching XXSelected, so the caller sees no selection.
        Me.Hide()
    End Sub

    Private Sub Lbl_Expiry_Date_Click(sender As Object, e As EventArgs) Handles Lbl_Expiry_Date.Click

    End Sub

    Private Sub Cmd_Mb_Trans_Details_Click(sender As Object, e As EventArgs) Handles Cmd_Mb_Trans_Details.Click
        Dim MysqlPreference As String = ""
        Dim MyDs As New DataSet
        Dim X_MsgResult As String = ""

        Dim Str_temp_Name As String = ""


        ' Temporary table name, generated from the user's first name with a "PackPend" tag.
        Str_temp_Name = M_Proc_Generate_Temp_File_Name(M_User_First_Name, True, "PackPend")

        If M_MS_Sql_Database = True Then
            ' Header rows get a label holding the purchase date range; style 106 on SQL Server and
            ' the format pattern elsewhere both yield day, month name and year.
            MysqlPreference = "select 'Package Purchased : ' + CONVERT(varchar(25),StartDate,106) + ' - ' + CONVERT(varchar(25),EndDate,106) as [ItemName] "
        Else
            MysqlPreference = "select 'Package Purchased : ' + format(StartDate,'dd-MMM-yyyy') + ' - ' + format(EndDate,'dd-MMM-yyyy') as [ItemName] "
        End If


        MysqlPreference &= ",InvoiceNo"
        MysqlPreference &= ",RecordDate"
        MysqlPreference &= ",PackageID"
        MysqlPreference &= ",SalePrice"
        ' OrgRate and a blank-padded SP are placeholders so this branch matches the union's second
        ' branch column for column.
        MysqlPreference &= ",0 As [OrgRate] "
        MysqlPreference &= ",'          ' as [SP] "
        MysqlPreference &= ",(select FName from fi_caller_master where CallerIDNumber=a.CustomerID) as [CustomerName]"

        If M_MS_Sql_Database = True Then
            ' On SQL Server the INTO placed in the first select stores the whole union result in
            ' the temporary table.
            MysqlPreference &= " into " & Str_temp_Name
        End If
        MysqlPreference &= " from FI_Package_Trans_Header a where CustomerID=" & CStr(XXCustomerID)


        MysqlPreference &= " union all "
        MysqlPreference &= " select   (select ITEM_DESC from FI_Itmmast where ItemID=a.ItemID) As [ItemName] "
        MysqlPreference &= ",InvoiceNo"
        MysqlPreference &= ",InvoiceDate"
        MysqlPreference &= ",PackageID "
        ' Completed services carry a sale price of 0, so only header rows show what the package
        ' cost.
        MysqlPreference &= ",0"
        MysqlPreference &= ",(select Sale_Price from FI_Itmmast where ItemID=a.ItemID) As [OrgRate] "
        MysqlPreference &= ",(Select First_name from FI_Service_Provider where Service_Provider_ID  = a.ServiceID) as [SP] "
        MysqlPreference &= ",(select FName from fi_caller_master where CallerIDNumber=a.CustomerID) as [CustomerName]"

        MysqlPreference &= " from FI_Package_Trans_Detail_Done a  where CustomerID=" & CStr(XXCustomerID)

        If M_MS_Sql_Database = True Then
            ' On SQL Server the union is executed to fill the temporary table, which is then read
            ' back sorted by customer, package and invoice; elsewhere the union is read directly
            ' without that ordering.
            ExecuteSQL(MysqlPreference, X_MsgResult)
            MysqlPreference = "select * from " & Str_temp_Name & " order by CustomerName,PackageID,InvoiceNo"
        End If


        MyDs = GetDataSet(MysqlPreference, X_MsgResult, "", True)


        ' The temporary table is dropped after the data set has already been loaded into memory.
        MysqlPreference = "drop table " & Str_temp_Name
        ExecuteSQL(MysqlPreference, X_MsgResult)

        If MyDs.Tables(0).Rows.Count = 0 Then
            MsgBox("Sorry record not found", MsgBoxStyle.Information, M_MsgBox_Title)
            Exit Sub
        End If
        ' The loaded history data set is handed to the help form to display.
        Dim Objt_Forms As New Frm_Help("List of Utilized Services", MysqlPreference, Nothing, Nothing, Me, MyDs, "NA")
        Objt_Forms.ShowDialog()

        Objt_Forms.Dispose()


        MyDs.Dispose()

        ' The button colour changes after the history has been viewed.
        Me.Cmd_Mb_Trans_Details.BaseColor = System.Drawing.Color.IndianRed

    End Sub
End Class
