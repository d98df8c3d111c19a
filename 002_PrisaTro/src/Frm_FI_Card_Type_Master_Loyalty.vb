' A WinForms maintenance screen for loyalty card types: it lists the rows of FI_Card_Type_Master
' whose Card_Type_No is 1 in grid fg1 and copies the selected row into the entry controls. Add and
' Modify set XX_Action_Tag and switch the form into edit mode. Save turns the entry controls into
' a one-row DataSet, serializes it to XML and passes it with the action tag to
' M_Proc_Save_FI_Card_Type_Master. On success the grid is reloaded and the form returns to browse
' mode. Each grid fill and each save builds its own PrisaTroTrans from the connection fields that
' the constructor stores.
Imports PrisaTro.PrisaTroTrans
Public Class Frm_FI_Card_Type_Master_Loyalty
    ''' <summary>
    ''' These connection settings come only from the constructor, and every PrisaTroTrans built in
    ''' this form is created from them.
    ''' </summary>
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' Holds "ADD" or "MODIFY" while editing and is empty in browse mode; Proc_Edit_Mode, Save_Data
    ''' and Cmd_Save_Click all branch on it.
    ''' </summary>
    Dim XX_Action_Tag As String

    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)

        ' This call is required by the designer.
        InitializeComponent()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    
    ''' <summary>
    ''' Adds the two status choices and defaults to Active, then loads the grid. Loading the grid
    ''' also copies the current row into the entry controls through Row_Changes.
    ''' </summary>
    Private Sub Frm_FI_Card_Type_Master_Loyalty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cbo_Status.Items.Add("Active")
        Cbo_Status.Items.Add("InActive")
        Cbo_Status.Text = "Active"
        Fill_Data_In_Grid()
        PrisaTro_General_Variables.Resize_Form(Me)
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        Me.Dispose()
    End Sub


    Private Sub Fill_Data_In_Grid()
        Dim db As PrisaTro.PrisaTroTrans = New PrisaTro.PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, "")
        Dim Str_Sql As String = ""
        Dim Tester_Fnt As New Font("Arial", 10, FontStyle.Bold)
        Dim Err_Msg As String = ""
        Dim ds As New DataSet
        Try

            ' These aliases are the names Row_Changes looks up with Cols.IndexOf. Renaming an
            ' alias here without changing it there breaks that lookup, and the error is silently
            ' swallowed.
            Str_Sql += " select "
            Str_Sql += " Card_Name as [CardName]"
            Str_Sql += ",Earn_Point_Per_Amount as [Earn Point Per Amount] "
            Str_Sql += ",AED_Per_Point as [Curr Per Point] "
            Str_Sql += ",Status"
            Str_Sql += ",Card_ID"
            Str_Sql += " from FI_Card_Type_Master"
            ' Save_Data always writes Card_Type_No = 1, so every saved card shows up in this list.
            Str_Sql += " where Card_Type_No = 1 "
            Str_Sql += " order by Card_Name"

            ds = db.GetDataSet(Str_Sql, Err_Msg, "")

            fg1.DataSource = Nothing
            ' Assumes the query returned at least one table; if it did not, the exception is
            ' caught below and shown in a message box.
            fg1.DataSource = ds.Tables(0)

            PrisaTro_General_Variables.M_Proc_Fg_Beautification(fg1, True)

            ' Runs after binding, so the entry controls match the grid's current row once the data
            ' is reloaded.
            Row_Changes()
        Catch ex As Exception
            MsgBox(ex.Message.Trim, MsgBoxStyle.Exclamation, PrisaTro_General_Variables.M_MsgBox_Title)
        Finally
            Tester_Fnt.Dispose()
        End Try
    End Sub

    Private Sub fg1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.Click

    End Sub
    Private Sub fg1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.RowColChange
        Try

            ' Row_Changes already traps its own errors, so this handler keeps grid navigation from
            ' ever raising an error.
            Row_Changes()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current grid row into the entry controls, finding each column by its alias. It
    ''' stops early when the grid has no rows or no row is selected. If any lookup or conversion
    ''' fails, the exception is swallowed and the controls after the failing one keep their previous
    ''' values.
    ''' </summary>
    Private Sub Row_Changes()
        Dim Err_Msg As String = ""
        Dim Ledg_Name As String = ""
        Dim ds As New DataSet
        Dim Col_Indx As Short = 0
        If fg1.Rows.Count = 0 Then Exit Sub
        If fg1.Row < 0 Then Exit Sub
        Try
            Col_Indx = fg1.Cols.IndexOf("CardName")
            Txt_Card_Name.Text = fg1(fg1.Row, Col_Indx).ToString.Trim
            Col_Indx = fg1.Cols.IndexOf("Status")
            Cbo_Status.Text = fg1(fg1.Row, Col_Indx).ToString.Trim

            Col_Indx = fg1.Cols.IndexOf("Card_ID")
            ' Val reads the leading number, so "12" gives 12 and empty text gives 0.
            Db_Card_ID.Value = Val(fg1(fg1.Row, Col_Indx).ToString.Trim)

            Col_Indx = fg1.Cols.IndexOf("Earn Point Per Amount")
            db_Earn_Point_Per_Amount.Value = fg1(fg1.Row, Col_Indx).ToString.Trim
            Col_Indx = fg1.Cols.IndexOf("Curr Per Point")
            db_AED_Per_Point.Value = fg1(fg1.Row, Col_Indx).ToString.Trim
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The tag has to be set before Proc_Edit_Mode runs, because that method branches on it.
    ''' </summary>
    Private Sub Cmd_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Add.Click
        XX_Action_Tag = "ADD"
        Proc_Edit_Mode()
    End Sub

    ''' <summary>
    ''' Locks the grid, unlocks the entry panel and leaves only Save and Cancel enabled. ADD clears
    ''' the fields to empty, 0, 0 and Active. MODIFY keeps the values Row_Changes loaded and enables
    ''' the fields for editing.
    ''' </summary>
    Private Sub Proc_Edit_Mode()
        Pnl_Grid.Enabled = False
        Pnl_Entry_Data.Enabled = True
        If XX_Action_Tag = "ADD" Then
            Txt_Card_Name.Enabled = True
            db_AED_Per_Point.Enabled = True
            db_Earn_Point_Per_Amount.Enabled = True
            Cbo_Status.Enabled = True

            Txt_Card_Name.Text = ""
            db_AED_Per_Point.Value = 0
            db_Earn_Point_Per_Amount.Value = 0
            Cbo_Status.Text = "Active"

            Txt_Card_Name.Focus()

        End If

        Cmd_Add.Enabled = False
        Cmd_Modify.Enabled = False
        Cmd_Delete.Enabled = False
        Cmd_Save.Enabled = True
        Cmd_Cancel.Enabled = True

        If XX_Action_Tag = "MODIFY" Then

            If Db_Card_ID.Value = 1 Then

                Txt_Card_Name.Enabled = True
                db_AED_Per_Point.Enabled = True
                db_Earn_Point_Per_Amount.Enabled = True
                Cbo_Status.Enabled = True

                Txt_Card_Name.Focus()
                Cmd_Delete.Enabled = False
            Else
                Txt_Card_Name.Enabled = True
                db_AED_Per_Point.Enabled = True
                db_Earn_Point_Per_Amount.Enabled = True
                Cbo_Status.Enabled = True

                Txt_Card_Name.Focus()
                Cmd_Delete.Enabled = False
            End If
        End If
    End Sub
    Dim XFPData As String = ""
    ''' <summary>
    ''' Validates the inputs, builds the XML row and calls the save procedure. A validation failure
    ''' shows its own message and returns False with X_Result_Str unchanged. Any other failure
    ''' returns False, with X_Result_Str holding whatever the save call or the exception supplies.
    ''' </summary>
    Private Function Save_Data(ByVal X_User_ID As Short, ByRef X_Result_Str As String) As Boolean
        Dim ds_Cust As New DataSet("FI_User_Rights_Master")
        Dim XML_String As String = ""

        If Txt_Card_Name.Text.Trim = "" Then
            Dim g As New PrisaTro.MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, "Please Enter Card Name......!", "", True)
            g.ShowDialog()
            Return False
        End If

        ' Only the earn-points value is checked for zero; the currency-per-point value is sent as
        ' it is.
        If Val(db_Earn_Point_Per_Amount.Value) = 0 Then
            Dim g As New PrisaTro.MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, "Please Give Discount Percentage......!", "", True)
            g.ShowDialog()
            Return False
        End If

        Dim CustDataTab As DataTable
        Dim CustDataRow As DataRow

        Dim XX_Client_IP As String = PrisaTro_General_Variables.M_Proc_Get_Local_IP()
        Dim XX_Comp_Name As String = ""
        Dim XX_MAC_Address As String = PrisaTro_General_Variables.GetMacAddress()


        ' GetXml wraps each row in an element named after this table, inside a root element named
        ' after the DataSet. Both names, and the column names, therefore shape the XML the save
        ' call receives.
        CustDataTab = New DataTable("FI_Card_Type_Master")
        CustDataTab.Columns.Add("Card_ID", GetType(Short))
        CustDataTab.Columns.Add("Card_Name", GetType(String))
        CustDataTab.Columns.Add("Discount_Per", GetType(Short))
        CustDataTab.Columns.Add("Discount_Amt", GetType(Short))
        CustDataTab.Columns.Add("Card_Type_No", GetType(Short))
        CustDataTab.Columns.Add("Status", GetType(String))
        CustDataTab.Columns.Add("Create_USER_ID", GetType(Short))
        CustDataTab.Columns.Add("Create_USER_Name", GetType(String))
        CustDataTab.Columns.Add("AED_Per_Point", GetType(Int64))
        CustDataTab.Columns.Add("Earn_Point_Per_Amount", GetType(Int64))

        CustDataRow = CustDataTab.NewRow()

        ' A new card is sent with Card_ID 0. A modified card is sent with the Card_ID that
        ' Row_Changes loaded from the selected grid row.
        If XX_Action_Tag = "ADD" Then
            CustDataRow("Card_ID") = 0
        Else
            CustDataRow("Card_ID") = Db_Card_ID.Value
        End If

        CustDataRow("Card_Name") = Txt_Card_Name.Text.Trim
        CustDataRow("Discount_Per") = 0
        CustDataRow("Discount_Amt") = 0
        CustDataRow("Earn_Point_Per_Amount") = db_Earn_Point_Per_Amount.Value
        CustDataRow("AED_Per_Point") = db_AED_Per_Point.Value

        ' Matches the grid filter on Card_Type_No = 1.
        CustDataRow("Card_Type_No") = 1
        CustDataRow("Status") = Cbo_Status.Text.Trim
        CustDataRow("Create_USER_ID") = 0  ' As of Now User id no as 0
        CustDataRow("Create_USER_Name") = "dfdfd"


        CustDataTab.Rows.Add(CustDataRow)

        ds_Cust.Tables.Add(CustDataTab)
        ' For an add, this yields XML of the form
        ' <FI_User_Rights_Master><FI_Card_Type_Master><Card_ID>0</Card_ID>…</FI_Card_Type_Master></FI_User_Rights_Master>.
        XML_String = ds_Cust.GetXml

        Dim thinkdbx As PrisaTro.PrisaTroTrans = New PrisaTro.PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, PrisaTro_General_Variables.M_SQL_User, "")

        Try
            ' X_Result_Str is passed on so the save call can fill the message that the caller will
            ' show.
            Dim vv As Boolean = thinkdbx.M_Proc_Save_FI_Card_Type_Master(XX_Action_Tag, X_User_ID, XML_String, PrisaTro_General_Variables.M_ComputerName, XX_Client_IP, XX_MAC_Address, XX_Comp_Name, X_Result_Str)

            If vv = True Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' The exception text becomes the message that Cmd_Save_Click displays.
            X_Result_Str = ex.Message
            Return False
        End Try
    End Function


    Private Sub Cmd_Modify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Modify.Click
        XX_Action_Tag = "MODIFY"
        Proc_Edit_Mode()
    End Sub

    Private Sub Cmd_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Delete.Click
        Dim g As New MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, "Sorry as of now not woking.....!", "", True)
        g.ShowDialog()
        g.Dispose()
    End Sub

    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click

        Dim X_Result_Str As String = ""
        Dim X_Str As String = "Selecting OWN (Stations Cashier Settlement) will restrict to see pending bill from another stations......"

        ' On failure the result text is shown and the form stays in edit mode, so the user can
        ' correct the input and save again.
        If Save_Data(PrisaTro_General_Variables.M_User_ID, X_Result_Str) = False Then
            Dim g As New MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, X_Result_Str, "", True)
            g.ShowDialog()
            g.Dispose()
        Else
            Dim g As New PrisaTro.MsgBoxThinkSoft(PrisaTro_General_Variables.M_MsgBox_Title, "SuccessFully Save Data..........!", "", True)
            g.ShowDialog()
            g.Dispose()
            ' The grid is reloaded before Proc_Browse_Mode, so the Row_Changes call there reads
            ' the freshly saved data.
            Fill_Data_In_Grid()

            If XX_Action_Tag = "MODIFY" Then

            End If

            If XX_Action_Tag = "DELETE" Then

            End If

            ' Proc_Browse_Mode clears XX_Action_Tag, so any check on the action must come before this call.
            Proc_Browse_Mode()
        End If

    End Sub

    ''' <summary>
    ''' Reverses Proc_Edit_Mode and clears the action tag. Row_Changes then reloads the entry
    ''' controls from the selected grid row, so any edits that were not saved disappear from view.
    ''' </summary>
    Private Sub Proc_Browse_Mode()
        Pnl_Entry_Data.Enabled = False
        Pnl_Grid.Enabled = True
        XX_Action_Tag = ""

        Cmd_Add.Enabled = True
        Cmd_Modify.Enabled = True
        Cmd_Delete.Enabled = True
        Cmd_Save.Enabled = False
        Cmd_Cancel.Enabled = False

        Row_Changes()
        XFPData = ""
    End Sub
   
End Class
