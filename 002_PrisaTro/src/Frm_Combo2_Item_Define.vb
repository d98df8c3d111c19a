' Lets a user set which single items make up each combo item, with the quantity and rate offered
' for each. On load the upper grid lists every item whose Product_Mode is 'Combo2'. Clicking or
' entering a row there loads that combo's ID into XX_ComboID and fills the lower grid with every
' 'Single' item, showing any quantity and rate already stored for that combo. Save, Delete and
' Copy To each turn the lower grid's rows with a positive quantity into a DataSet, serialize it to
' XML and hand it to Save_Data. Save_Data then calls the PrisaTroTrans relation-save routine with
' the action ADD or DELETE.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Linq
Imports Newtonsoft.Json.Linq

Public Class Frm_Combo2_Item_Define
    Private XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim X_Str As String = ""
    ''' <summary>
    ''' Used only by the Load handler; Fill_Data and the button handlers declare their own local
    ''' X_DS, which hides this field.
    ''' </summary>
    Dim X_DS As New DataSet
    Dim X_Error As String = ""
    Dim XX_Total_Step As Integer = 7

    ''' <summary>
    ''' ID of the combo last loaded into the lower grid. It is set to 0 when loading fails.
    ''' Create_DataSet stamps it into the ComboID column of every outgoing row.
    ''' </summary>
    Dim XX_ComboID As Long

    Public Sub New(x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)

        ' This call is required by the designer.
        InitializeComponent()
        XX_POS_Local = x_pos_local
        ' Add any initialization after the InitializeComponent() call.
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        ' Each value is also copied into the module-level M_ settings, which Save_Data later reads
        ' when it builds PrisaTroTrans.
        M_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        M_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        If XX_Db_Type = "ACCESS" Then
            M_MS_Access_Database = True
        Else
            M_MS_Access_Database = False
        End If
        XX_DB_Name = X_DB_Name
        M_IXBEVO_DB_Path_For_access = XX_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM

    End Sub

    Private Sub Frm_Combo2_Item_Define_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The select order fixes the data column layout (Name, ID, Price), and Load_Selected_Combo
        ' depends on it because it reads the ID by position.
        X_Str = "select Item_Desc as [Name]"
        X_Str = X_Str & ",ItemID as [ID]"
        X_Str = X_Str & ",sale_price as [Price]"
        X_Str = X_Str & " from fi_itmmast "
        X_Str = X_Str & " where Product_Mode='Combo2' "
        X_Str = X_Str & " order by item_desc"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        Fg1_Combo_Items.DataSource = X_DS.Tables(0)
        M_Proc_Fg_Beautification(Fg1_Combo_Items, True)
        Dim Fg_Font = New Font("Arial", 12, FontStyle.Bold)
        Fg1_Combo_Items.Cols(1).Width = 250
        Fg1_Combo_Items.Font = Fg_Font
        ' The ID column is looked up by name and hidden, so it stays readable from code for saving
        ' and deleting without being shown.
        Fg1_Combo_Items.Cols(Fg1_Combo_Items.Cols.IndexOf("ID")).Visible = False

        Fg1_Combo_Items.AllowEditing = False
        Fg1_Combo_Items.AllowSorting = False

        Resize_Form(Me)
    End Sub

    Private Sub Cmd_Edit07_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Cmd_Edit06_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Both Click and EnterCell reload the lower grid. Moving to another combo therefore rebinds it
    ''' from the database, and unsaved edits in it are lost.
    ''' </summary>
    Private Sub Fg1_Combo_Items_Click(sender As Object, e As EventArgs) Handles Fg1_Combo_Items.Click
        Load_Selected_Combo()
    End Sub

    Private Sub Fg1_Combo_Items_EnterCell(sender As Object, e As EventArgs) Handles Fg1_Combo_Items.EnterCell
        Load_Selected_Combo()
    End Sub

    Private Sub Fill_Data(X_ComboID As Integer)
        Reset_Objects()

        Dim X_DS As New Data.DataSet
        X_Str = "select itemid,item_desc"
        ' Each correlated subquery returns NULL when the item has no relation row for this combo.
        ' Those items show a blank quantity and price, and Create_DataSet later skips them.
        X_Str = X_Str & ",(select qty from FI_Combo2_Items_Relation where itemid = a.itemid and comboid=" & X_ComboID & ") as  Offered_Qty"
        X_Str = X_Str & ",(select Rate from FI_Combo2_Items_Relation where itemid = a.itemid and comboid=" & X_ComboID & ") as Offered_Price"
        X_Str = X_Str & ",sale_price as [Def_Price]"
        X_Str = X_Str & " from fi_itmmast a"
        X_Str = X_Str & " WHERE Product_Mode='Single'"
        X_Str = X_Str & " order by item_desc"
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        Fg_Combo_Selection.DataSource = X_DS.Tables(0)

        ' With one fixed column the bound columns are itemid(1), item_desc(2), Offered_Qty(3),
        ' Offered_Price(4) and Def_Price(5). After these settings and the Cols(5) lock below, only
        ' quantity and price can be edited.
        Fg_Combo_Selection.Cols(0).AllowEditing = False
        Fg_Combo_Selection.Cols(1).AllowEditing = False
        Fg_Combo_Selection.Cols(1).Visible = False
        Fg_Combo_Selection.Cols(2).AllowEditing = False


        M_Proc_Fg_Beautification(Fg_Combo_Selection, True)

        ' When no Single items exist, the method returns here, so the font and the Def_Price lock
        ' are not applied.
        If X_DS.Tables(0).Rows.Count = 0 Then Exit Sub
        Fg_Combo_Selection.Font = New Font("Arial", 12, FontStyle.Bold)
        Fg_Combo_Selection.Cols(5).AllowEditing = False

    End Sub
    Private Sub Reset_Objects()

    End Sub
    Private Sub Load_Selected_Combo()
        Try

            Reset_Objects()
            ' Column 2 is read by position rather than by name. Any failure, such as having no
            ' current row or a value that cannot be converted, falls through to the Catch, which
            ' clears the selection.
            Dim X_MyComboID As Integer = Fg1_Combo_Items.Item(Fg1_Combo_Items.Row, 2)

            XX_ComboID = X_MyComboID

            Fill_Data(X_MyComboID)


        Catch ex As Exception
            XX_ComboID = 0
            Fg_Combo_Selection.DataSource = Nothing
        End Try

    End Sub

    Private Sub Cmd_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_Exit.Click
        Me.Dispose()
    End Sub


    Private Sub Cmd_Save_Click(sender As Object, e As EventArgs) Handles Cmd_Save.Click
        Dim X_XML As String = ""
        Dim X_DS As New DataSet

        X_DS = Create_DataSet()

        X_XML = X_DS.GetXml.Trim
        ' The combo ID comes from the upper grid's current row, while each XML row carries
        ' XX_ComboID from the last load.
        Save_Data("ADD", Fg1_Combo_Items.Item(Fg1_Combo_Items.Row, Fg1_Combo_Items.Cols.IndexOf("ID")), X_XML)
    End Sub
    ''' <summary>
    ''' Only ADD and DELETE do anything; any other action string returns without a call or a
    ''' message. Both branches show either a success text or the message the save routine returned
    ''' in X_Msg.
    ''' </summary>
    Private Sub Save_Data(ByVal pAction As String, XcomboID As Integer, ByRef pXML As String)
        Dim X_Sys_IP As String = M_Proc_Get_Local_IP()
        Dim X_Loc_Code As String = ""
        Dim X_Sys_Mac As String = GetMacAddress()
        Dim X_Msg As String = ""

        ' The transaction object is built from the module-level settings copied in by the
        ' constructor, not from this form's fields.
        Dim mySaveObj As New PrisaTroTrans(True, "", M_User_PassWord, XX_Db_Type, M_IXBEVO_DB_Path_For_access, "", M_SQL_User, "")

        If pAction = "ADD" Then
            If mySaveObj.M_Proc_Save_FI_Combo2_Items_Relation("ADD", XcomboID, pXML, M_ComputerName, X_Sys_IP, X_Sys_Mac, X_Loc_Code, X_Msg) = True Then
                Dim X_Msg_body As String = "Successfully save data"
                Dim X_Msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg_body, "", True)
                X_Msg_box.ShowDialog()
                X_Msg_box.Dispose()
            Else
                Dim X_Msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg, "", True)
                X_Msg_box.ShowDialog()
                X_Msg_box.Dispose()
            End If
        End If


        If pAction = "DELETE" Then
            If mySaveObj.M_Proc_Save_FI_Combo2_Items_Relation("DELETE", XcomboID, pXML, M_ComputerName, X_Sys_IP, X_Sys_Mac, X_Loc_Code, X_Msg) = True Then
                Dim X_Msg_body As String = "Successfully save data"
                Dim X_Msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg_body, "", True)
                X_Msg_box.ShowDialog()
                X_Msg_box.Dispose()
            Else
                Dim X_Msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, X_Msg, "", True)
                X_Msg_box.ShowDialog()
                X_Msg_box.Dispose()
            End If
        End If
    End Sub

    Private Function Create_DataSet() As DataSet
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt.Columns.Add("ComboID", GetType(Long))
        dt.Columns.Add("ItemID", GetType(Long))
        dt.Columns.Add("Qty", GetType(Double))
        dt.Columns.Add("Rate", GetType(Double))

        Dim I_Col As Integer

        ' Row 0 is the header row, so the loop starts at the first data row. Val turns a blank or
        ' non-numeric quantity into 0, and such rows are skipped. For example, quantity "2" with a
        ' blank price yields a row with Qty 2 and Rate 0.
        For i As Integer = 1 To Fg_Combo_Selection.Rows.Count - 1
            I_Col = Fg_Combo_Selection.Cols.IndexOf("Offered_Qty")
            If Val(Fg_Combo_Selection.Item(i, I_Col).ToString.Trim) > 0 Then
                Dim dr As DataRow = dt.NewRow
                dr.Item("ComboID") = XX_ComboID

                I_Col = Fg_Combo_Selection.Cols.IndexOf("ItemID")
                ' The trimmed text is assigned to a Long column, so the DataTable converts it, for
                ' example "15" to 15.
                dr.Item("ItemID") = Fg_Combo_Selection.Item(i, I_Col).ToString.Trim

                I_Col = Fg_Combo_Selection.Cols.IndexOf("Offered_Qty")
                dr.Item("Qty") = Val(Fg_Combo_Selection.Item(i, I_Col).ToString.Trim)
                I_Col = Fg_Combo_Selection.Cols.IndexOf("Offered_Price")
                dr.Item("Rate") = Val(Fg_Combo_Selection.Item(i, I_Col).ToString.Trim)
                dt.Rows.Add(dr)
            End If
        Next

        ' The unnamed dataset and table serialize with the default names NewDataSet and Table1,
        ' and that is the XML shape the save routine receives.
        ds.Tables.Add(dt)

        Return ds
    End Function
    Private Sub Process02(ByVal X_DS As DataSet)

    End Sub
    Private Sub Process03()
    End Sub

    Private Sub Cmd_Delete_Combo_Click(sender As Object, e As EventArgs) Handles Cmd_Delete_Combo.Click
        Dim X_Combo_Name As String = ""
        X_Combo_Name = Fg1_Combo_Items.Item(Fg1_Combo_Items.Row, Fg1_Combo_Items.Cols.IndexOf("Name"))

        ' The YesNo button set makes the dialog return the button the user chose.
        Dim X_Msg_box As New MsgBoxThinkSoft(M_MsgBox_Title, "Are you sure to delete combo : " & X_Combo_Name & " ......?", "YesNo", True)
        X_Msg_box.ShowDialog()
        ' Only Yes goes on to delete.
        If X_Msg_box.X_Return_Value = MsgBoxThinkSoft.Buttons_MsgBox.BUTTON_YES Then

            Dim X_XML As String = ""
            Dim X_DS As New DataSet

            X_DS = Create_DataSet()

            X_XML = X_DS.GetXml.Trim
            ' The current grid rows are sent as the XML for the DELETE action, under the ID of the
            ' selected combo.
            Save_Data("DELETE", Fg1_Combo_Items.Item(Fg1_Combo_Items.Row, Fg1_Combo_Items.Cols.IndexOf("ID")), X_XML)
        End If
        X_Msg_box.Dispose()
    End Sub


    Private Sub Cmd_MB_Up_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Up.Click
        ' Row 1 is the first data row and Rows.Count - 1 is the last. These guards keep the cursor
        ' inside that range.
        If Fg_Combo_Selection.Row <= 1 Then Exit Sub
        Fg_Combo_Selection.Row -= 1
    End Sub

    Private Sub Cmd_MB_Down_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Down.Click
        If Fg_Combo_Selection.Row >= Fg_Combo_Selection.Rows.Count - 1 Then Exit Sub
        Fg_Combo_Selection.Row += 1
    End Sub

    Private Sub Cmd_MB_Display_Combo_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Display_Combo.Click
        ' The dialog receives both the loaded combo ID and the live selection grid itself.
        Dim myFrm As New Frm_Combo2_Display_Items(XX_ComboID, Fg_Combo_Selection)
        myFrm.ShowDialog()
        myFrm.Dispose()
    End Sub

    Private Sub Cmd_Copy_To_Click(sender As Object, e As EventArgs) Handles Cmd_Copy_To.Click
        Dim myFrm As New Frm_Combo2_Copy_To_Item()
        Dim myItemID As Long = 0
        myFrm.ShowDialog()
        ' A positive XX_Combo_To_ItemID means a target was chosen. The current selection is then
        ' saved with ADD under that target ID, while each row's ComboID column still holds
        ' XX_ComboID.
        If myFrm.XX_Combo_To_ItemID > 0 Then
            myItemID = myFrm.XX_Combo_To_ItemID
            Dim X_XML As String = ""
            Dim X_DS As New DataSet

            X_DS = Create_DataSet()

            X_XML = X_DS.GetXml.Trim
            Save_Data("ADD", myItemID, X_XML)
        End If
        myFrm.Dispose()
    End Sub
End Class
