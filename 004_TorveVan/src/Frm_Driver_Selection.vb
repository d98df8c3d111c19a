''' <summary>
''' Driver picker for delivery (3) and corporate (4) bills, in the shape of Frm_Counter_Selection:
''' one button per active driver, green while the driver has open bills of that order type.
''' XX_Selected_Counter is the driver's code, "-1111" for no driver, or "" after LogOut.
''' </summary>
Public Class Frm_Driver_Selection
    Dim X_Button() As ThinkSoftLib001.ThinkSoftLib001
    Public XX_Selected_Counter As String = ""
    Dim XX_Order_Type As Integer

    Public Sub New(ByVal X_Order_Type As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Order_Type = X_Order_Type
    End Sub

    Private Sub Frm_Driver_Selection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Driver()
        Main.Resize_Form(Me)
        Me.Text = Me.Text & " User : " & M_User_First_Name
    End Sub

    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag holds the driver code. Hide keeps the instance, so XX_Selected_Counter stays
        ' readable after the form leaves the screen.
        XX_Selected_Counter = sender.tag.ToString.Trim
        Me.Hide()
    End Sub

    Private Sub Fill_Driver()
        Dim X_Error As String = ""
        Dim dsDriver As DataSet = GetDataSet_With_Parameters("select Code,Driver_Name from FI_Driver_Master where Active_InActive=? order by Driver_Name", X_Error, "Active")
        If dsDriver Is Nothing Then Exit Sub
        Dim dsfill As DataSet = GetDataSet_With_Parameters("select distinct D_C_P_REF_NO from FI_GIISHEAD where OrderType=?", X_Error, XX_Order_Type)
        If dsfill Is Nothing Then Exit Sub
        Dim X_Open_Drivers As New List(Of String)
        For Each X_Row As DataRow In dsfill.Tables(0).Rows
            X_Open_Drivers.Add(X_Row.Item(0).ToString.Trim)
        Next

        Pnl_Tables.Controls.Clear()
        ' Slots 1 up hold buttons and slot 0 stays empty, as in Frm_Counter_Selection.
        X_Button = New ThinkSoftLib001.ThinkSoftLib001(dsDriver.Tables(0).Rows.Count) {}
        Dim X_Font As Font = New Font("Arial", 12.0F, FontStyle.Bold)
        For X_Sno As Integer = 1 To dsDriver.Tables(0).Rows.Count
            Dim X_Driver_Code As String = dsDriver.Tables(0).Rows(X_Sno - 1).Item("Code").ToString.Trim
            X_Button(X_Sno) = New ThinkSoftLib001.ThinkSoftLib001()
            X_Button(X_Sno).Width = 105
            X_Button(X_Sno).Height = 80
            ' Six buttons per row; the 107 and 82 steps are the button size plus a 2 pixel gap.
            X_Button(X_Sno).Left = ((X_Sno - 1) Mod 6) * 107
            X_Button(X_Sno).Top = ((X_Sno - 1) \ 6) * 82
            X_Button(X_Sno).TabStop = False
            X_Button(X_Sno).Text = dsDriver.Tables(0).Rows(X_Sno - 1).Item("Driver_Name").ToString.Trim
            X_Button(X_Sno).Font = X_Font
            X_Button(X_Sno).Tag = X_Driver_Code
            X_Button(X_Sno).ForeColor = Color.Green
            If X_Open_Drivers.Contains(X_Driver_Code) Then
                X_Button(X_Sno).BaseColor = Color.Green
                X_Button(X_Sno).ForeColor = Color.White
            End If
            AddHandler X_Button(X_Sno).Click, AddressOf Button_Action
            Pnl_Tables.Controls.Add(X_Button(X_Sno))
        Next
    End Sub

    Private Sub Cmd_MB_No_Driver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_No_Driver.Click
        ' M_Proc_Invoice turns -1111 into "0", a bill with no driver.
        XX_Selected_Counter = "-1111"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        M_Delivery_Logut = True
        XX_Selected_Counter = ""
        Me.Hide()
    End Sub
End Class
