Imports C1.Win.C1FlexGrid
Partial Public Class Frm_Itmmast
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks whether price rows match by item code or by item name, then writes seven prices per row
    ''' into fi_itmmast.
    ''' </summary>
    Private Sub Cmd_Import_Price_Click(sender As Object, e As EventArgs) Handles Cmd_Import_Price.Click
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
        ' The two sheets are made on first use and kept, so the next import starts from them.
        If X_Form_Import_SP_By_Code Is Nothing Then
            X_Grid_Column_Import_SP_BY_Code = "ITEM CODE:C;SALE PRICE:N;DINE IN:N;COUNTER:N;DELIVERY:N;CORPORATE:N;DRIVE THROUGH:N;STAFF:N"
            X_Grid_Column_Import_SP_BY_Name = X_Grid_Column_Import_SP_BY_Code.Replace("ITEM CODE:C", "ITEM NAME:C")
            X_Form_Import_SP_By_Code = New Frm_Import_Standard_Form("Import Sale Price By Item Code", X_Grid_Column_Import_SP_BY_Code, "Z00001" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12" & vbTab & "12")
            X_Form_Import_SP_By_Name = New Frm_Import_Standard_Form("Import Sale Price By Item Name", X_Grid_Column_Import_SP_BY_Name, "Chicken Birayani" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20" & vbTab & "20")
        End If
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

    Private Sub Show_Message(ByVal X_Message As String)
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the stock item with this code; False when there is none.
    ''' </summary>
    Private Function Fill_Item_Data(ByVal X_Item_Cd As String) As Boolean
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select ITEM_CD,ITEM_DESC,ITEM_DESC_SL,UNIT,AVG_COST from ITMMAST where ITEM_CD=@P1", X_Error, New List(Of Object) From {X_Item_Cd.Trim})
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Rows.Count = 0 Then Return False
        With X_Ds.Tables(0).Rows(0)
            TXT_ID.Text = .Item("ITEM_CD").ToString.Trim
            TXT_ITEM_DESC.Text = .Item("ITEM_DESC").ToString.Trim
            TXT_ITEM_DESC_SL.Text = .Item("ITEM_DESC_SL").ToString.Trim
            Cbo_Unit.Text = .Item("UNIT").ToString.Trim
            db_Item_Cost.Value = Val(.Item("AVG_COST").ToString)
        End With
        Return True
    End Function

    ''' <summary>
    ''' Picks a stock item from the list and shows it.
    ''' </summary>
    Private Sub Cmd_MB_Call_Item_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Call_Item_Help.Click
        Dim X_Picked As Array = Proc_Item_Help("", "", Cmd_MB_Call_Item_Help, "Items", False, False)
        If X_Picked Is Nothing OrElse X_Picked(0).ToString = "" Then Exit Sub
        Fill_Item_Data(X_Picked(0).ToString)
    End Sub

    Private Sub Cmd_MB_Call_Item_Help_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Cmd_MB_Call_Item_Help.KeyPress
        If e.KeyChar = vbCr Then Cmd_MB_Call_Item_Help_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter on a code shows that item, or the list when the code is not an item.
    ''' </summary>
    Private Sub TXT_ID_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TXT_ID.KeyPress
        If e.KeyChar <> vbCr Or TXT_ID.Text.Trim = "" Then Exit Sub
        If Fill_Item_Data(TXT_ID.Text) Then
            XX_SEND_KEY(sender, e)
        Else
            Cmd_MB_Call_Item_Help_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the item's picture from [Application Folder]\Pictures\Items\[item Code].jpg.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Dim X_File As String = IO.Path.Combine(Application.StartupPath, "Pictures", "Items", TXT_ID.Text.Trim & ".jpg")
        If IO.File.Exists(X_File) = False Then
            Show_Message("Image not found : " & X_File)
            Exit Sub
        End If
        Dim X_Form As New Form With {.Text = TXT_ITEM_DESC.Text, .StartPosition = FormStartPosition.CenterScreen}
        X_Form.Controls.Add(New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = Image.FromFile(X_File)})
        X_Form.ShowDialog()
        X_Form.Dispose()
    End Sub

    ''' <summary>
    ''' The hidden button leads to the price import, as Cmd_Import_Price does.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Cmd_Import_Price_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Imports a sheet of second-language names, matched on the item code or on the item name.
    ''' </summary>
    Private Sub Cmd_Update_Arabic_Name_By_Code_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_Update_Arabic_Name_By_Code.Click, Cmd_Update_Arabic_Name_By_Name.Click
        Dim X_By_Code As Boolean = sender Is Cmd_Update_Arabic_Name_By_Code
        Dim X_Form As New Frm_Import_Standard_Form("Second Language Names", IIf(X_By_Code, "ITEM CODE:C;SECOND NAME:C", "ITEM NAME:C;SECOND NAME:C"), IIf(X_By_Code, "R000001", "Rice") & vbTab & "اسم عربي")
        X_Form.ShowDialog()
        If X_Form.X_Retutn_Value Then
            Dim X_Error As String = "", X_Errors As String = ""
            For I As Integer = 1 To X_Form.fg1.Rows.Count - 1
                If M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0) = "" Then Exit For
                ExecuteSQL_With_Parameters("update ITMMAST set ITEM_DESC_SL=@P1 where " & IIf(X_By_Code, "ITEM_CD", "ITEM_DESC") & "=@P2", X_Error, New List(Of Object) From {
                    M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 1), M_Proc_C1_Get_data_From_Cell(X_Form.fg1.Rows(I), 0)})
                If X_Error.Trim <> "" Then X_Errors = X_Errors & vbCrLf & X_Error
            Next
            Show_Message(IIf(X_Errors = "", "SuccessFully Updated......!", X_Errors.Trim))
        End If
        X_Form.Dispose()
    End Sub

    Private Sub Db_Rate_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Db_Rate.GotFocus
        Db_Rate.Select(0, Db_Rate.Text.Length)
    End Sub

    ''' <summary>
    ''' Entering the detail goes to the item code first.
    ''' </summary>
    Private Sub GrpBox_Form_Detial_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GrpBox_Form_Detial.Enter
        If TXT_ID.Text.Trim = "" And TXT_ITEM_DESC.Text.Trim = "" Then TXT_ID.Focus()
    End Sub

    Private Sub Label7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label7.Click
        cbo_change_rate_allow.Focus()
    End Sub

    Private Sub TS_Menu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TS_Menu.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then TXT_ID.Focus()
    End Sub

    ''' <summary>
    ''' The hidden box is last in the tab order: focus goes round to the item code.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.GotFocus
        TXT_ID.Focus()
    End Sub
End Class
