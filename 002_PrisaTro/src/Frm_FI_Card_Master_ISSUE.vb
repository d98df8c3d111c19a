''' <summary>
''' Issues a card (FI_Card_Master) to the customer picked on the card menu: card number, the card
''' defined in FI_Card_Type_Master, and its validity.
''' </summary>
Public Class Frm_FI_Card_Master_ISSUE
    ''' <summary>
    ''' The login, database type, database name and server fields go unchanged into the
    ''' PrisaTroTrans built on save, and the location code goes into the save call itself.
    ''' </summary>
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    ''' <summary>
    ''' The customer number becomes the Member_Code of the saved card row.
    ''' </summary>
    Dim XX_Customer_No As Long
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String,
                   ByVal X_Customer_No As Long, ByVal X_Customer_contact_no As String, ByVal X_Customer_Name As String, ByVal X_Customer_LName As String)
        InitializeComponent()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Customer_No = X_Customer_No
        ' The outer Trim drops the gap left by an empty last name, so "Ali", "" and "555" give
        ' "Ali  (555)".
        Lbl_Customer.Text = (X_Customer_Name.Trim & " " & X_Customer_LName.Trim).Trim & "  (" & X_Customer_contact_no.Trim & ")"
    End Sub

    Private Sub Frm_FI_Card_Master_ISSUE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        ' If the query fails, the combo stays unbound and SelectedValue stays Nothing, so
        ' Cmd_Save_Click refuses to save.
        Dim X_Ds As DataSet = GetDataSet("select Card_Name,Card_ID from FI_Card_Type_Master order by Card_Name", X_Error, "", True)
        If X_Error.Trim = "" Then
            Cbo_Card_Type.DataSource = X_Ds.Tables(0)
            Cbo_Card_Type.DisplayMember = "Card_Name"
            Cbo_Card_Type.ValueMember = "Card_ID"
        End If
        Cbo_Card_Type.DropDownStyle = ComboBoxStyle.DropDownList
        Dt_Reg_Date.Value = Today
        ' The default validity is one year, so an expiry of a year from today is prefilled.
        Dt_Exp_Date.Value = Today.AddYears(1)
        Call PrisaTro_General_Variables.Resize_Form(Me)
    End Sub

    Private Sub Cmd_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Save.Click
        Dim X_Result_Str As String = ""
        ' Saving needs both a card number and a picked card type; otherwise only the prompt below
        ' is shown.
        If Txt_Card_No.Text.Trim = "" Or Cbo_Card_Type.SelectedValue Is Nothing Then
            X_Result_Str = "Please enter Card No and select Card........!"
        Else
            ' The DataSet and table names, FI_CARD and FI_Card_Master, set the XML element names
            ' that M_Proc_Save_FI_Card_Master receives.
            Dim ds As New DataSet("FI_CARD")
            Dim dsColumnsMap As DataTable = New DataTable("FI_Card_Master")
            dsColumnsMap.Columns.Add("Card_ID", Type.GetType("System.Int64"))
            dsColumnsMap.Columns.Add("Card_No", Type.GetType("System.String"))
            dsColumnsMap.Columns.Add("Card_Type_No", Type.GetType("System.Int64"))
            dsColumnsMap.Columns.Add("Reg_Date", Type.GetType("System.String"))
            dsColumnsMap.Columns.Add("Exp_Date", Type.GetType("System.String"))
            dsColumnsMap.Columns.Add("Member_Code", Type.GetType("System.Int64"))
            dsColumnsMap.Columns.Add("Status_0_1", Type.GetType("System.Int16"))
            ' A new card goes with Card_ID 0 and Status_0_1 set to 1, and its dates go as text:
            ' day, three-letter month, four-digit year.
            dsColumnsMap.Rows.Add(0, Txt_Card_No.Text.Trim, Cbo_Card_Type.SelectedValue, Format(Dt_Reg_Date.Value, "dd-MMM-yyyy"), Format(Dt_Exp_Date.Value, "dd-MMM-yyyy"), XX_Customer_No, 1)
            ds.Tables.Add(dsColumnsMap)
            Dim T_SQL As New PrisaTroTrans(True, XX_IXBEVO_User_Name, XX_IXBEVO_User_Password, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, "")
            ' On success the returned message is shown and the form hides. On failure control
            ' falls through to the shared box, which shows the message this call put in X_Result.
            If T_SQL.M_Proc_Save_FI_Card_Master("Add", 0, XX_Loc_Code, ds.GetXml, M_ComputerName, M_Proc_Get_Local_IP(), GetMacAddress(), "", X_Result_Str) = True Then
                Dim msg_Ok As New MsgBoxThinkSoft(M_MsgBox_Title, X_Result_Str, "", True)
                msg_Ok.ShowDialog()
                msg_Ok.Dispose()
                Me.Hide()
                Exit Sub
            End If
        End If
        Dim msg As New MsgBoxThinkSoft(M_MsgBox_Title, X_Result_Str, "", True)
        msg.ShowDialog()
        msg.Dispose()
    End Sub

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' The form is only hidden, not closed, so it is not disposed here.
        Me.Hide()
    End Sub
End Class
