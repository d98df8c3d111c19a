' Maintains the settings that link a POS location code to a location, document templates, parties,
' ledger accounts, currency, cost centre, branch and fifteen payment-method accounts, for sale,
' purchase and purchase-return postings. The Load handler fills every lookup combo, adds the fixed
' Yes/No choices, lists the saved links in the grid, and renames the fifteen payment labels from
' FI_Payment_Method_Master. Make_DataSet reads the entry controls into a one-row DataSet, so it
' relies on Load having bound the combos first. Check_Data validates the POS location code and the
' sale conversion factor and collects messages in its ByRef string.
Imports System.Data.SqlClient
Partial Public Class Frm_FI_POS_Configuration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Combos are filled before anything reads them. Each fill call names a lookup key and a target
    ''' combo. The same key is reused across the sale, purchase and purchase-return sections, so
    ''' matching fields in the three sections offer the same lists.
    ''' </summary>
    Private Sub Frm_FI_POS_Configuration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sale and FI sale templates come from different lookup keys, so the two template combos
        ' can hold different lists even though both are sale-side fields.
        Call M_Proc_Fill_Combo_Box("REFNORECORD_DO", Cbo_Sale_Template_Code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("REFNORECORD_SALE", Cbo_FI_Sale_Template_Code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("REFNORECORD_PURCHASE", Cbo_Purchase_Template_Code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("REFNORECORD_PURCHASE_RETURN", Cbo_Purchase_Return_Template_Code, 2, Nothing)
        ' All three location combos use LOC_MASTER. A change to that lookup affects the sale,
        ' purchase and purchase-return location choices together.
        Call M_Proc_Fill_Combo_Box("LOC_MASTER", Cbo_Ixbevo_Loc_Code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("LOC_MASTER", Cbo_Ixbevo_Loc_Code_PURCHASE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("LOC_MASTER", Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN, 2, Nothing)

        ' The sale party draws from the debtor list. The purchase and purchase-return parties both
        ' draw from the creditor list.
        Call M_Proc_Fill_Combo_Box("PTMAST_DEBTOR", Cbo_Party_Cd, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_CREDITOR", Cbo_Party_Cd_PURCHASE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_CREDITOR", Cbo_Party_Cd_PURCHASE_RETURN, 2, Nothing)

        ' Credit_to and Credit_to_CORPORATE share the PTMAST_SALE list, as do the other channel
        ' credit combos filled further down.
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_CORPORATE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CURRENCYMAST", Cbo_curr_code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CURRENCYMAST", Cbo_curr_code_PURCHASE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CURRENCYMAST", Cbo_curr_code_PURCHASE_RETURN, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("TBL_BRANCH_MASTER", Cbo_Branch_code, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("TBL_BRANCH_MASTER", Cbo_Branch_code_PURCHASE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("TBL_BRANCH_MASTER", Cbo_Branch_code_PURCHASE_RETURN, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("COSTCENTER_MASTER", Cbo_COST_CODE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("COSTCENTER_MASTER", Cbo_COST_CODE_PURCHASE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("COSTCENTER_MASTER", Cbo_COST_CODE_PURCHASE_RETURN, 2, Nothing)

        ' Fifteen payment combos share one account list. Each maps to the PAYnn column of the same
        ' number in Make_DataSet, and to lbl_PAYnn, which is renamed below from the payment method
        ' table.
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY01, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY02, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY03, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY04, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY05, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY06, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY07, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY08, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY09, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY10, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY11, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY12, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY13, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY14, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("CASH_AND_BANK_ACCOUNT", CBO_PAY15, 2, Nothing)

        ' The remaining sale-channel credit accounts (counter, delivery, dine-in, DRIVERTH, staff)
        ' get the same PTMAST_SALE list as Credit_to.
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_COUNTER, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_DELIVERY, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_DINEIN, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_DRIVERTH, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PTMAST_SALE", Cbo_Credit_to_STAFF, 2, Nothing)


        ' Purchase debit and purchase-return credit each use their own lookup key, unlike the
        ' sale-side credit combos.
        Call M_Proc_Fill_Combo_Box("PURCHASE_DEBIT_TO", Cbo_Debit_to_PURCAHSE, 2, Nothing)
        Call M_Proc_Fill_Combo_Box("PURCHASE_CREDIT_TO", Cbo_Credit_to_PURCAHSE_RETURN, 2, Nothing)

        ' The items are plain strings, and Make_DataSet stores .Text, so the saved value is
        ' literally "Yes" or "No", or "" if nothing was chosen. DropDownList stops the user typing
        ' any other value.
        Cbo_Item_Consumption.Items.Add("Yes")
        Cbo_Item_Consumption.Items.Add("No")
        Cbo_Item_Consumption.DropDownStyle = ComboBoxStyle.DropDownList

        Cbo_Generate_Sale_Invoice.Items.Add("Yes")
        Cbo_Generate_Sale_Invoice.Items.Add("No")
        Cbo_Generate_Sale_Invoice.DropDownStyle = ComboBoxStyle.DropDownList

        ' The grid is loaded after the form is resized.
        Call Resize_Form(Me)
        Call Fill_Data_IN_Grid()

        ' Only the sale conversion factor box is formatted here. Check_Data also checks only this
        ' box, not the purchase or purchase-return conversion factors.
        Call M_Proc_Format_NumericText(Db_Conv_Fac, 9999999999, 0, 5, "")

        Dim X_SqlStr_Check_Data, X_Result_Check_Data As String
        Dim X_DataSet_Check_Data As DataSet
        X_SqlStr_Check_Data = ""
        X_Result_Check_Data = ""
        X_DataSet_Check_Data = New DataSet
        ' Ordering by Code lets row index i be matched against code i+1 in the loop below.
        X_SqlStr_Check_Data = "select [Code],[Name] FROM  FI_Payment_Method_Master Order BY  [Code]"
        X_DataSet_Check_Data = GetDataSet(X_SqlStr_Check_Data, X_Result_Check_Data, "", True)
        ' With no payment methods, every lbl_PAYnn keeps its designer text.
        If X_DataSet_Check_Data.Tables(0).Rows.Count > 0 Then
            ' Every row is visited, but only indexes 0 to 14 have a label. Rows past the fifteenth
            ' are read and ignored.
            For i As Int16 = 0 To X_DataSet_Check_Data.Tables(0).Rows.Count - 1
                If (i = 0) Then
                    ' The trimmed Code string is compared with the number i+1, which makes VB
                    ' convert the string to a number, so "01" matches 1. A label changes only when
                    ' row i holds exactly code i+1. With codes 1, 2, 4: rows 0 and 1 set lbl_PAY01
                    ' and lbl_PAY02. Row 2 holds 4, which is not 3, so lbl_PAY03 keeps its old
                    ' text and code 4's name is shown nowhere.
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        ' A blank name leaves the label's existing text in place rather than
                        ' clearing it.
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY01.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 1) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY02.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 2) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY03.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 3) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY04.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 4) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY05.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 5) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY06.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 6) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY07.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 7) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY08.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 8) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY09.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                ' The same index-to-code rule applies to every slot. Here row 9 must hold code 10
                ' for lbl_PAY10 to change.
                If (i = 9) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY10.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 10) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY11.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 11) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY12.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
                If (i = 12) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY13.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If


                ' Slot 14 follows the same rule: row 13 with code 14 renames lbl_PAY14.
                If (i = 13) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY14.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If

                End If
                ' Row 14 with code 15 renames lbl_PAY15, the last label. There is no label for a
                ' sixteenth row.
                If (i = 14) Then
                    If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Code").ToString.Trim = i + 1 Then
                        If X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim <> "" Then
                            lbl_PAY15.Text = X_DataSet_Check_Data.Tables(0).Rows(i).Item("Name").ToString.Trim
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Lists the saved POS location links in fg1, one row per POS location. The grid only shows
    ''' them; the entry fields edit a link.
    ''' </summary>
    Private Sub Fill_Data_IN_Grid()
        Dim X_SqlStr As String = "select * from FI_POS_LOC_TO_IXBEVO_LOC_LINK order by Pos_Loc_Code"
        Dim X_Result As String = ""
        Dim X_DataSet As DataSet = GetDataSet(X_SqlStr, X_Result, "", True)
        ' A non-empty X_Result from GetDataSet is treated as failure. The method returns with the
        ' grid unchanged and shows no message.
        If X_Result.Trim <> "" Then Exit Sub
        ' The table is bound directly, and the query is select *, so the grid's columns follow the
        ' table's columns in whatever order the database returns them.
        fg1.DataSource = X_DataSet.Tables(0)
        ' Beautification runs before editing is disabled. The loop below then covers every column
        ' that exists after binding.
        M_Proc_Fg_Beautification(fg1, True)
        ' The loop index is Int16, so it is limited to 32767 columns.
        For J As Int16 = 0 To fg1.Cols.Count - 1
            fg1.Cols(J).AllowEditing = False
        Next
    End Sub

  
    ''' <summary>
    ''' Builds a dataset with one table, FI_POS_LOC_TO_IXBEVO_LOC_LINK, holding one row with a column
    ''' per screen field. Callers see exactly these table and column names.
    ''' </summary>
    Private Function Make_DataSet() As DataSet
        ' The table is built fresh on each call with no reference to the grid. The only source of
        ' data is the current state of the entry controls.
        Dim X_Data_Set As New DataSet
        Dim X_Data_Table As New DataTable("FI_POS_LOC_TO_IXBEVO_LOC_LINK")
        Dim X_Data_Column As DataColumn
        Dim X_Data_Row As DataRow
        '''''''''''''''Master Table
        X_Data_Column = New DataColumn("Pos_Loc_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Ixbevo_Loc_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Sale_Template_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Party_Cd", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_DINEIN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_COUNTER", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_DELIVERY", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_CORPORATE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_DRIVERTH", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_STAFF", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)



        X_Data_Column = New DataColumn("curr_code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)


        ' Conv_Fac is typed Decimal, while the purchase and purchase-return conversion columns
        ' below are Double. Each numeric box's Value is converted to its column's type when
        ' assigned.
        X_Data_Column = New DataColumn("Conv_Fac", GetType(System.Decimal))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("COST_CODE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Branch_code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("FI_Sale_Template_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Item_Cd", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY01", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY02", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY03", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY04", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY05", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY06", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY07", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY08", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY09", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY10", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY11", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY12", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY13", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY14", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("PAY15", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Item_Consumption", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Generate_Sale_Invoice", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Purchase_Template_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Party_Cd_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Debit_to_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)


        X_Data_Column = New DataColumn("curr_code_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)


        X_Data_Column = New DataColumn("Conv_Fac_PURCHASE", GetType(System.Double))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("COST_CODE_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Branch_code_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Ixbevo_Loc_Code_PURCHASE", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Purchase_Return_Template_Code", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Party_Cd_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Credit_to_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)


        X_Data_Column = New DataColumn("curr_code_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)


        X_Data_Column = New DataColumn("Conv_Fac_PURCHASE_RETURN", GetType(System.Double))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("COST_CODE_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Branch_code_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        X_Data_Column = New DataColumn("Ixbevo_Loc_Code_PURCHASE_RETURN", GetType(System.String))
        X_Data_Table.Columns.Add(X_Data_Column)

        ' NewRow gives a row with this table's schema. The row is not part of the table until
        ' Rows.Add near the end, so a failure while reading controls leaves nothing half-added.
        X_Data_Row = X_Data_Table.NewRow

        ' The POS location code is free text, trimmed. Check_Data is what rejects a blank value.
        X_Data_Row.Item("Pos_Loc_Code") = Txt_Pos_Loc_Code.Text.Trim

        ' SelectedValue.ToString requires a selection. Combos read without a guard, like this one,
        ' assume the fill call left a selected value. Only some fields below check Items.Count or
        ' Text first.
        X_Data_Row.Item("Ixbevo_Loc_Code") = Cbo_Ixbevo_Loc_Code.SelectedValue.ToString.Trim
        X_Data_Row.Item("Sale_Template_Code") = Cbo_Sale_Template_Code.SelectedValue.ToString.Trim
        ' The sale party is guarded by item count: an empty debtor list stores "" instead of
        ' reading SelectedValue.
        If Cbo_Party_Cd.Items.Count > 0 Then
            X_Data_Row.Item("Party_Cd") = Cbo_Party_Cd.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("Party_Cd") = ""
        End If

        ' The six channel credit fields each come from their own combo but share one source list,
        ' so the same account may be chosen for several channels.
        X_Data_Row.Item("Credit_to") = Cbo_Credit_to.SelectedValue.ToString.Trim

        X_Data_Row.Item("Credit_to_DINEIN") = Cbo_Credit_to_DINEIN.SelectedValue.ToString.Trim
        X_Data_Row.Item("Credit_to_COUNTER") = Cbo_Credit_to_COUNTER.SelectedValue.ToString.Trim
        X_Data_Row.Item("Credit_to_DELIVERY") = Cbo_Credit_to_DELIVERY.SelectedValue.ToString.Trim
        X_Data_Row.Item("Credit_to_CORPORATE") = Cbo_Credit_to_CORPORATE.SelectedValue.ToString.Trim
        X_Data_Row.Item("Credit_to_DRIVERTH") = Cbo_Credit_to_DRIVERTH.SelectedValue.ToString.Trim
        X_Data_Row.Item("Credit_to_STAFF") = Cbo_Credit_to_STAFF.SelectedValue.ToString.Trim

        ' The sale currency is stored from the combo's displayed Text, untrimmed. The purchase and
        ' purchase-return currencies below use trimmed Text. Neither uses SelectedValue.
        X_Data_Row.Item("curr_code") = Cbo_curr_code.Text
        ' Db_Conv_Fac.Value is stored as is. Only Check_Data enforces that it is above zero.
        X_Data_Row.Item("Conv_Fac") = Db_Conv_Fac.Value
        X_Data_Row.Item("COST_CODE") = Cbo_COST_CODE.SelectedValue.ToString.Trim
        X_Data_Row.Item("Branch_code") = Cbo_Branch_code.SelectedValue.ToString.Trim
        ' The FI sale template is stored separately from Sale_Template_Code, from its own combo
        ' and lookup.
        X_Data_Row.Item("FI_Sale_Template_Code") = Cbo_FI_Sale_Template_Code.SelectedValue.ToString.Trim
        ' Item_Cd is typed in by hand and is not checked against any list here.
        X_Data_Row.Item("Item_Cd") = Txt_Item_Cd.Text.Trim

        ' Each payment slot is guarded the same way: an empty account list stores "" instead of
        ' reading SelectedValue. A filled list with no selection is not covered by this check.
        If CBO_PAY01.Items.Count > 0 Then
            X_Data_Row.Item("PAY01") = CBO_PAY01.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY01") = ""
        End If
        If CBO_PAY02.Items.Count > 0 Then
            X_Data_Row.Item("PAY02") = CBO_PAY02.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY02") = ""
        End If
        If CBO_PAY03.Items.Count > 0 Then
            X_Data_Row.Item("PAY03") = CBO_PAY03.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY03") = ""
        End If
        If CBO_PAY04.Items.Count > 0 Then
            X_Data_Row.Item("PAY04") = CBO_PAY04.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY04") = ""
        End If
        If CBO_PAY05.Items.Count > 0 Then
            X_Data_Row.Item("PAY05") = CBO_PAY05.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY05") = ""
        End If
        If CBO_PAY06.Items.Count > 0 Then
            X_Data_Row.Item("PAY06") = CBO_PAY06.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY06") = ""
        End If
        If CBO_PAY07.Items.Count > 0 Then
            X_Data_Row.Item("PAY07") = CBO_PAY07.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY07") = ""
        End If
        If CBO_PAY08.Items.Count > 0 Then
            X_Data_Row.Item("PAY08") = CBO_PAY08.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY08") = ""
        End If
        If CBO_PAY09.Items.Count > 0 Then
            X_Data_Row.Item("PAY09") = CBO_PAY09.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY09") = ""
        End If
        If CBO_PAY10.Items.Count > 0 Then
            X_Data_Row.Item("PAY10") = CBO_PAY10.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY10") = ""
        End If
        If CBO_PAY11.Items.Count > 0 Then
            X_Data_Row.Item("PAY11") = CBO_PAY11.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY11") = ""
        End If
        If CBO_PAY12.Items.Count > 0 Then
            X_Data_Row.Item("PAY12") = CBO_PAY12.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY12") = ""
        End If
        If CBO_PAY13.Items.Count > 0 Then
            X_Data_Row.Item("PAY13") = CBO_PAY13.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY13") = ""
        End If

        ' Slots 14 and 15 follow the same guard as slots 1 to 13.
        If CBO_PAY14.Items.Count > 0 Then
            X_Data_Row.Item("PAY14") = CBO_PAY14.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY14") = ""
        End If
        If CBO_PAY15.Items.Count > 0 Then
            X_Data_Row.Item("PAY15") = CBO_PAY15.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("PAY15") = ""
        End If
        ' These two fields store the Yes/No text added in Load, trimmed, and "" when nothing was
        ' picked.
        X_Data_Row.Item("Item_Consumption") = Cbo_Item_Consumption.Text.Trim
        X_Data_Row.Item("Generate_Sale_Invoice") = Cbo_Generate_Sale_Invoice.Text.Trim

        ' Unlike the party below, the purchase template is read without a guard, so it needs a
        ' selected value.
        X_Data_Row.Item("Purchase_Template_Code") = Cbo_Purchase_Template_Code.SelectedValue.ToString.Trim

        ' The purchase party is guarded by its displayed Text, not by item count. Blank text
        ' stores "" without reading SelectedValue.
        If Cbo_Party_Cd_PURCHASE.Text <> "" Then
            X_Data_Row.Item("Party_Cd_PURCHASE") = Cbo_Party_Cd_PURCHASE.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("Party_Cd_PURCHASE") = ""
        End If

        ' Debit_to_PURCHASE is read from Cbo_Debit_to_PURCAHSE, which Load fills with the
        ' PURCHASE_DEBIT_TO lookup.
        X_Data_Row.Item("Debit_to_PURCHASE") = Cbo_Debit_to_PURCAHSE.SelectedValue.ToString.Trim

        X_Data_Row.Item("curr_code_PURCHASE") = Cbo_curr_code_PURCHASE.Text.Trim
        ' The purchase conversion factor is stored in a Double column, and no check on it is
        ' shown.
        X_Data_Row.Item("Conv_Fac_PURCHASE") = Db_Conv_Fac_PURCHASE.Value
        X_Data_Row.Item("COST_CODE_PURCHASE") = Cbo_COST_CODE_PURCHASE.SelectedValue.ToString.Trim
        X_Data_Row.Item("Branch_code_PURCHASE") = Cbo_Branch_code_PURCHASE.SelectedValue.ToString.Trim
        X_Data_Row.Item("Ixbevo_Loc_Code_PURCHASE") = Cbo_Ixbevo_Loc_Code_PURCHASE.SelectedValue.ToString.Trim

        ' The purchase-return fields follow the same pattern as the purchase fields above:
        ' template, party, account, currency by Text, conversion factor, cost centre, branch and
        ' location.
        X_Data_Row.Item("Purchase_Return_Template_Code") = Cbo_Purchase_Return_Template_Code.SelectedValue.ToString.Trim

        If Cbo_Party_Cd_PURCHASE.Text <> "" Then
            X_Data_Row.Item("Party_Cd_PURCHASE_RETURN") = Cbo_Party_Cd_PURCHASE_RETURN.SelectedValue.ToString.Trim
        Else
            X_Data_Row.Item("Party_Cd_PURCHASE_RETURN") = ""
        End If

        ' The purchase-return credit account comes from Cbo_Credit_to_PURCAHSE_RETURN, which Load
        ' fills with the PURCHASE_CREDIT_TO lookup.
        X_Data_Row.Item("Credit_to_PURCHASE_RETURN") = Cbo_Credit_to_PURCAHSE_RETURN.SelectedValue.ToString.Trim

        X_Data_Row.Item("curr_code_PURCHASE_RETURN") = Cbo_curr_code_PURCHASE_RETURN.Text.Trim
        ' The purchase-return conversion factor goes to a Double column, as the purchase one does.
        X_Data_Row.Item("Conv_Fac_PURCHASE_RETURN") = Db_Conv_Fac_PURCHASE_RETURN.Value
        X_Data_Row.Item("COST_CODE_PURCHASE_RETURN") = Cbo_COST_CODE_PURCHASE_RETURN.SelectedValue.ToString.Trim
        X_Data_Row.Item("Branch_code_PURCHASE_RETURN") = Cbo_Branch_code_PURCHASE_RETURN.SelectedValue.ToString.Trim
        X_Data_Row.Item("Ixbevo_Loc_Code_PURCHASE_RETURN") = Cbo_Ixbevo_Loc_Code_PURCHASE_RETURN.SelectedValue.ToString.Trim

        ' The row is added to the table, and then the table to the DataSet. Callers therefore
        ' always get exactly one table with exactly one row.
        X_Data_Table.Rows.Add(X_Data_Row)
        X_Data_Set.Tables.Add(X_Data_Table)

        Return X_Data_Set
    End Function
    ''' <summary>
    ''' Returns True only when no messages were collected. X_Result should be empty on entry: a
    ''' blank POS code replaces its text, but otherwise any text passed in is kept and makes the
    ''' result False.
    ''' </summary>
    Private Function Check_Data(ByRef X_Result As String) As Boolean

        ' Message one is set by assignment, so it replaces any earlier text. It ends with a line
        ' break so a second message starts on a new line.
        If Txt_Pos_Loc_Code.Text.Trim = "" Then
            X_Result = "Please enter POS Location Code.........!" & vbCrLf
        End If

        ' Zero or a negative value fails, and the message is appended. For example, a blank code
        ' with factor 0 gives both messages and returns False. Code "A1" with factor 0.5 leaves
        ' X_Result empty and returns True.
        If Db_Conv_Fac.Value <= 0 Then
            X_Result = X_Result & "Invalid Conversion Factor......"
        End If

        ' Trim means a result holding only spaces or line breaks still counts as valid.
        If X_Result.Trim = "" Then
            Check_Data = True
        Else
            Check_Data = False
        End If

    End Function
End Class
