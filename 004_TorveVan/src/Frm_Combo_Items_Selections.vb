''' <summary>
''' Picks the components of a combo item, step by step (FI_Combo_Items_Relation.Step_No): the items
''' of one step are the choices for it, and a step with one item is taken as it is. fg1 holds the
''' chosen components (Code, Name, Name_Display, ITEMID, Service_Provider_Require, Qty); after Exit
''' it holds none.
''' </summary>
Public Class Frm_Combo_Items_Selections
    Dim XX_ComboID As Long
    Dim XX_Combo_Qty As Double
    Dim XX_Language_ID As Integer
    Dim X_Relation As DataTable
    Dim X_Selected As DataTable
    Dim X_Steps As New List(Of Integer)
    Dim X_Step_Index As Integer = 0

    Public Sub New(ByVal X_ComboID As Long, ByVal X_Combo_Name As String, ByVal X_Combo_Qty As Double, ByVal X_Bill_No As String, ByVal X_Bill_Date As String, ByVal X_Pax As String, ByVal X_Station_ID As String, ByVal X_User_Name As String, ByVal X_Tables As String, ByVal X_Language_ID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_ComboID = X_ComboID
        XX_Combo_Qty = X_Combo_Qty
        XX_Language_ID = X_Language_ID
        lbl_Combo.Text = X_Combo_Name & "  x " & X_Combo_Qty
        lbl_Bill.Text = "Bill : " & X_Bill_No & "  " & X_Bill_Date & "  " & X_Tables & "  PAX : " & X_Pax & "  Station : " & X_Station_ID & "  User : " & X_User_Name
    End Sub

    Private Sub Frm_Combo_Items_Selections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        X_Selected = New DataTable("Combo_Items")
        For Each X_Col As String In New String() {"Code", "Name", "Name_Display", "ITEMID", "Service_Provider_Require"}
            X_Selected.Columns.Add(X_Col, GetType(String))
        Next
        X_Selected.Columns.Add("Qty", GetType(Double))
        fg1.DataSource = X_Selected
        fg1.AllowEditing = False
        fg1.Cols(fg1.Cols.IndexOf("Name")).Width = 250

        Dim X_Str As String = "select a.Step_No,a.Qty,b.ItemID,b.ITEM_CD,b.ITEM_DESC,b.ITEM_DESC_SL,b.Service_Provider_Require"
        X_Str = X_Str & " from FI_Combo_Items_Relation a,FI_ITMMAST b where a.ItemID=b.ItemID and a.ComboID=? order by a.Step_No,a.OrderBy"
        Dim X_Ds As DataSet = GetDataSet_With_Parameters(X_Str, X_Error, XX_ComboID)
        If X_Ds Is Nothing Then Exit Sub
        X_Relation = X_Ds.Tables(0)
        For Each X_Row As DataRow In X_Relation.Rows
            If Not X_Steps.Contains(Val(X_Row.Item("Step_No").ToString)) Then X_Steps.Add(Val(X_Row.Item("Step_No").ToString))
        Next
        Main.Resize_Form(Me)
        Show_Step()
    End Sub

    ''' <summary>
    ''' Shows the choices of the current step as buttons; a step with a single item is added at once.
    ''' </summary>
    Private Sub Show_Step()
        Pnl_Items.Controls.Clear()
        If X_Step_Index >= X_Steps.Count Then
            lbl_Step.Text = "All steps selected, press OK......"
            Exit Sub
        End If
        Dim X_Choices() As DataRow = X_Relation.Select("Step_No=" & X_Steps(X_Step_Index))
        If X_Choices.Length = 1 Then
            Add_Item(X_Choices(0))
            Exit Sub
        End If
        lbl_Step.Text = "Step " & (X_Step_Index + 1) & " of " & X_Steps.Count & " : please select"
        For I As Integer = 0 To X_Choices.Length - 1
            Dim X_Button As New ThinkSoftLib001.ThinkSoftLib001()
            X_Button.Width = 150
            X_Button.Height = 70
            ' Four choices to a row.
            X_Button.Left = (I Mod 4) * 155
            X_Button.Top = (I \ 4) * 75
            X_Button.Radius = 10
            X_Button.BaseColor = Color.SteelBlue
            X_Button.ForeColor = Color.White
            X_Button.Font = New Font("Arial", 11.0F, FontStyle.Bold)
            X_Button.TabStop = False
            X_Button.Text = Item_Name(X_Choices(I))
            X_Button.Tag = X_Choices(I)
            AddHandler X_Button.Click, AddressOf Button_Action
            Pnl_Items.Controls.Add(X_Button)
        Next
    End Sub

    ''' <summary>
    ''' The second-language name when a language other than the first is chosen and the item has one.
    ''' </summary>
    Private Function Item_Name(ByVal X_Row As DataRow) As String
        If XX_Language_ID > 1 And X_Row.Item("ITEM_DESC_SL").ToString.Trim <> "" Then Return X_Row.Item("ITEM_DESC_SL").ToString.Trim
        Return X_Row.Item("ITEM_DESC").ToString.Trim
    End Function

    Private Sub Button_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Add_Item(CType(sender.Tag, DataRow))
    End Sub

    ''' <summary>
    ''' Adds the item at its combo quantity times the combo's quantity, then moves to the next step.
    ''' </summary>
    Private Sub Add_Item(ByVal X_Row As DataRow)
        X_Selected.Rows.Add(X_Row.Item("ITEM_CD").ToString.Trim, X_Row.Item("ITEM_DESC").ToString.Trim, Item_Name(X_Row), _
                            X_Row.Item("ItemID").ToString.Trim, X_Row.Item("Service_Provider_Require").ToString.Trim, _
                            Val(X_Row.Item("Qty").ToString) * XX_Combo_Qty)
        X_Step_Index = X_Step_Index + 1
        Show_Step()
    End Sub

    Private Sub Cmd_MB_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Reset.Click
        X_Selected.Rows.Clear()
        X_Step_Index = 0
        Show_Step()
    End Sub

    Private Sub Cmd_MB_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_OK.Click
        If X_Step_Index < X_Steps.Count Then
            Dim X_Msg As New MsgBoxThinkSoft(M_MsgBox_Title, "Please select item for step " & (X_Step_Index + 1) & "......!", "", True, 0, True)
            X_Msg.ShowDialog()
            X_Msg.Dispose()
            Exit Sub
        End If
        ' Hide keeps the instance, so the caller can read fg1.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected.Rows.Clear()
        Me.Hide()
    End Sub
End Class
