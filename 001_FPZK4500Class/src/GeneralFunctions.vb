' Builds an OLE DB connection string from the module-level settings, picking SQL Server or a Jet
' Access file by M_MS_Access_Database, and runs a query into a DataSet with it. GetDataSet
' rebuilds the string on every call, so the settings must be filled in first. A failure is
' reported through the ByRef message, optionally shown in a message box, and signalled by
' returning Nothing.
Imports System.Data.OleDb
Module GeneralFunctions
    ''' <summary>
    ''' Used both as the connect timeout inside the SQL Server string and as the command timeout in
    ''' seconds.
    ''' </summary>
    Public M_Connection_Time_Out As Int16 = 600
    Public M_MS_Access_Database As Boolean
    Public M_IXBEVO_SQL_SERVER_NAME As String
    Public M_IXBEVO_SQL_DB_NAME As String
    Public M_SQL_User As String
    Public M_SQL_Password As String
    Public M_IXBEVO_DB_Path_For_access As String
    Public M_ACCESS_Password As String

    Function BuildSQLConnectionString()
        'Function's purpose is to create an appropriate connection string to the database 
        If Not M_MS_Access_Database Then
            Dim X_Connection_String As New OleDb.OleDbConnectionStringBuilder
            X_Connection_String.ConnectionString = "Provider=SQLOLEDB;Server=" & M_IXBEVO_SQL_SERVER_NAME & "; Database=" & M_IXBEVO_SQL_DB_NAME & ";Extended Properties=Connect Timeout=" & M_Connection_Time_Out
            X_Connection_String.Add("User ID", M_SQL_User)
            X_Connection_String.Add("Password", M_SQL_Password)
            BuildSQLConnectionString = X_Connection_String.ConnectionString
        Else
            Dim X_Connection_String As New OleDb.OleDbConnectionStringBuilder
            X_Connection_String.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            X_Connection_String.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            X_Connection_String.Add("Jet OLEDB:Database Password", M_ACCESS_Password)
            BuildSQLConnectionString = X_Connection_String.ConnectionString
        End If
    End Function
    Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_DisplayErrorMessage As Boolean = True) As DataSet
        'Function's purpose is to create a dataset from the database
        Dim X_Command As String = ""
        ' Every double quote is removed from the whole command, so a literal such as 'A"B' reaches
        ' the database as 'AB'.
        X_Command = Replace$(pSQLCommand, Chr(34), "") ' Chr(34) is the " character
        X_Error_Message = ""
        ' A blank or all-space name falls back to "DS"; the filled table is always named "RS".
        If X_NameSpace.Trim = "" Then X_NameSpace = "DS"
        Dim X_DataSet As New DataSet(X_NameSpace)
        Dim X_SQL_String As String = BuildSQLConnectionString() 'Create string needed for connecting to the database
        Dim X_Adaptor As New OleDbDataAdapter(X_Command, X_SQL_String) 'send command to the database including the connection string
        X_Adaptor.SelectCommand.CommandTimeout = M_Connection_Time_Out
        If IsNothing(X_Adaptor) Then
        Else
            Try
                X_Adaptor.Fill(X_DataSet, "RS")
            Catch x As Exception
                X_Error_Message = x.Message.Trim
                If X_DisplayErrorMessage Then MsgBox(X_Error_Message, vbExclamation)
                X_Adaptor.Dispose()
                ' Callers must test for Nothing or a non-empty X_Error_Message, since no partial
                ' DataSet is returned.
                Return Nothing
            Finally
            End Try
        End If
        X_Adaptor.Dispose()
        Return X_DataSet
    End Function
End Module
