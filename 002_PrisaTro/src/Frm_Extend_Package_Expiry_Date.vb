''' <summary>
''' A form whose constructor calls PrisaTro_General_Variables.Set_Variables_from_FI_Company_MASTER,
''' then copies the caller's login, database and location arguments into its own fields and into
''' shared PrisaTro_General_Variables members, and finally resizes itself; the Load handler is
''' empty.
''' </summary>
Public Class Frm_Extend_Package_Expiry_Date
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Called_From As String = ""

    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String, ByVal X_Process_Menu_Name As String, ByVal X_Called_From As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim X_Err_Str As String = ""
        ' A non-empty X_Err_Str after this call is shown as a critical message, but construction
        ' carries on regardless.
        Call PrisaTro_General_Variables.Set_Variables_from_FI_Company_MASTER(X_Err_Str)
        If X_Err_Str <> "" Then
            MsgBox(X_Err_Str, MsgBoxStyle.Critical)
        End If

        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        PrisaTro_General_Variables.M_IXBEVO_User_Name = X_IXBEVO_User_Name
        ' Both shared user-name members end up holding the same value, because XX_IXBEVO_User_Name
        ' was assigned just above.
        PrisaTro_General_Variables.M_User_Name = XX_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        PrisaTro_General_Variables.M_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        ' Only the exact string "ACCESS" sets the flag; any other value, including an empty one,
        ' clears it.
        If XX_Db_Type = "ACCESS" Then
            PrisaTro_General_Variables.M_MS_Access_Database = True
        Else
            PrisaTro_General_Variables.M_MS_Access_Database = False
        End If
        XX_DB_Name = X_DB_Name
        ' The database name is copied here whatever the database type.
        PrisaTro_General_Variables.M_IXBEVO_DB_Path_For_access = XX_DB_Name     'for access only

        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
        XX_Called_From = X_Called_From

        X_Err_Str = ""
        Call PrisaTro_General_Variables.Resize_Form(Me)
    End Sub

    Private Sub Frm_Extend_Package_Expiry_Date_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
