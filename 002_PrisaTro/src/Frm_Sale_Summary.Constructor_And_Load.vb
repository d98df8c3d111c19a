' Builds a sales summary form: the constructor copies connection, location, date-format, station
' and language settings into shared XX_ and M_ variables, then looks up the company tag and tax
' country. On load the form fills the date-basis combo, sets both pickers to cover today, and
' resizes itself. When the language ID is above 1, it also applies translated captions from a
' database query. Exit disposes the form.
Imports PrisaTro.PrisaTro_General_Variables
Imports System.Data.SqlClient
Partial Public Class Frm_Sale_Summary
    Inherits System.Windows.Forms.Form

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As DataSet = New DataSet
    Dim XX_Report_Message As String = ""
    Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_DateFormat As String, ByVal X_StationID As Integer, ByVal X_LanguageID As Integer, ByVal X_SQL_User_Name As String)
        InitializeComponent()

        XX_DateFormat = X_DateFormat
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code

        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        ' A blank or all-space password leaves M_SQL_Password at its earlier value, while
        ' XX_IXBEVO_User_Password below still takes the value as passed.
        If X_IXBEVO_User_Password.Trim <> "" Then
            M_SQL_Password = X_IXBEVO_User_Password
        End If
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password

        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_StationID = X_StationID
        XX_LanguageID = X_LanguageID
        M_IXBEVO_SQL_SERVER_NAME = X_SQL_SERVER_NM
        M_IXBEVO_SQL_DB_NAME = X_DB_Name
        M_SQL_User = X_SQL_User_Name
        M_Company_Tag = M_Proc_Get_Company_Tag()
        XX_TAX_Country = M_Get_TAX_Country()
        ' ToUpper makes the tag match regardless of case, so "Tawasol" also hides the button.
        If M_Company_Tag.ToUpper = "TAWASOL" Then
            Cmd_MB_Item_Group_Summary.Visible = False
        End If
    End Sub

    Private Sub Frm_Sale_Summary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clears any location selection left in the shared variable, so each load starts with
        ' none.
        XX_Selected_Locations = ""
        XX_Report_Message = "Sorry Sale Date Filtration Invalid for this Report.......!"
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Cashier Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Settled Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Items.Add("Sale Date")
        Cbo_By_Cashier_Date_OR_Settled_Date.Text = "Cashier Date"
        Dt_From.Format = DateTimePickerFormat.Custom
        Dt_From.CustomFormat = XX_DateFormat
        Dt_To.Format = DateTimePickerFormat.Custom
        Dt_To.CustomFormat = XX_DateFormat
        ' The pickers' custom format only changes what is shown. The values come from today's date
        ' text plus a time, so From is today at 00:00 and To is today at 23:59, both with zero
        ' seconds.
        Dt_From.Value = CDate(Format(Now, "dd-MMM-yyyy") & " 00:00")
        Dt_To.Value = CDate(Format(Now, "dd-MMM-yyyy") & " 23:59")
        Resize_Form(Me)
        If XX_LanguageID > 1 Then
            ' The language ID is joined into the SQL text, and only rights with IDs above 10000
            ' are read.
            X_Str = "select Right_ID,Right_name from FI_Rights_Master_Oth_lan where Language_ID=" & CStr(XX_LanguageID) & " and Right_ID > 10000 "
            ' This local X_Ds hides the class field of the same name, so the field is left
            ' unchanged.
            Dim X_Ds As New DataSet
            X_Ds = New PrisaTro.Reports(XX_POS_Local, XX_IXBEVO_User_Name, M_User_PassWord, XX_Db_Type, XX_DB_Name, XX_SQL_SERVER_NM, M_SQL_User, M_SQL_Password).GetDataSet_Second(X_Str)
            M_Proc_Second_Language_Change(Me, X_Ds)
        End If

    End Sub
    Private Sub Cmd_MB_Exit_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Exit.Click
        Me.Dispose()
    End Sub

End Class
