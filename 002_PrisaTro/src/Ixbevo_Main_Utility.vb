' Derives from the shared SQL connection base class and passes its five constructor arguments
' straight to the base constructor, so each instance connects with whatever settings the caller
' supplies.
Imports PrisaTro.SqlConnectionUtilities

Public Class Ixbevo_Main_Utility : Inherits PrisaTro.SqlConnectionUtilities
    Sub New(ByVal X_IXBEVO_User_Name As String, ByVal X_SQL_User_Name As String, ByVal X_SQL_User_PWD_POLICY As String, ByVal X_SQL_DB_NAME As String, ByVal X_SQL_SERVER_NM As String)
        MyBase.New(X_IXBEVO_User_Name, X_SQL_User_Name, X_SQL_User_PWD_POLICY, X_SQL_DB_NAME, X_SQL_SERVER_NM)
        Dim X_ds As New DataSet

    End Sub

    Private Function test() As DataSet
        Dim X_ds As New DataSet
        Dim X_SQL As String = "dfd"
        Dim X_error_Str As String = ""
        X_ds = GetDataSet_FromThis(X_SQL, X_error_Str, "")
        Return X_ds

    End Function
    Private Function updateMainDatabase() As Boolean

        Return True

    End Function
End Class
