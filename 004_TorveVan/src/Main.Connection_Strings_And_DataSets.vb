Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Module Main


    ''' <summary>
    ''' Builds the OLE DB string for the KOT connection. Unlike BuildSQLConnectionString, it does
    ''' not refresh M_SQL_Password from the policy value. It sends whatever an earlier call left
    ''' there.
    ''' </summary>
    Public Function BuildKOTSQLConnectionString()
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Build Connection String for SQL server access  		
        'Date:    Dec 26, 2001                  
        '---------------------------------------------------------------------------------------------------------------
        Dim lOleDBConn As New OleDb.OleDbConnectionStringBuilder
        ' False selects SQL Server through SQLOLEDB. True selects the Jet Access file at
        ' M_IXBEVO_DB_Path_For_access.
        If M_MS_Access_Database = False Then
            ' Server and database are joined without quoting, so neither may contain a semicolon.
            ' The user and password are added through the builder, which quotes them where needed.
            ' The string returned is the builder's parsed form.
            lOleDBConn.ConnectionString = "Provider=SQLOLEDB" & _
                                          ";Server=" & M_IXBEVO_SQL_SERVER_NAME & _
                                          "; Database=" & M_IXBEVO_SQL_DB_NAME & _
                                          ";Extended Properties=Connect Timeout=" & M_Connection_Time_Out
            lOleDBConn.Add("User ID", M_SQL_User)
            lOleDBConn.Add("Password", M_SQL_Password)

            Return lOleDBConn.ConnectionString
        Else

            ' The path goes in first. The provider and password are then added through the
            ' builder, which quotes them where needed.
            lOleDBConn.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            lOleDBConn.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            lOleDBConn.Add("Jet OLEDB:Database Password", M_ACCESS_Password)

            Return lOleDBConn.ConnectionString
        End If
    End Function
    Public Function BuildSQLConnectionString()
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Build Connection String for SQL server access  		
        'Date:    Dec 26, 2001                  
        '---------------------------------------------------------------------------------------------------------------
        Dim lOleDBConn As New OleDb.OleDbConnectionStringBuilder

        If M_MS_Access_Database = False Then
            ' M_SQL_Password is overwritten only when a policy password exists. Otherwise the
            ' value already held is sent. The change is global, so later builders see it too.
            If M_IXBEVO_SQL_PASSWORD <> "" Then
                M_SQL_Password = PrisaTroTrans.PassWord_Against_Policy(M_IXBEVO_SQL_PASSWORD)
            End If
            lOleDBConn.ConnectionString = "Provider=SQLOLEDB" & _
                                      ";Server=" & M_IXBEVO_SQL_SERVER_NAME & _
                                      "; Database=" & M_IXBEVO_SQL_DB_NAME & _
                                      ";Extended Properties=Connect Timeout=" & M_Connection_Time_Out
            lOleDBConn.Add("User ID", M_SQL_User)
            lOleDBConn.Add("Password", M_SQL_Password)

            Return lOleDBConn.ConnectionString
        Else
            lOleDBConn.ConnectionString = "Data Source=" & M_IXBEVO_DB_Path_For_access
            lOleDBConn.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            lOleDBConn.Add("Jet OLEDB:Database Password", M_ACCESS_Password)

            Return lOleDBConn.ConnectionString
        End If
    End Function
    ''' <summary>
    ''' Produces SqlClient syntax (Data Source, Initial Catalog) with no Provider and no timeout. It
    ''' ignores M_MS_Access_Database and always targets SQL Server.
    ''' </summary>
    Public Function BuildSQLConnectionString_SQL()
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Build Connection String for SQL server access  		
        'Date:    Dec 26, 2001                  
        '---------------------------------------------------------------------------------------------------------------
        Dim lOleDBConn As New Data.SqlClient.SqlConnectionStringBuilder
        If M_IXBEVO_SQL_PASSWORD <> "" Then
            M_SQL_Password = PrisaTroTrans.PassWord_Against_Policy(M_IXBEVO_SQL_PASSWORD)
        End If
        lOleDBConn.ConnectionString = "Data Source=" & M_IXBEVO_SQL_SERVER_NAME & _
                                      ";Initial Catalog=" & M_IXBEVO_SQL_DB_NAME
        lOleDBConn.Add("User ID", M_SQL_User)
        lOleDBConn.Add("Password", M_SQL_Password)
        Return lOleDBConn.ConnectionString
    End Function

    ''' <summary>
    ''' Targets the remote server described by M_Company_Data. Any RSDB_Type other than "SQL",
    ''' including empty, falls to the Access branch.
    ''' </summary>
    Public Function BuildSQLConnectionString_SERVER()
        Dim lOleDBConn As New OleDb.OleDbConnectionStringBuilder

        If M_Company_Data.RSDB_Type = "SQL" Then
            If M_Company_Data.RServer_PWD_POLICY.Trim <> "" Then
                M_Company_Data.RServer_PWD = PrisaTroTrans.PassWord_Against_Policy(M_Company_Data.RServer_PWD_POLICY.Trim)
            End If
            ' The login is always sa; only the password comes from company data. The server name
            ' is trimmed but the database name is not.
            lOleDBConn.ConnectionString = "Provider=SQLOLEDB" & ";Server=" & M_Company_Data.RServer_Name.Trim & "; Database=" & M_Company_Data.RSDB_Name & "; User ID=sa;Extended Properties=Connect Timeout=" & M_Connection_Time_Out
            lOleDBConn.Add("Password", M_Company_Data.RServer_PWD)

            Return lOleDBConn.ConnectionString
        Else
            lOleDBConn.ConnectionString = "Data Source=" & M_Company_Data.RMAccess_File.Trim
            lOleDBConn.Add("Provider", "Microsoft.Jet.Oledb.4.0")
            ' The Access branch reuses the local M_ACCESS_Password, not a company-specific one.
            lOleDBConn.Add("Jet OLEDB:Database Password", M_ACCESS_Password)

            Return lOleDBConn.ConnectionString
        End If
    End Function


    ''' <summary>
    ''' Runs on the shared gOleDBCommand, so it uses whatever connection that command already holds
    ''' and overwrites its CommandText. Calls must not overlap. On failure it returns Nothing with
    ''' X_Error_Message set; on success it returns a dataset named DS with X_Error_Message empty.
    ''' </summary>
    Public Function GetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByRef X_DisplayErrorMessage As Boolean = True) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        Dim pDs As New DataSet("DS")

        X_Error_Message = ""


        Dim pDbDataAdapter As New OleDbDataAdapter
        gOleDBCommand.CommandText = pSQLCommand
        pDbDataAdapter.SelectCommand = gOleDBCommand
        ' 600 seconds is ten minutes. The value is set on the shared command, so it stays for
        ' every later use of gOleDBCommand.
        pDbDataAdapter.SelectCommand.CommandTimeout = 600
        If IsNothing(pDbDataAdapter) Then
            Exit Function
        End If

        Try

            ' Without a table name, Fill names the tables Table, Table1 and so on. Fill opens a
            ' closed connection and closes it again, but leaves an already open one open.
            pDbDataAdapter.Fill(pDs)
            pDbDataAdapter.Dispose()

        Catch ex As Exception
            pDbDataAdapter.Dispose()
            X_Error_Message = ex.Message.Trim
            ' The dialog is modal, so the call blocks until the user closes it.
            If X_DisplayErrorMessage = True Then

                If X_DisplayErrorMessage Then
                    Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    X00.ShowDialog()
                    X00.Dispose()

                End If
            End If
            ' Callers must test for Nothing before reading tables.
            Return Nothing

        Finally

        End Try

        pDbDataAdapter.Dispose()


        Return pDs

    End Function
    ''' <summary>
    ''' Same contract as GetDataSet, but on the shared gSQLCommand through SqlClient.
    ''' </summary>
    Public Function GetDataSet_SQL(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByRef X_DisplayErrorMessage As Boolean = True) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        Dim pDs As New DataSet("DS")

        X_Error_Message = ""

        Dim pDbDataAdapter As New SqlDataAdapter
        gSQLCommand.CommandText = pSQLCommand
        ' SqlClient refuses to run a command on a connection with a pending transaction unless the
        ' command carries that transaction. So gSQLTransaction must be the open one, or Nothing
        ' when none is open.
        gSQLCommand.Transaction = gSQLTransaction
        pDbDataAdapter.SelectCommand = gSQLCommand
        pDbDataAdapter.SelectCommand.CommandTimeout = 600
        If IsNothing(pDbDataAdapter) Then
            Exit Function
        End If

        Try

            pDbDataAdapter.Fill(pDs)

        Catch ex As Exception

            X_Error_Message = ex.Message.Trim
            If X_DisplayErrorMessage = True Then

                If X_DisplayErrorMessage Then
                    Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    X00.ShowDialog()
                    X00.Dispose()

                End If
            End If

            pDbDataAdapter.Dispose()
            Return Nothing

        Finally

        End Try

        pDbDataAdapter.Dispose()


        Return pDs

    End Function
    Public Function GetDataSet_NEW(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByRef X_DisplayErrorMessage As Boolean = True) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        Dim pDs As New DataSet("DS")

        X_Error_Message = ""


        Dim pDbDataAdapterOLD As New OleDbDataAdapter
        Dim pDbDataAdapterNEW As New SqlDataAdapter
        ' Setup follows M_MS_Sql_Database while the fill follows M_MS_Access_Database, so exactly
        ' one of the two flags must be True. Otherwise the adapter that runs has no SelectCommand,
        ' and the call returns Nothing.
        If M_MS_Sql_Database = True Then
            gSQLCommand.CommandText = pSQLCommand
            gSQLCommand.Transaction = gSQLTransaction
            pDbDataAdapterNEW.SelectCommand = gSQLCommand
            pDbDataAdapterNEW.SelectCommand.CommandTimeout = 600
        Else
            gOleDBCommand.CommandText = pSQLCommand
            pDbDataAdapterOLD.SelectCommand = gOleDBCommand
            pDbDataAdapterOLD.SelectCommand.CommandTimeout = 600
        End If

        If IsNothing(pDbDataAdapterOLD) Then
            Exit Function
        End If

        Try
            If M_MS_Access_Database = True Then
                pDbDataAdapterOLD.Fill(pDs)
            Else
                pDbDataAdapterNEW.Fill(pDs)
            End If
            
        Catch ex As Exception

            X_Error_Message = ex.Message.Trim
            If X_DisplayErrorMessage = True Then

                If X_DisplayErrorMessage Then
                    Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    X00.ShowDialog()
                    X00.Dispose()

                End If
            End If
            pDbDataAdapterNEW.Dispose()
            pDbDataAdapterOLD.Dispose()
            Return Nothing

        Finally

        End Try

        pDbDataAdapterOLD.Dispose()
        pDbDataAdapterNEW.Dispose()

        Return pDs

    End Function

    ''' <summary>
    ''' Same contract as GetDataSet, but on gKotOleDBCommand.
    ''' </summary>
    Public Function KotGetDataSet(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_DisplayErrorMessage As Boolean = True) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        Dim pDs As New DataSet("DS")

        X_Error_Message = ""


        Dim pDbDataAdapter As New OleDbDataAdapter
        gKotOleDBCommand.CommandText = pSQLCommand
        pDbDataAdapter.SelectCommand = gKotOleDBCommand
        pDbDataAdapter.SelectCommand.CommandTimeout = 600
        If IsNothing(pDbDataAdapter) Then
            Exit Function
        End If

        Try

            pDbDataAdapter.Fill(pDs)

        Catch ex As Exception

            X_Error_Message = ex.Message.Trim
            ' This dialog is shown on every failure; X_DisplayErrorMessage is not consulted here.
            Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
            X00.ShowDialog()
            X00.Dispose()
            pDbDataAdapter.Dispose()
            Return Nothing

        Finally

        End Try

        pDbDataAdapter.Dispose()


        Return pDs

    End Function

    ''' <summary>
    ''' Sends the query through the socket relay and puts the reply in X_Ds. Returns False on an
    ''' empty reply or on any exception.
    ''' </summary>
    Function GetDataSet_FROM_TCPSERVER(ByVal X_Str As String, ByRef X_Ds As DataSet, ByVal X_DisplayErrorMessage As Boolean, ByRef X_Called_Form As Form) As Boolean

        ' X_Ds must not be Nothing, because this runs outside the Try and the error reaches the
        ' caller. Clear empties the rows but keeps the tables.
        X_Ds.Clear()

        Dim pStr As String

        Dim X01 As Boolean = False
        Dim X_TAb As New DataSet("SocketDetail")
        X_TAb = GetTabInformation()

        M_TCP_IP_PASS_QUERY = X_Str
        ' Val returns 0 for an empty or non-numeric port such as "" or "abc", so such stations
        ' become "PC". "12ab" gives 12, so that station type is kept.
        If Val(M_FI_StationMaster.SERVER_PORT) = 0 Then
            M_FI_StationMaster.StationType = "PC"
        End If
        Try

            pStr = GetDataFromSocket_NEW("RQ_EXECUTE_QUERY", X_TAb, X_Ds, 15, 4, X_Str, "Executing Query", X_Called_Form)

            If pStr.Trim <> "" Then
                ' The markers are stripped first so the bare payload can be compared and parsed.
                pStr = pStr.Replace(gSocketStart, "")
                pStr = pStr.Replace(gSocketEnd, "")

                ' An empty dataset reply still yields one table with a single string column and no
                ' rows. It is added alongside any tables X_Ds already had.
                If pStr.Trim = "<DS />" Then
                    Dim pDatatable As New DataTable
                    pDatatable.Columns.Add("Col1", GetType(String))
                    X_Ds.Tables.Add(pDatatable)
                Else
                    ' X_Ds is ByRef, so the caller's reference now points to the parsed dataset
                    ' and the cleared one is dropped.
                    X_Ds = M_Proc_XML_TO_DataSet(pStr)
                End If

                X01 = True
            Else
                X01 = False
            End If
            Return X01

        Catch ex As Exception
            X01 = False
            Dim X99 As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True, 0, True)
            X99.ShowDialog()
            X99.Dispose()
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Success means only that the reply was non-empty; its content is not checked. There is no Try
    ''' here, so socket errors reach the caller.
    ''' </summary>
    Function ExecuteSQL_FROM_TCPSERVER(ByVal X_Str As String, ByVal X_DisplayErrorMessage As Boolean, ByVal X_Called_Form As Form) As Boolean

        Dim pStr As String

        Dim X_TAb As New DataSet("SocketDetail")

        X_TAb = GetTabInformation()

        M_TCP_IP_PASS_QUERY = X_Str

        Dim X_DS_TABLE As New DataSet


        pStr = GetDataFromSocket_NEW("RQ_EXECUTE_COMMAND", X_TAb, X_DS_TABLE, 60, 4, X_Str, "Executing Command", X_Called_Form)

        If pStr.Trim <> "" Then
            pStr = pStr.Replace(gSocketStart, "")
            pStr = pStr.Replace(gSocketEnd, "")

            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Opens its own connection per call from BuildSQLConnectionString_SERVER, independent of the
    ''' shared commands and transactions. X_DisplayErrorMessage defaults to False here, unlike the
    ''' local variants.
    ''' </summary>
    Public Function GetDataSet_SERVER(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_DisplayErrorMessage As Boolean = False) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        X_Error_Message = ""

        ' X_NameSpace must not be Nothing, since Trim is called on it. A blank value falls back to
        ' DS.
        If X_NameSpace.Trim = "" Then
            X_NameSpace = "DS"
        End If

        Dim pDs As New DataSet(X_NameSpace)

        Dim pOleDbConnStr As String = BuildSQLConnectionString_SERVER()

        ' The command text is pStr, with every double quote removed. SELECT "Qty" FROM T runs as
        ' SELECT Qty FROM T, and a quote inside a string literal is lost too.
        Dim pOleDbAdapter As New OleDbDataAdapter(pStr, pOleDbConnStr)

        ' The connect timeout value is reused as the command timeout, in seconds.
        pOleDbAdapter.SelectCommand.CommandTimeout = M_Connection_Time_Out

        If IsNothing(pOleDbAdapter) Then
            Exit Function
        End If

        Try

            ' Results land in a table named RS.
            pOleDbAdapter.Fill(pDs, "RS")

        Catch ex As Exception

            X_Error_Message = ex.Message.Trim
            If X_DisplayErrorMessage = True Then

                If X_DisplayErrorMessage Then
                    Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    X00.ShowDialog()
                    X00.Dispose()

                End If
            End If
            pOleDbAdapter.Dispose()
            Return Nothing

        Finally

        End Try

        pOleDbAdapter.Dispose()

        Return pDs

    End Function
    ''' <summary>
    ''' Unlike GetDataSet_SERVER, the SQL is sent with its double quotes kept, and the dataset is
    ''' always named DS.
    ''' </summary>
    Public Function GetDataSet_SERVER_NEW(ByVal pSQLCommand As String, ByRef X_Error_Message As String, Optional ByVal X_NameSpace As String = "", Optional ByVal X_DisplayErrorMessage As Boolean = False) As DataSet
        '---------------------------------------------------------------------------------------------------------------
        'Purpose: Fill Oledb Recordset by writing SQL command 		
        'Date:    dec09, 2004                  
        '---------------------------------------------------------------------------------------------------------------
        'pSQLCommand =  SQL Command to execute query
        'X_Error_Message = If any error occured during the execution of SQl Command , This will hold the Error Message
        'NameSpace       Namespace of Dataset
        'X_DisplayErrorMessage - If True - Disaply Error message in Message box , Else no message box

        Dim pStr As String = ""
        pStr = Replace(pSQLCommand, """", "")

        Dim pDs As New DataSet("DS")

        X_Error_Message = ""


        Dim pOleDbConnStr As String = BuildSQLConnectionString_SERVER()


        Dim pDbDataAdapter As New OleDbDataAdapter(pSQLCommand, pOleDbConnStr)
        pDbDataAdapter.SelectCommand.CommandTimeout = M_Connection_Time_Out

        Try
            pDbDataAdapter.Fill(pDs, "RS")

        Catch ex As Exception

            X_Error_Message = ex.Message.Trim
            If X_DisplayErrorMessage = True Then

                If X_DisplayErrorMessage Then
                    Dim X00 As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error_Message, "", True, 0, True)
                    X00.ShowDialog()
                    X00.Dispose()

                End If
            End If
            pDbDataAdapter.Dispose()
            Return Nothing

        Finally

        End Try

        pDbDataAdapter.Dispose()


        Return pDs

    End Function
End Module
