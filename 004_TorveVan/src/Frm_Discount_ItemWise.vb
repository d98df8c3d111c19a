''' <summary>
''' Item-wise discount of a saved bill: a discount percentage per line lowers that line's Rate below
''' its Org_Rate (the reports count Org_Rate - Rate as item-wise discount). XX_Change_Rate_YN is
''' True once a changed rate is saved.
''' </summary>
Public Class Frm_Discount_ItemWise
    Public XX_Change_Rate_YN As Boolean = False
    Dim XX_Invoice_No As Long
    Dim XX_User_ID As Integer
    ''' <summary>
    ''' The highest percentage the authorising user may give on a line; 0 is no limit.
    ''' </summary>
    Dim XX_Max_Disc_Per As Double = 0
    Dim X_Ds As DataSet

    Public Sub New(ByVal X_Invoice_No As Long, ByVal X_User_ID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Invoice_No = X_Invoice_No
        XX_User_ID = X_User_ID
    End Sub

    Private Sub Frm_Discount_ItemWise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        lbl_Caption.Text = "Item Wise Discount, Bill No : " & XX_Invoice_No
        ' User 1 has no limit, as in M_Proc_Discount.
        If XX_User_ID <> 1 Then
            Dim X_User As DataSet = GetDataSet_With_Parameters("select Max_Disc_Per_Allowed from FI_USERMAST where User_ID=?", X_Error, XX_User_ID)
            If X_User IsNot Nothing Then
                If X_User.Tables(0).Rows.Count > 0 Then XX_Max_Disc_Per = Val(X_User.Tables(0).Rows(0).Item(0).ToString)
            End If
        End If
        X_Ds = GetDataSet_With_Parameters("select Record_No,ITEM_CD as [Code],ITEM_DESC as [Name],QTY as [Qty],org_Rate as [Org_Rate],Rate from FI_GIISFTR where REF_NO=? order by Record_No", X_Error, XX_Invoice_No)
        If X_Ds Is Nothing Then Exit Sub
        X_Ds.Tables(0).Columns.Add("Disc_Per", GetType(Double))
        X_Ds.Tables(0).Columns.Add("New_Rate", GetType(Double))
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            ' Lines saved before Org_Rate existed take their rate as the original.
            If Val(X_Row.Item("Org_Rate").ToString) = 0 Then X_Row.Item("Org_Rate") = Val(X_Row.Item("Rate").ToString)
            X_Row.Item("New_Rate") = Val(X_Row.Item("Rate").ToString)
            X_Row.Item("Disc_Per") = Disc_Per_Of(X_Row)
        Next
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.Font = New Font("Arial", 12, FontStyle.Bold)
        For X_Col As Integer = 0 To fg1.Cols.Count - 1
            fg1.Cols(X_Col).AllowEditing = (fg1.Cols(X_Col).Name = "Disc_Per")
        Next
        fg1.Cols(fg1.Cols.IndexOf("Record_No")).Visible = False
        fg1.Cols(fg1.Cols.IndexOf("Rate")).Visible = False
        fg1.Cols(fg1.Cols.IndexOf("Name")).Width = 220
        Main.Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Sets the current line's percentage and its new rate; a percentage outside 0 to 100 or above
    ''' the user's limit is refused and the line keeps its rate.
    ''' </summary>
    Private Sub Apply_Disc_Per(ByVal X_Grid_Row As Integer, ByVal X_Disc_Per As Double)
        Dim X_Row As DataRow = X_Ds.Tables(0).DefaultView(X_Grid_Row - fg1.Rows.Fixed).Row
        Dim X_Message As String = ""
        If X_Disc_Per < 0 Or X_Disc_Per > 100 Then X_Message = "Discount percentage must be from 0 to 100......!"
        If XX_Max_Disc_Per > 0 And X_Disc_Per > XX_Max_Disc_Per Then X_Message = "Sorry maximum Discount allowed : " & XX_Max_Disc_Per & "%"
        If X_Message <> "" Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Message, "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            X_Row.Item("New_Rate") = Val(X_Row.Item("Rate").ToString)
            X_Disc_Per = Disc_Per_Of(X_Row)
        Else
            X_Row.Item("New_Rate") = Math.Round(Val(X_Row.Item("Org_Rate").ToString) * (1 - X_Disc_Per / 100), M_Company_Data.Rate_Decimal)
        End If
        X_Row.Item("Disc_Per") = X_Disc_Per
    End Sub

    ''' <summary>
    ''' The line's saved discount in percent: 25 for Rate 75 against Org_Rate 100.
    ''' </summary>
    Private Function Disc_Per_Of(ByVal X_Row As DataRow) As Double
        If Val(X_Row.Item("Org_Rate").ToString) = 0 Then Return 0
        Return Math.Round((1 - Val(X_Row.Item("Rate").ToString) / Val(X_Row.Item("Org_Rate").ToString)) * 100, 2)
    End Function

    Private Sub fg1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg1.AfterEdit
        If fg1.Row < fg1.Rows.Fixed Then Exit Sub
        Apply_Disc_Per(fg1.Row, Val(fg1(fg1.Row, fg1.Cols.IndexOf("Disc_Per")).ToString))
    End Sub

    Private Sub Cmd_MB_Disc_Per_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Disc_Per.Click
        If fg1.Row < fg1.Rows.Fixed Then Exit Sub
        Dim X_Input As New Frm_Multi_Qty("Discount % For : " & fg1(fg1.Row, fg1.Cols.IndexOf("Name")).ToString.Trim, Val(fg1(fg1.Row, fg1.Cols.IndexOf("Disc_Per")).ToString), False)
        X_Input.ShowDialog()
        If X_Input.XX_Entered_String <> "" Then Apply_Disc_Per(fg1.Row, Val(X_Input.XX_Entered_String))
        X_Input.Dispose()
    End Sub

    ''' <summary>
    ''' Writes each changed rate. The line's rate parts with and without tax and its tax amounts
    ''' follow the rate in the same proportion.
    ''' </summary>
    Private Sub Cmd_MB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save.Click
        Dim X_Error As String = ""
        If X_Ds Is Nothing Then Exit Sub
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            Dim X_Old_Rate As Double = Val(X_Row.Item("Rate").ToString)
            Dim X_New_Rate As Double = Val(X_Row.Item("New_Rate").ToString)
            If X_New_Rate <> X_Old_Rate Then
                Dim X_Factor As Double = If(X_Old_Rate = 0, 1, X_New_Rate / X_Old_Rate)
                ExecuteSQL_With_Parameters("update FI_GIISFTR set Rate=?,Rate_WOT=Rate_WOT*?,Rate_WTT=Rate_WTT*?,TAX1_RAmt=TAX1_RAmt*?,TAX2_RAmt=TAX2_RAmt*? where REF_NO=? and Record_No=?", X_Error, _
                                           X_New_Rate, X_Factor, X_Factor, X_Factor, X_Factor, XX_Invoice_No, X_Row.Item("Record_No"))
                If X_Error.Trim <> "" Then
                    Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
                    X_Msg.ShowDialog()
                    X_Msg.Dispose()
                    Exit Sub
                End If
                X_Row.Item("Rate") = X_New_Rate
                XX_Change_Rate_YN = True
            End If
        Next
        ' Hide keeps the instance, so XX_Change_Rate_YN stays readable.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Hide()
    End Sub
End Class
