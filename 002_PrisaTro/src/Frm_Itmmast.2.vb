Imports C1.Win.C1FlexGrid
Partial Public Class Frm_Itmmast
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether price rows match by item code or by item name, then writes seven prices per row
    ''' into fi_itmmast.
    ''' </summary>
    Private Sub Cmd_Import_Price_Click(sender As Object, e As EventArgs)
        Dim X_Strsql As String = ""
        Dim X_EXIT_FALG As String = ""
        Dim X_ITEM_CD As String = ""
        Dim X_ITEM_DESC As String = ""
        Dim X_REMARKS As String = ""
        Dim X_sale_price As Double = 0
        Dim X_Dine_IN_Price As Double = 0
        Dim X_Counter_Price As Double = 0
        Dim X_Delivery_Price As Double = 0
        Dim X_Corporate_Price As Double = 0
        Dim X_Drive_Through_Price As Double = 0
        Dim X_Staff_Price As Double = 0
        Dim l_Row As Short

        Dim X_Combolist As New ArrayList
        X_Combolist.Add("Against Item Code")
        X_Combolist.Add("Against Item Name")
        Dim Frm As New Frm_Selection_From_Combo(Me.ToString.Trim, X_Combolist, "")
        Frm.ShowDialog()
        ' Only this exact text picks the code path; any other return, including closing the
        ' chooser without a choice, runs the by-name import.
        If Frm.X_Return_Text = "Against Item Code" Then
            X_Form_Import_SP_By_Code.ShowDialog()
            If X_Form_Import_SP_By_Code.X_Retutn_Value Then
                ' Row 0 is the header, so data starts at row 1. Rows with a blank column 0 are
                ' skipped.
                For l_Row = 1 To X_Form_Import_SP_By_Code.fg1.Rows.Count - 1
                    If M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 0).ToString.Trim <> "" Then
                        X_ITEM_CD = M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 0).ToString.Trim
                        ' Val reads only the leading number and always uses a period for decimals,
                        ' so "12.50abc" gives 12.5 and a blank cell sets that price to 0.
                        X_sale_price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 1).ToString.Trim)
                        X_Dine_IN_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 2).ToString.Trim)
                        X_Counter_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 3).ToString.Trim)
                        X_Delivery_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 4).ToString.Trim)
                        X_Corporate_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 5).ToString.Trim)
                        X_Drive_Through_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 6).ToString.Trim)
                        X_Staff_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Code.fg1.Rows(l_Row), 7).ToString.Trim)
                        Try
                            X_Strsql = "update fi_itmmast set "
                            X_Strsql += "  sale_price =" & X_sale_price
                            X_Strsql += " ,Dine_IN_Price =" & X_Dine_IN_Price
                            X_Strsql += " ,Counter_Price =" & X_Counter_Price
                            X_Strsql += " ,Delivery_Price =" & X_Delivery_Price
                            X_Strsql += " ,Corporate_Price =" & X_Corporate_Price
                            X_Strsql += " ,Drive_Through_Price =" & X_Drive_Through_Price
                            X_Strsql += " ,Staff_Price =" & X_Staff_Price
                            ' Doubling apostrophes keeps a code like A'1 inside the literal as
                            ' A''1.
                            X_Strsql += "  where ITEM_CD='" & X_ITEM_CD.Trim.Replace("'", "''") & "'"
                            ExecuteSQL(X_Strsql, X_EXIT_FALG)
                            ' ExecuteSQL reports failure through the flag string, so a non-empty
                            ' flag is raised here. The catch keeps the message and the loop goes
                            ' on to the next row.
                            If X_EXIT_FALG.Trim <> "" Then
                                Throw New System.Exception(X_EXIT_FALG)
                            End If
                        Catch ex As Exception
                            X_EXIT_FALG = ex.Message
                        End Try
                    End If
                Next
                ' Cutting to the header row clears this import, and growing back to 5000 leaves
                ' empty rows for the next one on the same reused form.
                X_Form_Import_SP_By_Code.fg1.Rows.Count = 1
                X_Form_Import_SP_By_Code.fg1.Rows.Count = 5000
                MsgBox("SuccessFully Updated......!", MsgBoxStyle.Information, M_MsgBox_Title)
            End If
        Else
            X_Form_Import_SP_By_Name.ShowDialog()
            If X_Form_Import_SP_By_Name.X_Retutn_Value Then
                ' Same layout as the by-code grid, but column 0 holds the item name.
                For l_Row = 1 To X_Form_Import_SP_By_Name.fg1.Rows.Count - 1
                    If M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 0).ToString.Trim <> "" Then
                        X_ITEM_DESC = M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 0).ToString.Trim
                        X_sale_price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 1).ToString.Trim)
                        X_Dine_IN_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 2).ToString.Trim)
                        X_Counter_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 3).ToString.Trim)
                        X_Delivery_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 4).ToString.Trim)
                        X_Corporate_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 5).ToString.Trim)
                        X_Drive_Through_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 6).ToString.Trim)
                        X_Staff_Price = Val(M_Proc_C1_Get_data_From_Cell(X_Form_Import_SP_By_Name.fg1.Rows(l_Row), 7).ToString.Trim)
                        Try
                            X_Strsql = "update fi_itmmast set "
                            X_Strsql += " sale_price =" & X_sale_price
                            X_Strsql += " ,Dine_IN_Price =" & X_Dine_IN_Price
                            X_Strsql += " ,Counter_Price =" & X_Counter_Price
                            X_Strsql += " ,Delivery_Price =" & X_Delivery_Price
                            X_Strsql += " ,Corporate_Price =" & X_Corporate_Price
                            X_Strsql += " ,Drive_Through_Price =" & X_Drive_Through_Price
                            X_Strsql += " ,Staff_Price =" & X_Staff_Price
                            ' Every item whose description matches gets these prices, so duplicate
                            ' names are all updated.
                            X_Strsql += " where ITEM_DESC='" & X_ITEM_DESC.Trim.Replace("'", "''") & "'"
                            ExecuteSQL(X_Strsql, X_EXIT_FALG)
                            If X_EXIT_FALG.Trim <> "" Then
                                Throw New System.Exception(X_EXIT_FALG)
                            End If
                        Catch ex As Exception
                            X_EXIT_FALG = ex.Message
                        End Try
                    End If
                Next
                X_Form_Import_SP_By_Name.fg1.Rows.Count = 1
                X_Form_Import_SP_By_Name.fg1.Rows.Count = 5000
                MsgBox("SuccessFully Updated......!", MsgBoxStyle.Information, M_MsgBox_Title)
            End If
        End If
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the trimmed TAX_Country from the first company row. It returns "" after showing the
    ''' error when the query fails or finds no rows.
    ''' </summary>
    Private Function M_Get_TAX_Country() As String
        Dim X_Strsql As String = ""
        Dim X_EXIT_FALG As String = ""
        Dim X_Dataset As New DataSet
        Try
            X_Strsql = "select TAX_Country from FI_Company_MASTER"
            X_Dataset = GetDataSet(X_Strsql, X_EXIT_FALG, "", True)
            If X_Dataset.Tables(0).Rows.Count = 0 Then
                Throw New System.Exception("Record not found")
            End If
        Catch ex As Exception
            Dim MsgFrom As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.ToString.Trim, "", True)
            MsgFrom.ShowDialog()
            MsgFrom.Dispose()
            Return ""
        End Try
        ' X_Strsql is reused to hold the result.
        X_Strsql = X_Dataset.Tables(0).Rows(0).Item(0).ToString.Trim
        X_Dataset.Dispose()
        X_Dataset = Nothing
        Return X_Strsql
    End Function
End Class
