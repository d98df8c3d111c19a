''' <summary>
''' Shows a date-range report of generated back-office invoices. The constructor stores connection
''' settings and credentials, and copies the SQL user and password into M_SQL_User and
''' M_SQL_Password. The report button hands those values to a Reports object and gets back a
''' DataSet. An error message, a missing DataSet or an empty first table each end in a message box.
''' Any other result opens a modal report viewer.
''' </summary>
Public Class Frm__Generated_BO_Invoice
    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As DataSet = New DataSet
    Dim XX_DateFormat As String
    
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_SQL_User_Name As String
    Dim XX_SQL_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    Dim XX_StationID As Integer

    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_Sql_User_Name As String, ByVal X_SQl_User_Password As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        XX_SQL_User_Name = X_Sql_User_Name
        XX_SQL_User_Password = X_SQl_User_Password
        ' The report click passes M_SQL_User and M_SQL_Password to Reports, not the XX_ fields, so
        ' these assignments decide which SQL login the report uses.
        M_SQL_User = X_Sql_User_Name
        M_SQL_Password = XX_SQL_User_Password
    End Sub

    Private Sub Frm__Generated_BO_Invoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Resize_Form(Me)

    End Sub

    Private Sub Cmd_Get_Invoice_Report_Click(sender As Object, e As EventArgs) Handles Cmd_Get_Invoice_Report.Click
        Dim RS As Reports = New Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password)
        ' X_Error is cleared first, so any text in it after the report call means that call
        ' failed.
        X_Error = ""
        ' The From date is sent at 00:00 and the To date at 23:59, so both end days are included
        ' as whole days.
        X_Ds = RS.Report_GeneratedBackOfficeInvoice(Format(Dt_From.Value, "dd-MMM-yyyy 00:00").Trim, Format(Dt_To.Value, "dd-MMM-yyyy 23:59").Trim, X_Error)
        If X_Error.Trim <> "" Then
            MsgBox(X_Error, MsgBoxStyle.Exclamation, M_MsgBox_Title)
        Else

            If X_Ds Is Nothing Then
                MsgBox("Report not created.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            Else


                ' Only the first table is checked, and zero rows there counts as no matching
                ' records.
                If X_Ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Record not found.....!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                Else
                    ' The viewer gets the form name plus "GeneratedBackOfficeInvoice" and the
                    ' station ID. ShowDialog blocks until the viewer closes, and the viewer is
                    ' then disposed.
                    Dim M As New Frm_Report_Viewer("Report LogIN History : " & Format(Dt_From.Value, M_Date_Format) & " To : " & Format(Dt_To.Value, M_Date_Format), X_Ds, Me.Name.Trim + "GeneratedBackOfficeInvoice", XX_StationID, 1)
                    M.ShowDialog()
                    M.Dispose()
                End If
            End If

        End If
    End Sub
End Class
