''' <summary>
''' Lists the open delivery bills of one driver (or, with a customer ID, the open corporate bills of
''' that customer) with a tick box each. After Process, XX_To_Be_Processed is True and the ticked rows
''' of fg1 (column 1) are the bills the cashier settles in full.
''' </summary>
Public Class Frm_Selection_Bill_For_Receipt_Against_Driver
    Public XX_To_Be_Processed As Boolean = False
    Dim XX_Driver_Name As String
    Dim XX_Corp_CustomerID As Long
    Dim X_Ds As DataSet

    ''' <summary>
    ''' X_Driver_Name is the driver's name as the bill list shows it ("" for bills with no driver);
    ''' a non-zero X_Corp_CustomerID selects that corporate customer's bills instead.
    ''' </summary>
    Public Sub New(ByVal X_Driver_Name As String, ByVal X_Corp_CustomerID As Long)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Driver_Name = X_Driver_Name.Trim
        XX_Corp_CustomerID = X_Corp_CustomerID
    End Sub

    Private Sub Frm_Selection_Bill_For_Receipt_Against_Driver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        Dim X_Str As String = "select REF_NO as [Invoice No],Net_Amount as [Net Amount],Driver_Name as [Driver]"
        X_Str = X_Str & ",(select FName from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [CName]"
        X_Str = X_Str & ",(select Addl1 from FI_Caller_Master where CallerIDNumber=a.CustomerID) as [Addl1]"
        X_Str = X_Str & ",REF_DATE as [Date] from FI_giishead a"
        If XX_Corp_CustomerID <> 0 Then
            lbl_Caption.Text = "Corporate Customer Bills"
            X_Ds = GetDataSet_With_Parameters(X_Str & " where OrderType=4 and CustomerID=? order by REF_NO", X_Error, XX_Corp_CustomerID)
        Else
            lbl_Caption.Text = "Driver : " & XX_Driver_Name
            X_Ds = GetDataSet_With_Parameters(X_Str & " where OrderType=3 and coalesce(Driver_Name,'')=? order by REF_NO", X_Error, XX_Driver_Name)
        End If
        If X_Ds Is Nothing Then Exit Sub
        ' The tick box is the first column, so the caller finds it in fg1 column 1.
        X_Ds.Tables(0).Columns.Add("Select", GetType(Boolean)).SetOrdinal(0)
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            X_Row.Item("Select") = False
        Next
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.Font = New Font("Arial", 11, FontStyle.Bold)
        For X_Col As Integer = 0 To fg1.Cols.Count - 1
            fg1.Cols(X_Col).AllowEditing = (fg1.Cols(X_Col).Name = "Select")
        Next
        fg1.Cols(fg1.Cols.IndexOf("Net Amount")).Style.Format = M_Company_Data.Digit_Format
        Calc_Total()
        Main.Resize_Form(Me)
    End Sub

    Private Sub Calc_Total()
        Dim X_Total As Double = 0
        Dim X_Count As Integer = 0
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            If X_Row.Item("Select") = True Then
                X_Total = X_Total + Val(X_Row.Item("Net Amount").ToString)
                X_Count = X_Count + 1
            End If
        Next
        lbl_Total.Text = "Selected : " & X_Count & "   Total : " & FormatNumber(X_Total, M_Company_Data.Rate_Decimal, TriState.True)
    End Sub

    Private Sub fg1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fg1.AfterEdit
        Calc_Total()
    End Sub

    Private Sub Cmd_MB_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Select_All.Click
        If X_Ds Is Nothing Then Exit Sub
        ' Ticks every bill, or clears them all when all are ticked already.
        Dim X_All As Boolean = X_Ds.Tables(0).Select("[Select]=False").Length = 0
        For Each X_Row As DataRow In X_Ds.Tables(0).Rows
            X_Row.Item("Select") = Not X_All
        Next
        Calc_Total()
    End Sub

    Private Sub Cmd_MB_Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Process.Click
        If X_Ds Is Nothing OrElse X_Ds.Tables(0).Select("[Select]=True").Length = 0 Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select bill/s......!", "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            Exit Sub
        End If
        XX_To_Be_Processed = True
        ' Hide keeps the instance, so the caller can read fg1 and XX_To_Be_Processed.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        XX_To_Be_Processed = False
        Me.Hide()
    End Sub
End Class
