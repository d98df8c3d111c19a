''' <summary>
''' Tries the station's PLU (weighing-scale bar code) settings on a scanned or typed code: shows
''' the item code, amount, weight and rate parts cut from it by the start and length pairs given,
''' and the item, quantity and price the sale screen reads from it (Get_Item_Code_From_PLU_Standard).
''' A part whose start or length is 0 is not used and stays empty.
''' </summary>
Public Class Frm_Test_PLU_Item_Code
    Dim XX_Start(3) As Short
    Dim XX_Length(3) As Short

    Public Sub New(ByVal X_Item_Cd_Start As Short, ByVal X_Item_Cd_Length As Short, ByVal X_Amount_Start As Short, ByVal X_Amount_Length As Short,
                   ByVal X_Weight_Start As Short, ByVal X_Weight_Length As Short, ByVal X_Rate_Start As Short, ByVal X_Rate_Length As Short)
        InitializeComponent()
        XX_Start = {X_Item_Cd_Start, X_Amount_Start, X_Weight_Start, X_Rate_Start}
        XX_Length = {X_Item_Cd_Length, X_Amount_Length, X_Weight_Length, X_Rate_Length}
        Dim X_Labels() As Label = {Lbl_Item_Cd, Lbl_Amount, Lbl_Weight, Lbl_Rate}
        For I As Integer = 0 To 3
            X_Labels(I).Text = X_Labels(I).Text.Replace(" :", "") & " (" & XX_Start(I) & "," & XX_Length(I) & ") :"
        Next
    End Sub

    Private Sub Cmd_MB_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Test.Click
        Dim X_Code As String = Txt_PLU_Code.Text.Trim
        Dim X_Parts() As TextBox = {Txt_Item_Cd, Txt_Amount, Txt_Weight, Txt_Rate}
        For I As Integer = 0 To 3
            X_Parts(I).Text = ""
            If XX_Start(I) > 0 And XX_Length(I) > 0 Then X_Parts(I).Text = Mid(X_Code, XX_Start(I), XX_Length(I))
        Next

        Dim X_Item_Cd As String = ""
        Dim X_Price As Double = 0
        Dim X_Qty As Double = 0
        Dim X_Item_Desc As String = ""
        Dim X_ItemID As Long = 0
        Get_Item_Code_From_PLU_Standard(X_Code, X_Item_Cd, X_Price, X_Qty, X_Item_Desc, X_ItemID)
        Txt_Item_Desc.Text = X_Item_Desc
        Txt_Qty.Text = X_Qty.ToString
        Txt_Price.Text = X_Price.ToString
        If X_Item_Desc = "" Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Item not found for this code........!", "", True, 0, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
        End If
        Txt_PLU_Code.Focus()
    End Sub

    Private Sub Txt_PLU_Code_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_PLU_Code.KeyDown
        ' A scanner ends the code with Enter.
        If e.KeyCode = Keys.Enter Then Cmd_MB_Test.PerformClick()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
