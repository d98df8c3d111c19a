' Loads this station's settings from POS.ini in the startup folder into the module's shared M_ and
' XXX_ fields, then picks the database and checks that it can be reached before the rest of the
' program runs. The file is read whole and split into lines, and each line is matched by key
' prefix. Afterwards a registry station name and, for remote Windows sessions, a user-name suffix
' are applied. The database type then leads either to a file-existence check for Access or, for
' SQL Server, to an optional cloud subscription lookup followed by a server-property query. Any
' fatal gap, such as a missing file, database, subscription or station name, shows a message and
' ends the application with End.
Partial Module Main
    ''' <summary>
    ''' Must run before any code that reads the connection or station fields. Only some fields are
    ''' reset here. This method only ever sets M_Qty_Screen_Required, M_IMEI_REQUIRED and the
    ''' XXX_Cloud_ feature flags to True, so a second call keeps earlier True values.
    ''' </summary>
    Public Sub SystemCfg()
        M_Proc_MULTI_Ixbevo_Check_File()
        Dim c As String = ""
        Dim RtStr As String = ""
        Dim s As String = ""
        Dim iniStr As String = ""
        Dim i As Integer
        Dim startSt As Integer
        Dim endSt As Integer
        Dim myPOSINIPath As String = ""
        Dim IxbevoDBPath As String = ""
        ' The three database flags start False. The type check near the end turns one of them on,
        ' or the application ends.
        M_MS_Access_Database = False
        M_MS_Sql_Database = False
        M_Oracal_Database = False
        ' Server IP and ports start as empty and 0. SERVER IP, SERVER PORT and LISTINING PORT
        ' lines replace them only with non-empty values.
        M_FI_StationMaster.SERVER_IP = ""
        M_FI_StationMaster.SERVER_PORT = 0
        M_FI_StationMaster.Port_No = 0
        ' POS.ini must sit next to the executable; if it is absent, the application ends below.
        myPOSINIPath = Application.StartupPath + "\POS.ini"

        M_Report_Path = Application.StartupPath + "\Reports"
        M_FI_StationMaster.ISRemote_User_CashierInOut_Required = False

        ' These are cleared so that the DATA and SERVER DB rules below, which act only while their
        ' field is empty, start from a fresh state on every call.
        M_IXBEVO_DB_Path_For_access = ""
        M_IXBEVO_SQL_SERVER_NAME = ""
        M_IXBEVO_SQL_DB_NAME = ""

        If System.IO.File.Exists(myPOSINIPath) = False Then
            MsgBox("Sorry could not find Entry file : " + myPOSINIPath + " Application terminating  ..........", MsgBoxStyle.Exclamation, M_MsgBox_Title)

            End
            M_MS_Access_Database = True
            M_MS_Sql_Database = False
            M_Report_Path = My.Application.Info.DirectoryPath + "\Reports"
            IxbevoDBPath = IxbevoDBPath + "\ixbevo_main.mdb"

            M_IXBEVO_Main_DB_Path_For_access = My.Application.Info.DirectoryPath + "\ixbevo_main.mdb"
            M_Type_Of_DataBase = "MSACCESS"

            GoTo Skip
        End If
        Dim myFile As System.IO.FileStream
        ' The file is read in chunks of 1025 bytes, since the bound 1024 gives 1025 elements. Each
        ' chunk is decoded as UTF-8 and appended until Read returns 0 at end of file.
        myFile = System.IO.File.Open(myPOSINIPath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim myBuffer(1024) As Byte
        Dim encode As New System.Text.UTF8Encoding(True)
        Dim myBytesRead As Integer = myFile.Read(myBuffer, 0, myBuffer.Length)
        Do While myBytesRead > 0
            iniStr = iniStr + encode.GetString(myBuffer, 0, myBytesRead)
            myBytesRead = myFile.Read(myBuffer, 0, myBuffer.Length)
        Loop
        myFile.Close()

        ' These are cleared before parsing, so a missing SQL USER or SQL PASSWORD line leaves them
        ' empty instead of keeping a value from an earlier call.
        M_IXBEVO_SQL_USER = ""
        M_IXBEVO_SQL_PASSWORD = ""
        ' Lines must be separated by CR LF; a file with bare LF line ends is split into one long
        ' line.
        Dim arrStr() As String = Split(iniStr, vbCrLf)
        For i = 0 To arrStr.Count - 1
            ' Upper-casing here makes every key match case-insensitive. It also makes every value
            ' parsed from c upper case, including paths, names and the SQL password.
            c = arrStr(i).Trim.ToUpper
            If Len(Trim(c)) > 0 Then
                ' Lines whose first character is an apostrophe are comments and skip all key
                ' tests.
                If Mid(c, 1, 1) = "'" Then GoTo NxtPrt
                ' Each key block matches by prefix, removes the key text, then removes every = and
                ' ; from c, leaving only the value. Because c is overwritten, later tests on the
                ' same line see that value rather than the key. For example, "SLIDEELAPSETIME=30;"
                ' leaves "30" and Val gives 30; a missing or non-numeric value gives 0.
                If Left(UCase(c), Len("SLIDEELAPSETIME=")) = "SLIDEELAPSETIME=" Then
                    c = Replace(UCase(c), "SLIDEELAPSETIME=", "", 1)

                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")

                    M_SLIDEELAPSETIME = Val(c)
                End If
                If Left(UCase(c), Len("RESTARTTIME=")) = "RESTARTTIME=" Then
                    c = Replace(UCase(c), "RESTARTTIME=", "", 1)

                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")

                    M_RESTARTTIME = Val(c)
                End If
                ' Only YES turns the quantity screen on; any other value leaves the flag as it
                ' was.
                If Left(UCase(c), Len("QTY SCREEN REQUIRED=")) = "QTY SCREEN REQUIRED=" Then
                    c = Replace(UCase(c), "QTY SCREEN REQUIRED=", "", 1)

                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")

                    If UCase(c) = "YES" Then
                        M_Qty_Screen_Required = True
                    End If
                End If
                If Left(UCase(c), Len("SECOND MONITOR=")) = "SECOND MONITOR=" Then
                    c = Replace(UCase(c), "SECOND MONITOR=", "", 1)

                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")

                    M_Second_Screen_Number = Val(c)
                End If

                ' The value replaces the default Reports folder under the startup path, in upper
                ' case.
                If Left(UCase(c), Len("REPORT=")) = "REPORT=" Then
                    c = Replace(UCase(c), "REPORT=", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    M_Report_Path = c.Trim.ToUpper
                End If
                If Left(UCase(c), Len("STATIONNAME=")) = "STATIONNAME=" Then
                    c = Replace(UCase(c), "STATIONNAME=", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    M_FI_StationMaster.StationName = c.Trim.ToUpper
                End If
                ' The key needs no = directly after it, since all = signs are stripped. "TYPE OF
                ' DATABASE = MSSQL;" becomes "  MSSQL", which is trimmed to "MSSQL".
                If Left(UCase(c), Len("TYPE OF DATABASE")) = "TYPE OF DATABASE" Then
                    c = Replace(UCase(c), "TYPE OF DATABASE", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_Type_Of_DataBase = c.Trim.ToUpper
                End If
                ' WIDTH goes through Val, while HEIGHT and FONT SIZE below keep the trimmed text
                ' as it stands.
                If Left(UCase(c), Len("WIDTH")) = "WIDTH" Then
                    c = Replace(UCase(c), "WIDTH", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_Form_Ratio_Width = Val(c.Trim)

                End If
                If Left(UCase(c), Len("HEIGHT")) = "HEIGHT" Then
                    c = Replace(UCase(c), "HEIGHT", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_Form_Ratio_Height = c.Trim

                End If
                If Left(UCase(c), Len("FONT SIZE")) = "FONT SIZE" Then
                    c = Replace(UCase(c), "FONT SIZE", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_Form_Ratio_Font_Size = c.Trim
                End If
                ' Takes the text from "DATA" up to the first ";", then everything after the first
                ' "=". For example, "ONLINEDATA=\\SRV\SHARE\X.MDB;" gives "\\SRV\SHARE\X.MDB". The
                ' ";" terminator may be left out; the text then runs to the end of the line.
                If Mid(c, 1, 10).Trim.ToUpper = "ONLINEDATA" Then
                    startSt = InStr(1, c, "DATA")
                    endSt = InStr(startSt, c, ";")
                    If endSt = 0 Then endSt = Len(c) + 1
                    RtStr = Mid(c, startSt, endSt - startSt)
                    startSt = InStr(1, RtStr, "=")
                    RtStr = Mid(RtStr, startSt + 1, Len(RtStr))
                    RtStr = RtStr

                    M_IXBEVO_DB_Path_For_access = RtStr
                    ' A path containing "\\" is a network share, so this station is a Client; a
                    ' local path such as "C:\POS\X.MDB" makes it the Server. For SQL Server the
                    ' role is set again later from the server's machine name.
                    If InStr(M_IXBEVO_DB_Path_For_access, "\\", CompareMethod.Text) > 0 Then
                        M_POS_CLIENT_SERVER = "Client"
                    Else
                        M_POS_CLIENT_SERVER = "Server"
                    End If
                    ' The DATA rule below sets this back to False only when it is the rule that
                    ' sets the path.
                    M_POS_ONLINE_WITH_IXBEVO = True

                End If
                ' Used only when no ONLINEDATA line has already set the path, so an earlier
                ' ONLINEDATA line wins. "DATA=C:\POS;" gives "C:\POS\ixbevo.mdb", and the paid path
                ' becomes "C:\POS\ixbevo_paid.mdb".
                If Mid(c, 1, 4) = "DATA" Then
                    ' A second DATA line is ignored as well, because the path is set by then. A
                    ' later ONLINEDATA line still replaces M_IXBEVO_DB_Path_For_access but leaves
                    ' the main and paid paths taken from DATA.
                    If M_IXBEVO_DB_Path_For_access.Trim = "" Then
                        M_POS_ONLINE_WITH_IXBEVO = False
                        startSt = InStr(1, c, "DATA")
                        endSt = InStr(startSt, c, ";")
                        If endSt = 0 Then endSt = Len(c) + 1
                        RtStr = Mid(c, startSt, endSt - startSt)
                        startSt = InStr(1, RtStr, "=")
                        RtStr = Mid(RtStr, startSt + 1, Len(RtStr))
                        RtStr = RtStr & "\ixbevo.mdb"
                        M_IXBEVO_Main_DB_Path_For_access = RtStr

                        M_IXBEVO_DB_Path_For_access = RtStr
                        ' The folder text is upper case, so only the lower-case suffix appended
                        ' above matches this case-sensitive Replace.
                        M_IXBEVO_DB_Path_For_access_IXBEVO_PAID = RtStr.Replace("\ixbevo.mdb", "\ixbevo_paid.mdb")
                        If InStr(M_IXBEVO_DB_Path_For_access, "\\", CompareMethod.Text) > 0 Then
                            M_POS_CLIENT_SERVER = "Client"
                        Else
                            M_POS_CLIENT_SERVER = "Server"
                        End If
                    End If

                End If
                ' Server names are kept in upper case, and the utility-name comparison in the SQL
                ' Server branch depends on that.
                If Left(UCase(c), Len("SERVER NAME")) = "SERVER NAME" Then
                    c = Replace(UCase(c), "SERVER NAME", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_IXBEVO_SQL_SERVER_NAME = c.Trim.ToUpper
                End If
                ' M_IXBEVO_SQL_DB_NAME was cleared at the start, so the first SERVER DB line wins
                ' and later ones are ignored. SERVER MAIN DB below keeps the last such line
                ' instead.
                If Left(UCase(c), Len("SERVER DB")) = "SERVER DB" Then
                    c = Replace(UCase(c), "SERVER DB", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If M_IXBEVO_SQL_DB_NAME.ToString.Trim = "" Then M_IXBEVO_SQL_DB_NAME = c.Trim.ToUpper
                End If
                If Left(UCase(c), Len("SERVER MAIN DB")) = "SERVER MAIN DB" Then
                    c = Replace(UCase(c), "SERVER MAIN DB", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_IXBEVO_SQL_MAIN_DB_NAME = c.Trim.ToUpper
                End If
                ' Sets both the ixbevo user and the general M_SQL_User, in upper case.
                If Left(UCase(c), Len("SQL USER")) = "SQL USER" Then
                    c = Replace(UCase(c), "SQL USER", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    M_IXBEVO_SQL_USER = c.Trim.ToUpper
                    M_SQL_User = M_IXBEVO_SQL_USER
                End If
                ' The stored password is the upper-cased value. M_SQL_Password is set from
                ' PrisaTroTrans.PassWord_Against_Policy applied to that value, and it stays
                ' unchanged when the value is empty.
                If Left(UCase(c), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                    If Left(UCase(c), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                        c = Replace(UCase(c), "SQL PASSWORD", "", 1)
                        c = Replace(c, "=", "")
                        c = Replace(c, ";", "")
                        c = Trim(c)
                        M_IXBEVO_SQL_PASSWORD = c.Trim.ToUpper
                        If c.Trim <> "" Then M_SQL_Password = PrisaTroTrans.PassWord_Against_Policy(c.Trim)
                    End If
                End If
                ' As with the quantity screen, only YES sets the IMEI flag.
                If Left(UCase(c), Len("IMEI REQUIRED")) = "IMEI REQUIRED" Then
                    c = Replace(UCase(c), "IMEI REQUIRED", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim.ToUpper = "YES" Then M_IMEI_REQUIRED = True
                End If

                If Left(UCase(c), Len("SERVER IP")) = "SERVER IP" Then
                    c = Replace(UCase(c), "SERVER IP", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim <> "" Then
                        M_FI_StationMaster.SERVER_IP = c.Trim
                    End If
                End If
                If Left(UCase(c), Len("SERVER PORT")) = "SERVER PORT" Then
                    c = Replace(UCase(c), "SERVER PORT", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim <> "" Then
                        M_FI_StationMaster.SERVER_PORT = c.Trim
                    End If

                End If
                If Left(UCase(c), Len("LISTINING PORT")) = "LISTINING PORT" Then
                    c = Replace(UCase(c), "LISTINING PORT", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim <> "" Then
                        M_FI_StationMaster.Port_No = c.Trim
                    End If

                End If
                If Left(UCase(c), Len("SQL USER")) = "SQL USER" Then
                    c = Replace(UCase(c), "SQL USER", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim <> "" Then
                        M_SQL_User = c.Trim
                    End If

                End If
                If Left(UCase(c), Len("SQL PASSWORD")) = "SQL PASSWORD" Then
                    c = Replace(UCase(c), "SQL PASSWORD", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    c = Trim(c)
                    If c.Trim <> "" Then
                        M_SQL_Password = PrisaTroTrans.PassWord_Against_Policy(c.Trim)
                    End If

                End If
                ' The report-entry (cloud) database server; without this key it is this machine.
                If Left(UCase(c), Len("EVVOTIA SERVER")) = "EVVOTIA SERVER" Then
                    c = Replace(UCase(c), "EVVOTIA SERVER", "", 1)
                    c = Replace(c, "=", "")
                    c = Replace(c, ";", "")
                    If c.Trim <> "" Then M_Evvotia_Server_Name = c.Trim
                End If
                ' Codes and passwords are taken after the first "=" as written, not upper-cased.
                If Left(UCase(c), Len("LOCATION CODE PASSWORD")) = "LOCATION CODE PASSWORD" Then M_Location_Code_Password = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                ' Only the first = separates key from value, so "SMTP PASSWORD=A=b" gives "A=b",
                ' whereas the upper-cased keys above drop every = from their values. With no = at
                ' all, InStr returns 0 and the whole line is taken.
                If Left(UCase(c), Len("DELETE TRANSACTIONS AND MASTERS CODE")) = "DELETE TRANSACTIONS AND MASTERS CODE" Then M_Delete_Transactions_And_Masters_Code = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                If Left(UCase(c), Len("DELETE MASTERS CODE")) = "DELETE MASTERS CODE" Then M_Delete_Masters_Code = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                If Left(UCase(c), Len("DELETE TRANSACTIONS CODE")) = "DELETE TRANSACTIONS CODE" Then M_Delete_Transactions_Code = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                ' SQL DEFAULT PASSWORD stores the raw text without PassWord_Against_Policy. Like
                ' the SQL PASSWORD lines, it overwrites M_SQL_Password, so whichever of these
                ' lines comes last in the file wins.
                If Left(UCase(c), Len("SQL DEFAULT PASSWORD")) = "SQL DEFAULT PASSWORD" Then M_SQL_Password = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                If Left(UCase(c), Len("ENTRY SERVER SQL PASSWORD")) = "ENTRY SERVER SQL PASSWORD" Then M_IXBEVO_SQL_ENTRY_SERVER_EVVOTIA_PWD = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
                If Left(UCase(c), Len("SMTP PASSWORD")) = "SMTP PASSWORD" Then M_SMTP_Password = Mid(arrStr(i), InStr(arrStr(i), "=") + 1).Trim
            End If
NxtPrt:
        Next
Skip:
        ' A non-empty StationName in the per-user registry settings saved under the product name
        ' overrides the STATIONNAME line.
        Dim WindowsPath As String = ""
        WindowsPath = GetSetting(Application.ProductName, "RestaurantCloudSettings", "StationName", "")
        If WindowsPath <> "" Then

            M_FI_StationMaster.StationName = WindowsPath
        End If
        ' For a remote Windows session, POS.ini is read again and scanned for a line starting with
        ' $REMOTEUSER$. The first loop passes over such lines because no key starts with $. The
        ' flag is reset first, so without the marker it stays False.
        If M_Window_User_IS_From_Remote_Session = True Then
            M_FI_StationMaster.ISRemote_User_CashierInOut_Required = False
            Dim myFile1 As System.IO.FileStream
            myFile1 = System.IO.File.Open(myPOSINIPath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim myBuffer1(1024) As Byte
            Dim encode1 As New System.Text.UTF8Encoding(True)
            Dim myBytesRead1 As Integer = myFile1.Read(myBuffer1, 0, myBuffer1.Length)
            Do While myBytesRead1 > 0
                iniStr = iniStr + encode1.GetString(myBuffer1, 0, myBytesRead1)
                myBytesRead1 = myFile1.Read(myBuffer1, 0, myBuffer1.Length)
            Loop
            myFile1.Close()
            arrStr = Split(iniStr, vbCrLf)
            For i = 0 To arrStr.Count - 1

                c = arrStr(i).Trim.ToUpper
                ' The Windows user name is appended to the station name; for example, "TILL1" with
                ' user "USER1" becomes "TILL1USER1". Exit For stops at the first marker, so the
                ' name is appended only once.
                If Left(UCase(c), Len("$REMOTEUSER$")) = "$REMOTEUSER$" Then

                    If M_Window_User_IS_From_Remote_Session = True Then
                        M_FI_StationMaster.StationName = M_FI_StationMaster.StationName & M_Window_User_Name
                        M_FI_StationMaster.ISRemote_User_CashierInOut_Required = True
                        Exit For
                    End If


                End If
            Next
        End If
        ' An empty or unknown type falls back to Access. ORACAL sets only M_Oracal_Database, so it
        ' fails the check below and ends the application. For MSSQL the path field holds the
        ' database name instead of a file path.
        If M_Type_Of_DataBase = "" Then
            M_Type_Of_DataBase = "MSACCESS"
            M_MS_Access_Database = True
        Else
            If M_Type_Of_DataBase = "MSACCESS" Then
                M_MS_Access_Database = True
            ElseIf M_Type_Of_DataBase = "MSSQL" Then
                M_MS_Sql_Database = True
                M_IXBEVO_DB_Path_For_access = M_IXBEVO_SQL_DB_NAME
            ElseIf M_Type_Of_DataBase = "ORACAL" Then
                M_Oracal_Database = True
            Else
                M_MS_Access_Database = True
                M_Type_Of_DataBase = "MSACCESS"
            End If
        End If

        If M_MS_Access_Database = False And M_MS_Sql_Database = False Then
            MsgBox("Error As not selected any type of database.............!", MsgBoxStyle.Critical)
            End
        End If

        ' M_Dt_S is the delimiter put around date literals in SQL text: Access expects #...#, and
        ' SQL Server takes quotes.
        If M_MS_Access_Database = True Then
            M_Dt_S = "#"
        ElseIf M_MS_Sql_Database = True Then
            M_Dt_S = "'"
        Else
            M_Dt_S = "'"
        End If
        Dim sSQL As String = ""
        Dim ErrMsg As String = ""
        Dim AvlDB As DataSet = New DataSet
        ' Only SQL Server goes through connection checks here; Access only needs its database file
        ' to exist.
        If M_MS_Sql_Database = True Then


            ' The literal is compared in upper case because parsed server names are already upper
            ' case. It is then replaced by M_Evvotia_Server_Name, which switches on the cloud path
            ' below.
            If M_IXBEVO_SQL_SERVER_NAME = UCase("ThinkSofwareRestCloudUtility") Then M_IXBEVO_SQL_SERVER_NAME = M_Evvotia_Server_Name

            ' The entry server name is saved before the cloud lookup below replaces
            ' M_IXBEVO_SQL_SERVER_NAME with the subscriber's own server.
            M_IXBEVO_SQL_ENTRY_SERVER_NAME_EVVOTIA = M_IXBEVO_SQL_SERVER_NAME
            ' When the configured server is the entry server, the station runs in cloud mode. It
            ' needs an internet connection and an open entry-server connection, or the application
            ' ends.
            If M_IXBEVO_SQL_SERVER_NAME = M_Evvotia_Server_Name Then
                If M_Proc_CheckForInternetConnection() = False Then
                    Dim myMsg1 As New MsgBoxThinkSoft(M_MsgBox_Title, "Please Check Internet Connection........!", "", True, 0, True)
                    myMsg1.ShowDialog()
                    myMsg1.Dispose()
                    End
                End If
                XXX_Is_Cloud_Restaurant_Sofware = True
                Dim connCloud As SqlClient.SqlConnection = New SqlClient.SqlConnection
                If M_Proc_Open_Connection_Gloablly_EVVOTIA(connCloud) = False Then
                    MsgBox("Error while fetching main Entry server", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                    End
                End If
                ' An empty EmailID means this machine has not registered yet. The registration
                ' form is shown and the application ends in either outcome, so the new settings
                ' take effect only on the next start.
                Dim tmpStr As String = GetSetting(Application.ProductName, "RestaurantCloudSettings", "EmailID", "")
                If tmpStr = "" Then
                    Dim ff As Frm_Restaurant_Cloud_Registrtion
                    ff = New Frm_Restaurant_Cloud_Registrtion
                    ff.ShowDialog()
                    If ff.IsRegistered = True Then
                        MsgBox("SuccessFully Registered...... Thanks now Please re-start Software..", MsgBoxStyle.Information, M_MsgBox_Title)
                        End
                    Else
                        MsgBox("Sorry you have not registered ....... Please register next time", MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        End
                    End If

                Else
                    XXX_Cloud_EmailID = tmpStr
                    ' The email is stored before ChangeStationName and the entry connection run.
                    ' The query looks it up as login_id, with single quotes doubled as SQL string
                    ' literals require.
                    ChangeStationName()
                    M_Proc_Open_Connection_EVVOTIA()

                    sSQL = "select from_dt,to_dt,dbserver,dbname,dbuser,Pwd_Policy,Is_Report_Required," _
                        & "Is_Inventory_Required" _
                        & " from cust_rec_Restaurant_Cloud where login_id='" + Replace(XXX_Cloud_EmailID, "'", "''") + "'"

                    ' Any error from the entry-server query ends the application.
                    AvlDB = GetDataSet_EVVOTIA(sSQL, ErrMsg, "", True)
                    If ErrMsg.Trim <> "" Then
                        MsgBox("While feteching details " + ErrMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        End
                    End If
                    Dim iMsgReply As Short
                    ' An unknown email ends the application. Answering Yes first logs the email as
                    ' unregistered and clears the stored EmailID, so the next start shows the
                    ' registration form again.
                    If AvlDB.Tables(0).Rows.Count = 0 Then
                        iMsgReply = MsgBox("Sorry registered Email : " + XXX_Cloud_EmailID + " not found in server,  do you want to re-configure.....?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, M_MsgBox_Title)
                        If iMsgReply = vbYes Then
                            sSQL = "insert into cust_rec_Restaurant_Cloud_UnRegistered(Login_id,Un_reg_DT,Reason) values" _
                                                & "('" + Replace(XXX_Cloud_EmailID, "'", "''") + "','" + Format(Now, "yyyy-MM-dd hh:mm:ss") + "','as in Client system local paramter found but not found at our server table')"
                            ExecuteSQL_EVVOTIA(sSQL, ErrMsg)
                            SaveSetting(Application.ProductName, "RestaurantCloudSettings", "EmailID", "")
                            MsgBox("Please re-run software for re-configuration...............!", MsgBoxStyle.Information, M_MsgBox_Title)
                        End If
                        End
                    End If
                    ' Both sides are cut to the date, so the subscription is valid through the
                    ' whole of its to_dt day; only a later day ends the application.
                    If CDate(Format(Now, "yyyy-MM-dd")) <= CDate(Format(AvlDB.Tables(0).Rows(0).Item("to_dt"), "yyyy-MM-dd")) Then
                    Else
                        MsgBox("Sorry your subscription is over " + ErrMsg, MsgBoxStyle.Exclamation, M_MsgBox_Title)
                        End
                    End If
                    ' The subscription row replaces the INI server, database, user and password,
                    ' and the _CLOUD copies below hold the same values separately. M_SQL_Password
                    ' is not changed here.
                    M_IXBEVO_SQL_SERVER_NAME = AvlDB.Tables(0).Rows(0).Item("dbserver").ToString.Trim
                    M_IXBEVO_SQL_DB_NAME = AvlDB.Tables(0).Rows(0).Item("dbname").ToString.Trim
                    M_IXBEVO_SQL_USER = AvlDB.Tables(0).Rows(0).Item("dbuser").ToString.Trim
                    M_IXBEVO_SQL_PASSWORD = AvlDB.Tables(0).Rows(0).Item("Pwd_Policy").ToString.Trim
                    M_IXBEVO_DB_Path_For_access = AvlDB.Tables(0).Rows(0).Item("dbname").ToString.Trim

                    XXX_Cloud_ExpiryDate = Format(AvlDB.Tables(0).Rows(0).Item("to_dt"), "dd-MMM-yyyy")
                    ' Each feature flag is set only when its column is non-null and True; null or
                    ' False leaves the flag as it was.
                    If IsDBNull(AvlDB.Tables(0).Rows(0).Item("Is_Report_Required")) = False Then
                        If AvlDB.Tables(0).Rows(0).Item("Is_Report_Required") = True Then
                            XXX_Cloud_Is_Report_Required = True
                        End If
                    End If
                    If IsDBNull(AvlDB.Tables(0).Rows(0).Item("Is_Inventory_Required")) = False Then
                        If AvlDB.Tables(0).Rows(0).Item("Is_Inventory_Required") = True Then
                            XXX_Cloud_Is_Inventory_Required = True
                        End If
                    End If
                    M_IXBEVO_SQL_SERVER_NAME_CLOUD = AvlDB.Tables(0).Rows(0).Item("dbserver").ToString.Trim
                    M_IXBEVO_SQL_DB_NAME_CLOUD = AvlDB.Tables(0).Rows(0).Item("dbname").ToString.Trim
                    M_IXBEVO_SQL_USER_CLOUD = AvlDB.Tables(0).Rows(0).Item("dbuser").ToString.Trim
                    M_IXBEVO_SQL_PASSWORD_CLOUD = AvlDB.Tables(0).Rows(0).Item("Pwd_Policy").ToString.Trim

                End If
                connCloud.Close()
            End If
            M_Proc_Open_Connection_Gloablly()
            ' SERVERPROPERTY and CONNECTIONPROPERTY are SQL Server built-ins. This one-row query
            ' therefore shows that the connection works and also describes the server and this
            ' client's connection.
            sSQL = "SELECT "
            sSQL = sSQL & " SERVERPROPERTY('MachineName') AS [SqlServer_ServerName] "
            sSQL = sSQL & ",SERVERPROPERTY('ServerName') AS [SqlServer_ServerInstanceName] "
            sSQL = sSQL & ",SERVERPROPERTY('InstanceName') AS [SqlServer_Instance] "
            sSQL = sSQL & ",SERVERPROPERTY('Edition') AS [SqlServer_Edition]"
            sSQL = sSQL & ",SERVERPROPERTY('ProductVersion') AS [SqlServer_ProductVersion] "
            sSQL = sSQL & ",CONNECTIONPROPERTY('net_transport') AS SqlServer_net_transport"
            sSQL = sSQL & ",CONNECTIONPROPERTY('protocol_type') AS SqlServer_protocol_type"
            sSQL = sSQL & ",CONNECTIONPROPERTY('auth_scheme') AS SqlServer_auth_type_window_or_SqlLogIn"
            sSQL = sSQL & ",CONNECTIONPROPERTY('local_net_address') AS SqlServer_net_address"
            sSQL = sSQL & ",CONNECTIONPROPERTY('local_tcp_port') AS SqlServer_tcp_port"
            sSQL = sSQL & ",CONNECTIONPROPERTY('client_net_address') AS client_public_net_ip"
            AvlDB = GetDataSet_NEW(sSQL, ErrMsg, "", True)

            ' ErrMsg is replaced by text that starts with "SQL Server does not exist". The check
            ' after the message therefore always matches, and any query error ends the
            ' application.
            If ErrMsg.Trim <> "" Then
                ErrMsg = "SQL Server does not exist" & vbCrLf
                ErrMsg = ErrMsg & "Check Server Name : " & M_IXBEVO_SQL_SERVER_NAME & vbCrLf
                ErrMsg = ErrMsg & "Check DB Name : " & M_IXBEVO_SQL_DB_NAME

                Dim mymsg As New MsgBoxThinkSoft(M_MsgBox_Title, ErrMsg, "", True, 0, True)
                mymsg.ShowDialog()
                mymsg.Dispose()
                If InStr(ErrMsg, "SQL Server does not exist", CompareMethod.Binary) > 0 Then End

            Else
                ' An empty result only warns and carries on, keeping the role from the INI.
                If AvlDB.Tables(0).Rows.Count = 0 Then
                    ErrMsg = "Record not found at SystemCfg while taking server name...."
                    Dim mymsg As New MsgBoxThinkSoft(M_MsgBox_Title, ErrMsg, "", True, 0, True)
                    mymsg.ShowDialog()
                    mymsg.Dispose()
                Else
                    ' The role is set again here: this station is the Server only when its
                    ' computer name equals the SQL Server machine name. This replaces the role
                    ' taken from DATA or ONLINEDATA.
                    If My.Computer.Name.Trim = AvlDB.Tables(0).Rows(0).Item("SqlServer_ServerName").ToString.Trim Then
                        M_POS_CLIENT_SERVER = "Server"
                    Else
                        M_POS_CLIENT_SERVER = "Client"
                    End If
                    XXX_SqlServer_ServerName = AvlDB.Tables(0).Rows(0).Item("SqlServer_ServerName").ToString.Trim
                    XXX_SqlServer_ServerInstanceName = AvlDB.Tables(0).Rows(0).Item("SqlServer_ServerInstanceName").ToString.Trim
                    XXX_SqlServer_Instance = AvlDB.Tables(0).Rows(0).Item("SqlServer_Instance").ToString.Trim
                    XXX_SqlServer_Edition = AvlDB.Tables(0).Rows(0).Item("SqlServer_Edition").ToString.Trim
                    XXX_SqlServer_ProductVersion = AvlDB.Tables(0).Rows(0).Item("SqlServer_ProductVersion").ToString.Trim
                    XXX_SqlServer_net_transport = AvlDB.Tables(0).Rows(0).Item("SqlServer_net_transport").ToString.Trim
                    XXX_SqlServer_protocol_type = AvlDB.Tables(0).Rows(0).Item("SqlServer_protocol_type").ToString.Trim
                    XXX_SqlServer_auth_type_window_or_SqlLogIn = AvlDB.Tables(0).Rows(0).Item("SqlServer_auth_type_window_or_SqlLogIn").ToString.Trim
                    XXX_SqlServer_net_address = AvlDB.Tables(0).Rows(0).Item("SqlServer_net_address").ToString.Trim
                    XXX_SqlServer_tcp_port = AvlDB.Tables(0).Rows(0).Item("SqlServer_tcp_port").ToString.Trim
                    XXX_client_public_net_ip = AvlDB.Tables(0).Rows(0).Item("client_public_net_ip").ToString.Trim
                    If XXX_Is_Cloud_Restaurant_Sofware = True Then
                    End If
                End If

            End If

        Else
            ' For Access the database file must exist. With a DATA line this is the folder plus
            ' "\ixbevo.mdb".
            If System.IO.File.Exists(M_IXBEVO_DB_Path_For_access) = False Then
                Dim mymsg As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry The Database : " + M_IXBEVO_DB_Path_For_access + " not found in system.....!", "", True, 0, True)
                mymsg.ShowDialog()
                mymsg.Dispose()
                End
            End If


        End If


        ' This check comes last, after the registry value and any remote-user suffix, so either
        ' can supply the name. Without a name the application ends.
        If M_FI_StationMaster.StationName.Trim = "" Then
            MsgBox("Sorry Station Name not specified at POS.INI......!", MsgBoxStyle.Exclamation, M_MsgBox_Title)
            End
        End If


    End Sub


End Module
