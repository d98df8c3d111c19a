''' <summary>
''' A small master kept as the rows of a grid (drivers, staff, table groups, other providers):
''' rows are added in the blank row at the foot of the grid, changed in place or deleted with the Delete key; Save
''' hands each added, changed and deleted row to the master's own save routine (ADD, MODIFY,
''' DELETE), which checks it, and shows what the routine answered. The key column is given by the
''' routine.
''' </summary>
Public Class Frm_Master_Data_Grid

    Public Delegate Function Save_Row(ByVal X_Action As String, ByVal X_Row As DataRow, ByRef X_Result As String) As Boolean

    Dim XX_Select As String
    Dim XX_Values() As Object
    Dim XX_Key As String
    Dim XX_Save As Save_Row
    Dim XX_Table As DataTable

    ''' <summary>
    ''' X_Select lists the rows, with X_Values for its "?" marks in order.
    ''' </summary>
    Public Sub New(ByVal X_Caption As String, ByVal X_Select As String, ByVal X_Key As String, ByVal X_Save As Save_Row, ByVal ParamArray X_Values() As Object)
        InitializeComponent()
        Me.Text = X_Caption
        XX_Select = X_Select
        XX_Values = X_Values
        XX_Key = X_Key
        XX_Save = X_Save
        Fill_Data()
    End Sub

    Private Sub Fill_Data()
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(XX_Select, X_Error, XX_Values)
        If X_Ds Is Nothing Then Exit Sub
        XX_Table = X_Ds.Tables(0)
        ' Mono's grid loses what is typed into its own new row, so a new row is a blank row of the
        ' table at the foot of the grid, left out of the save while it stays blank.
        XX_Table.Rows.Add()
        Dg_Data.AllowUserToAddRows = False
        Dg_Data.DataSource = XX_Table
        Dg_Data.Columns(XX_Key).ReadOnly = True
    End Sub

    Private Sub Cmd_MB_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Save.Click
        If XX_Table Is Nothing Then Exit Sub
        Dg_Data.EndEdit()
        ' The row being edited reaches the table only once its edit is ended.
        Me.BindingContext(XX_Table).EndCurrentEdit()
        Dim X_Actions As New Dictionary(Of DataRowState, String) From {{DataRowState.Added, "ADD"}, {DataRowState.Modified, "MODIFY"}, {DataRowState.Deleted, "DELETE"}}
        Dim X_Messages As String = ""
        Dim X_Rows As Integer = 0
        For Each X_Row As DataRow In XX_Table.Rows
            If X_Row.RowState = DataRowState.Added AndAlso X_Row.ItemArray.All(Function(X_Value) (X_Value & "").ToString.Trim = "") Then Continue For
            If X_Actions.ContainsKey(X_Row.RowState) Then
                Dim X_Result As String = ""
                XX_Save(X_Actions(X_Row.RowState), X_Row, X_Result)
                If X_Result.Trim <> "" Then X_Messages = X_Messages & X_Result.Trim & vbCrLf
                X_Rows += 1
            End If
        Next
        If X_Rows = 0 Then Exit Sub
        If X_Messages = "" Then X_Messages = "SuccessFully Saved......!"
        Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, X_Messages.Trim, "", True, 0, True)
        X_MsgBox.ShowDialog()
        X_MsgBox.Dispose()
        Fill_Data()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        Me.Close()
    End Sub

End Class
