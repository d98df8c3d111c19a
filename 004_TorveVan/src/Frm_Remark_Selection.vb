' Builds a list of remark items for the code and name passed in. On load, it fills Lst_From with
' items from fi_itmmast whose BAR_CODE_NON_BAR_CODE is not 'B', and it creates an empty
' Code/Name/ItemID table in XX_Selected_Item_DS. Add copies the chosen source row into that table,
' and Remove deletes the chosen row. The remark button appends free text under item code NA.
' Lst_To is rebound to the same table after each addition, and Cancel sets XX_Selected_Item_DS to
' Nothing.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Public Class Frm_Remark_Selection
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' This public dataset is the form's result. Add, Remove and the remark button all use
    ''' Tables(0), so Load must have created that table first.
    ''' </summary>
    Public XX_Selected_Item_DS As New DataSet
    Dim XX_Code As String = ""
    Dim XX_Name As String = ""
    ''' <summary>
    ''' Both values are trimmed and used only to build the window title.
    ''' </summary>
    Sub New(ByVal X_Code As String, ByVal X_Name As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Code = X_Code.Trim
        XX_Name = X_Name.Trim
        Me.Text = "Please Enter Remark / Note for " & XX_Name & " Code : " & XX_Code
    End Sub

    Private Sub Frm_Remark_Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        X_Str = "select item_cd as [Code],item_desc as [Name],ItemID "
        X_Str = X_Str & " from fi_itmmast "
        X_Str += " WHERE BAR_CODE_NON_BAR_CODE<>'B' "
        X_Str = X_Str & " ORDER BY item_desc "
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        ' No ValueMember is set, so SelectedValue returns the whole DataRowView, which the Add
        ' handler relies on.
        Lst_From.DataSource = X_Ds.Tables(0)
        Lst_From.DisplayMember = "Name"
        Dim XX_Dtt0 As New DataTable
        XX_Selected_Item_DS.Tables.Add(XX_Dtt0)
        XX_Selected_Item_DS.Tables(0).Columns.Add("Code", GetType(String))
        XX_Selected_Item_DS.Tables(0).Columns.Add("Name", GetType(String))
        XX_Selected_Item_DS.Tables(0).Columns.Add("ItemID", GetType(String))
        Lst_From.HorizontalScrollbar = True
        Lst_To.HorizontalScrollbar = True
        Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_Add_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Add.Click
        Dim XX_ArrayList As New ArrayList
        Try
            ' The row is read by position, 0 Code, 1 Name and 2 ItemID, matching the SELECT column
            ' order. If nothing is selected, the exception is caught and nothing happens.
            Dim XX_V As DataRowView = Lst_From.SelectedValue
            ' Duplicates are found by trimmed code, so a stored "A01" blocks adding "A01 " again.
            If Check_Data(XX_Selected_Item_DS.Tables(0), XX_V.Row(0).ToString.Trim) = True Then
                Dim X_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, "Already Added", "", True, 0, True)
                X_Message_Box.ShowDialog()
                Exit Sub
            End If
            Dim ROW0 As DataRow = XX_Selected_Item_DS.Tables(0).NewRow
            ROW0("Code") = XX_V.Row(0).ToString.Trim
            ROW0("Name") = XX_V.Row(1).ToString.Trim
            ROW0("ItemID") = XX_V.Row(2).ToString.Trim
            XX_Selected_Item_DS.Tables(0).Rows.Add(ROW0)
            ' Clearing DataSource before reassigning it makes the list rebind to the updated
            ' table.
            Lst_To.DataSource = Nothing
            Lst_To.DataSource = XX_Selected_Item_DS.Tables(0)
            Lst_To.DisplayMember = "Name"
            Lst_To.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Lst_From_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lst_From.SelectedIndexChanged

    End Sub
    Private Function Check_Data(ByVal X_Table As DataTable, ByVal X_Code_To_Be_Checked As String) As Boolean
        ' This is a linear scan with a case-sensitive match on the trimmed Code column. It returns
        ' False for an empty table.
        For X As Int16 = 0 To X_Table.Rows.Count - 1
            If X_Table.Rows(X)("Code").ToString.Trim = X_Code_To_Be_Checked Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub Cmd_MB_Remove_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Remove.Click
        Try
            Dim XX_V As DataRowView = Lst_To.SelectedValue
            For X As Int16 = 0 To XX_Selected_Item_DS.Tables(0).Rows.Count - 1
                ' Rows are matched by reference to the selected DataRow. Exit For stops the loop
                ' once that row has been removed.
                If XX_Selected_Item_DS.Tables(0).Rows(X) Is XX_V.Row Then
                    XX_Selected_Item_DS.Tables(0).Rows.Remove(XX_Selected_Item_DS.Tables(0).Rows(X))
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmd_MB_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Cancel.Click
        ' Clearing the result lets the caller tell a cancel apart from a confirm.
        XX_Selected_Item_DS = Nothing
        Me.Hide()
    End Sub

    Private Sub ThinkSoftLib0011_Click(sender As Object, e As EventArgs) Handles ThinkSoftLib0011.Click
        Me.Hide()
    End Sub

    Private Sub ThinkSoftLib0012_Click(sender As Object, e As EventArgs) Handles ThinkSoftLib0012.Click
        ' The free-text remark needs a placeholder item whose code is NA.
        X_Str = "SELECT item_cd,ItemID,BAR_CODE_NON_BAR_CODE from fi_itmmast where item_cd ='NA' "
        X_Ds = GetDataSet(X_Str, X_Error, "", True)
        If X_Ds.Tables(0).Rows.Count = 0 Then
            X_Ds.Dispose()
            Dim X_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, "Please create item code : NA   in NON-BARCODE", "", True, 0, True)
            X_Message_Box.ShowDialog()
            ThinkSoftLib0012.BaseColor = Color.Firebrick
            X_Message_Box.Dispose()
            Exit Sub
        End If
        ' The NA item must be flagged 'N' before a remark can be attached to it.
        If X_Ds.Tables(0).Rows(0)("BAR_CODE_NON_BAR_CODE").ToString.Trim <> "N" Then
            Dim X_Message_Box As New MsgBoxThinkSoft(M_MsgBox_Title, "Please modify item code : NA  in NON-BARCODE", "", True, 0, True)
            X_Message_Box.ShowDialog()
            X_Message_Box.Dispose()
            ThinkSoftLib0012.BaseColor = Color.Firebrick
            Exit Sub
        End If
        X_Ds.Dispose()
        Dim X_Input As New Frm_Key_Board_INPUT("Please enter Item Remark", "Please enter Item Remark", Me, False, "")
        X_Input.ShowDialog()
        ' Blank input adds no row. NA rows skip Check_Data, so several remarks can be added.
        If X_Input.Txt_input.Text.Trim <> "" Then
            Dim ROW0 As DataRow = XX_Selected_Item_DS.Tables(0).NewRow
            ROW0("Code") = "NA"
            ROW0("Name") = X_Input.Txt_input.Text.Trim
            ' The ItemID of the NA item found by the lookup above is stored with the remark text.
            ROW0("ItemID") = X_Ds.Tables(0).Rows(0)("ItemID").ToString.Trim
            XX_Selected_Item_DS.Tables(0).Rows.Add(ROW0)
            Lst_To.DataSource = Nothing
            Lst_To.DataSource = XX_Selected_Item_DS.Tables(0)
            Lst_To.DisplayMember = "Name"
            Lst_To.Refresh()
        End If
        X_Input.Dispose()
        ThinkSoftLib0012.BaseColor = Color.Firebrick
    End Sub
End Class
