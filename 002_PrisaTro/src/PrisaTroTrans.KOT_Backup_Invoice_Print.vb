' Prints KOT slips and invoices through System.Drawing.Printing, using the class's shared
' connection fields: mOleDBCnn when M_MS_Access_Database is True, otherwise mSqlCnn, which each
' public function opens at its start and closes before it returns. The KOT routine finds the
' printers from Kitchen_Master and has Pre_Proce_For_KOT_Printing fill a work table for this
' computer and user. It prints one document per distinct printer in that table, logs each print to
' KOT_PUNCH_RECORDS and raises KOT_Print_Seq_No. It then sends copies to P1 through P5 through
' Print_KOT03. The invoice routine checks the company rate decimals and confirms the FI_GIISHEAD
' row, prints through M_Proc_Print_Invoice_01, raises Print_Seq_Number_Bill and logs to
' BILL_PRINT_RECORDS. The page handlers run inside Print(), so fields such as XXX_Invoice_No and
' XXX_KOT_Printer_Name must be set before each Print call.
Imports ThinkSoftLib001.Think_SoftDB
Imports System.Data
Imports System.Drawing.Printing
Imports C1.Win.C1List
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq


Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns True after printing, and also when the only configured printer is "NA". Otherwise it
    ''' returns False and puts the reason in X_Return_String.
    ''' </summary>
    Public Function M_Proc_KOT_Print_Backup24_March_2021(ByVal XX_KOT_No As Int64, ByVal X_Loc_code As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, ByVal X_User_Name As String, ByVal X_Station_ID As Int16, ByRef X_Return_String As String) As Boolean


        Dim mDataSet As New DataSet
        Dim mDataSet_KOT_1 As New DataSet
        Dim mQry As String = ""
        Dim mErrorMessage As String = ""
        ' The Access path begins a transaction and binds it to mOleDBCommand; the SQL path only
        ' binds the connection. Each path closes an open connection first so that a new
        ' ConnectionString can be assigned and opened.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            If mOleDBCnn.State = ConnectionState.Open Then mOleDBCnn.Close()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            If mSqlCnn.State = ConnectionState.Open Then mSqlCnn.Close()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn

        End If

        Dim mKOTPrintTable As String
        Dim mPrintPage As New DataSet
        Dim mSqlStr_Temp As String = ""
        Dim mDataSet_KOT As New DataSet
        Dim mDataset_shared_Printer As New DataSet

        ' The printers are those of the kitchens that hold the items on this KOT. Lines join
        ' fi_itmmast on itemid to get kitchen_no. XX_KOT_No is Int64, so it goes into the SQL as a
        ' bare numeric literal.
        mQry = "select distinct Printer_Name from Kitchen_Master where kitchen_no in " _
            & "(select distinct kitchen_no from fi_giisftr a, fi_itmmast b " _
            & " where a.itemid= b.itemid and kotno=" & XX_KOT_No & ")"
        mDataSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, False)
        ' No rows means no kitchen of any item on the KOT has a Printer_Name row. This is reported
        ' as a failure.
        If mDataSet.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Printer not define defined......!"
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If

        ' Printing is skipped as a success only when exactly one printer comes back and it reads
        ' "NA" in any letter case. If NA is returned along with other printers, it is not treated
        ' specially here.
        If mDataSet.Tables(0).Rows.Count = 1 Then
            If mDataSet.Tables(0).Rows(0).Item(0).ToString.ToUpper = "NA" Then
                X_Return_String = "KOT Print not required ......!"
                If M_MS_Access_Database = True Then
                    mOleDBCommand.Dispose()
                    mOleDBCnn.Close()
                    mOleDBCnn.Dispose()
                Else
                    mSqlCommand.Dispose()
                    mSqlCnn.Close()
                    mSqlCnn.Dispose()
                End If
                Return True
            End If
        End If
        mDataSet.Dispose()
        Dim mPrinterList As PrinterSettings = New PrinterSettings()

        ' The REF_NO of one line of the KOT becomes XXX_Invoice_No. It is written unquoted into
        ' the KOT_PUNCH_RECORDS inserts and the log text below.
        mQry = "SELECT TOP 1 REF_NO FROM FI_GIISFTR WHERE KOTNO=" & XX_KOT_No
        mPrintPage = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, False)

        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If
        If mPrintPage.Tables(0).Rows.Count = 0 Then
            X_Return_String = XX_KOT_No & " not available.....!"
            mSqlCnn.Close()
            Return False
        End If
        XXX_Invoice_No = mPrintPage.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
        ' The work table name is built from the cleaned computer name and the OS login name, not
        ' X_User_Name. For example, computer "POS-1" and login "ram s" give "KOTPOS1rams_KOT".
        Dim mKOTPrint_UserTable As String = "KOT" & M_Table_Name_Part(X_ComputerName) & M_Table_Name_Part(System.Environment.UserName) & "_KOT"
        Dim mbStatus_check As Boolean = False
        Dim mReturnString As String = ""
        ' Pre_Proce_For_KOT_Printing must fill the work table before the reads below. If it fails,
        ' its message is passed back unchanged.
        mbStatus_check = Pre_Proce_For_KOT_Printing(XX_KOT_No, mKOTPrint_UserTable, mReturnString)
        If mbStatus_check = False Then
            X_Return_String = mReturnString
            M_Close_Print_Connection()
            Return False
        End If
        mKOTPrintTable = mKOTPrint_UserTable
        ' This ordered read is only used to confirm the table has rows; the next query replaces
        ' mDataSet_KOT.
        mQry = "select * from " & mKOTPrint_UserTable & " ORDER BY Printer_Name,Record_no "
        mDataSet_KOT = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, False)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            M_Close_Print_Connection()
            Return False
        End If
        If mDataSet_KOT.Tables(0).Rows.Count = 0 Then
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Return_String = "Record not found..............!!!!"
            Return False
        End If

        ' Each distinct Printer_Name in the work table becomes one print job in the loop below.
        mQry = "select distinct Printer_name from " & mKOTPrint_UserTable
        mDataSet_KOT = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, False)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            Return False
        End If

        ' Cleared so that it holds "" while the primary printers print. It gets P1 through P5 only
        ' in the extra pass after the loop.
        XXX_KOT_Additional_Printer_Name = ""
        Dim mCounter As Int16
        For mCounter = 0 To mDataSet_KOT.Tables(0).Rows.Count - 1
            Try
                ' Doubled quotes let the user name sit inside a SQL string literal in the insert
                ' below.
                Dim mUserName As String = X_User_Name.Replace("'", "''")
                Dim Mypersonaldocument1 As System.Drawing.Printing.PrintDocument
                Mypersonaldocument1 = New System.Drawing.Printing.PrintDocument
                ' A new PrintDocument is created for each printer and M_Proc_Print_KOT_01 draws
                ' its pages. XXX_KOT_Printer_Name is set before Print(), so the handler can see
                ' which printer is current.
                AddHandler Mypersonaldocument1.PrintPage, AddressOf M_Proc_Print_KOT_01
                XXX_KOT_Printer_Name = mDataSet_KOT.Tables(0).Rows(mCounter).Item("Printer_Name").ToString.Trim
                Mypersonaldocument1.PrinterSettings.PrinterName = XXX_KOT_Printer_Name.Trim

                ' kitchen_master_station can redirect this printer for one location and station to
                ' a Shared_Printer_Name. Only a value that is non-null and not blank replaces the
                ' target. XXX_KOT_Printer_Name keeps the configured name, and that name is what
                ' gets logged. If this query fails, the configured printer is used with no error.
                mQry = "select Shared_Printer_Name from kitchen_master_station where loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "' and Station_ID=" & X_Station_ID & " and Printer_Name='" & XXX_KOT_Printer_Name.Trim.Replace("'", "''") & "'"
                mDataset_shared_Printer = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, False)
                If Trim(mErrorMessage) = "" Then
                    If mDataset_shared_Printer.Tables(0).Rows.Count > 0 Then
                        If IsDBNull(mDataset_shared_Printer.Tables(0).Rows(0).Item(0)) = False Then
                            If mDataset_shared_Printer.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                                Mypersonaldocument1.PrinterSettings.PrinterName = mDataset_shared_Printer.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        End If
                    End If
                    mDataset_shared_Printer.Dispose()
                End If
                ' An explicit StandardPrintController spools the pages with no status dialog.
                Dim printController2 As StandardPrintController = New System.Drawing.Printing.StandardPrintController()
                Mypersonaldocument1.PrintController = printController2
                Mypersonaldocument1.Print()
                ' One punch record is written per printer printed. COMP_NAME comes from
                ' My.Computer.Name, not X_ComputerName. The "N" format gives a 32-hex-digit GUID
                ' without hyphens.
                mQry = "INSERT INTO KOT_PUNCH_RECORDS(KOT_NO,BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,loc_code,unique_guid) VALUES("
                mQry = mQry & XX_KOT_No & "," & XXX_Invoice_No & ",'" & XXX_KOT_Printer_Name.Replace("'", "''") & "','" & My.Computer.Name.Trim & "','" & mUserName.Trim & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & X_Loc_code.Replace("'", "''") & "','" & Guid.NewGuid.ToString("N") & "')"
                ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
                If Trim(mErrorMessage) <> "" Then
                    X_Return_String = mErrorMessage
                    M_Close_Print_Connection()
                    Return False
                End If
            Catch ex As Exception
                X_Return_String = ex.Message.Trim
                If M_MS_Access_Database = True Then
                    mOleDBCommand.Dispose()
                    mOleDBCnn.Close()
                    mOleDBCnn.Dispose()
                Else
                    mSqlCommand.Dispose()
                    mSqlCnn.Close()
                    mSqlCnn.Dispose()
                End If
                Logevent_KOT_RECORDS("FOR KOT : " & XX_KOT_No & "  BILL NO : " & XXX_Invoice_No & "    " & ex.Message.Trim)
                Return False
            Finally
            End Try

        Next
        'For KOT copy 
        mQry = "update FI_giisftr set KOT_Print_Seq_No = 0 where"
        ' A NULL sequence is first seeded to 0 because NULL + 1 stays NULL in SQL. A first print
        ' goes NULL → 0 → 1, and a reprint goes 1 → 2.
        mQry = mQry & " kotno = " & Trim(XX_KOT_No)
        mQry = mQry & " and KOT_Print_Seq_No is null "
        ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            M_Close_Print_Connection()
            Return False
        End If
        mQry = "update FI_giisftr set KOT_Print_Seq_No = KOT_Print_Seq_No + 1 where"
        mQry = mQry & " kotno = " & Trim(XX_KOT_No)
        ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            M_Close_Print_Connection()
            Return False
        End If
        ' This summary row uses the last printer from the loop and M_Company_Data.LOC_CODE instead
        ' of X_Loc_code. It goes through ExecuteSQL, not the current-session helper.
        mQry = "INSERT INTO KOT_PUNCH_RECORDS(KOT_NO,BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,loc_code,unique_guid) VALUES("
        mQry = mQry & XX_KOT_No & "," & XXX_Invoice_No & ",'" & XXX_KOT_Printer_Name.Replace("'", "''") & "','" & My.Computer.Name.Trim & "','" & X_User_Name.Trim.Replace("'", "''") & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & M_Company_Data.LOC_CODE & "','" & Guid.NewGuid.ToString("N") & "')"
        ExecuteSQL(mQry, mErrorMessage)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            M_Close_Print_Connection()
            Return False
        End If
        Logevent_KOT_RECORDS("KOT NO : " & XX_KOT_No & vbTab & vbTab & " PC : " & My.Computer.Name & vbTab & vbTab & " USER : " & M_User_Name)
        Try

            ' The extra pass runs P1 to P5 in order. Each step rewrites Printer_Name in the work
            ' table, publishes the name in XXX_KOT_Additional_Printer_Name, clears X_Return_String
            ' and calls Print_KOT03. A non-blank result is thrown so that control jumps to the
            ' handler below.
            mQry = "update " & mKOTPrint_UserTable & " set Printer_Name = P1"
            ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
            XXX_KOT_Additional_Printer_Name = "P1"
            X_Return_String = ""

            Print_KOT03(mKOTPrint_UserTable, "P1", X_Return_String)
            If X_Return_String.Trim <> "" Then
                Throw New Exception(X_Return_String)
            End If
            mQry = "update " & mKOTPrint_UserTable & " set Printer_Name = P2"
            ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
            XXX_KOT_Additional_Printer_Name = "P2"
            X_Return_String = ""
            Print_KOT03(mKOTPrint_UserTable, "P2", X_Return_String)

            If X_Return_String.Trim <> "" Then
                Throw New Exception(X_Return_String)
            End If

            mQry = "update " & mKOTPrint_UserTable & " set Printer_Name = P3"
            ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
            XXX_KOT_Additional_Printer_Name = "P3"
            X_Return_String = ""
            Print_KOT03(mKOTPrint_UserTable, "P3", X_Return_String)
            If X_Return_String.Trim <> "" Then
                Throw New Exception(X_Return_String)
            End If


            mQry = "update " & mKOTPrint_UserTable & " set Printer_Name = P4"
            ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
            XXX_KOT_Additional_Printer_Name = "P4"
            X_Return_String = ""
            Print_KOT03(mKOTPrint_UserTable, "P4", X_Return_String)
            If X_Return_String.Trim <> "" Then
                Throw New Exception(X_Return_String)
            End If

            mQry = "update " & mKOTPrint_UserTable & " set Printer_Name = P5"
            ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
            XXX_KOT_Additional_Printer_Name = "P5"
            X_Return_String = ""
            Print_KOT03(mKOTPrint_UserTable, "P5", X_Return_String)
            If X_Return_String.Trim <> "" Then
                Throw New Exception(X_Return_String)
            End If
        Catch ex As Exception
            ' By the time this handler runs, the main KOT has printed and its sequence has been
            ' raised. Only the message says the failure was in the extra printers.
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            X_Return_String = ex.Message & vbCrLf & " Error At Extra Printer...."
            Return False
        End Try

        ' The datasets are released before the connection, and the method then reports success.
        mPrintPage.Dispose()
        mDataSet_KOT.Dispose()
        mDataSet.Dispose()

        mPrintPage = Nothing
        mDataSet_KOT = Nothing
        mDataSet = Nothing
        If M_MS_Access_Database = True Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True

    End Function
    ''' <summary>
    ''' Prints invoice XX_Ref_no. It stores the number and X_UserName in class fields for
    ''' M_Proc_Print_Invoice_01, then returns True once printing succeeds, or False with the reason
    ''' in X_Return_String.
    ''' </summary>
    Public Function M_Proc_Print_Invoice_DLL(ByVal XX_Ref_no As Int64, ByVal X_PrinterName As String, ByVal P_Request_From_FP As String, ByVal X_ComputerName As String, ByVal X_UserName As String, ByVal X_StationID As Int16, ByVal X_SationName As String, ByRef X_Return_String As String) As Boolean

        Dim mDataSet_Print_Value As New DataSet
        Dim mQry As String = ""
        Dim mErrorMessage As String = ""

        XXX_Invoice_No = XX_Ref_no
        XXX_X_UserName_For_Bill_Print = X_UserName


        ' Same connection setup as the KOT routine, including the Access transaction.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            If mOleDBCnn.State = ConnectionState.Open Then mOleDBCnn.Close()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            If mSqlCnn.State = ConnectionState.Open Then mSqlCnn.Close()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn

        End If

        ' Set_Variables_from_FI_Company_MASTER fills M_Company_Data, and its mErrorMessage is not
        ' examined. Val maps "0" or "" to 0, so both refuse printing.
        Set_Variables_from_FI_Company_MASTER(mErrorMessage)
        If Val(M_Company_Data.Rate_Decimal.ToString.Trim) <= 0 Then
            X_Return_String = "Rate Decimal Zero(0) not allowed for printing....!"
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If


            Return False
        End If


        ' Printer names with "!" are decoded. "!" becomes "\\", then "@" becomes "\". For example,
        ' "!SRV@BILL" becomes "\\SRV\BILL". "@" is replaced only when "!" is present.
        If X_PrinterName.Contains("!") Then
            X_PrinterName = X_PrinterName.Replace("!", "\\")
            X_PrinterName = X_PrinterName.Replace("@", "\")

        End If


        Dim Mypersonaldocument As PrinterSettings = New PrinterSettings()
        ' A "WEB" request closes any Access connection and switches the class-wide database flags
        ' to SQL. Later calls on this instance keep those flags. In this case PrinterSettings
        ' keeps its default printer instead of X_PrinterName.
        If P_Request_From_FP.Trim.ToUpper = "WEB" Then
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            End If
            M_MS_Access_Database = False
            M_MS_Sql_Database = True
            mQry = "select Bill_Printer_Name from Device_Reg_Mst where UniqueID='" & P_Request_From_FP.Trim & "'"
        Else
            Mypersonaldocument.PrinterName = X_PrinterName

        End If

        ' This read only confirms that the invoice header exists. A Nothing result and an empty
        ' table are reported separately below.
        mQry = "select ref_no,Print_Seq_Number_Bill from FI_GIISHEAD where ref_no =" & XX_Ref_no
        mDataSet_Print_Value = GetDataSet_FROM_CURRENT_SESSION_NEW(mQry, mErrorMessage, True)
        If Trim(mErrorMessage) <> "" Then
            X_Return_String = mErrorMessage
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If
        If mDataSet_Print_Value Is Nothing Then
            X_Return_String = "Sorry Record not created........!"
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If
        If mDataSet_Print_Value.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Sorry Invoice No : " & XXX_Invoice_No & " not available........!"
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If
        mDataSet_Print_Value.Dispose()
        mDataSet_Print_Value = Nothing

        ' The target starts from Mypersonaldocument: the default printer for WEB, or X_PrinterName
        ' otherwise. Any non-blank decoded X_PrinterName then wins, so only a blank name falls
        ' back to the default printer.
        Dim Mypersonaldocument1 As System.Drawing.Printing.PrintDocument
        Mypersonaldocument1 = New System.Drawing.Printing.PrintDocument
        Mypersonaldocument1.PrinterSettings.PrinterName = Mypersonaldocument.PrinterName

        If X_PrinterName.Trim <> "" Then
            Mypersonaldocument1.PrinterSettings.PrinterName = X_PrinterName.Trim
        End If



        ' DocumentName labels the spool job, for example "INVOICE:1052" for ref 1052.
        Mypersonaldocument1.DocumentName = "INVOICE:" & XX_Ref_no.ToString.Trim
        XXX_Invoice_No = XX_Ref_no
        ' M_Proc_Print_Invoice_01 draws the pages and reads XXX_Invoice_No, which is set just
        ' above.
        AddHandler Mypersonaldocument1.PrintPage, AddressOf M_Proc_Print_Invoice_01
        Try
            Dim Mypersonaldocument2 As New PrintDocument

            Dim printController2 As StandardPrintController = New System.Drawing.Printing.StandardPrintController()
            Mypersonaldocument1.PrintController = printController2
            ' Print() runs the PrintPage handler synchronously, so errors from drawing or spooling
            ' land in this Catch. There they are logged and returned.
            Mypersonaldocument1.Print()

        Catch ex As Exception
            X_Return_String = ex.Message.Trim
            If M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Logevent(X_Return_String)
            Return False
        End Try
        ' The bill print count rises only after a successful print. A NULL Print_Seq_Number_Bill
        ' stays NULL because there is no seeding step like the KOT path has.
        mQry = "update FI_GIISHEAD set Print_Seq_Number_Bill=Print_Seq_Number_Bill + 1 where ref_no =" & XX_Ref_no
        ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
        ' Detaching the handler releases the document's reference to this instance's method.
        RemoveHandler Mypersonaldocument1.PrintPage, AddressOf M_Proc_Print_Invoice_01
        ' The audit row stores the caller's decoded X_PrinterName, even when it was blank and the
        ' default printer was used. Its time comes from M_Proc_Get_Server_Date_Time, not the local
        ' clock.
        mQry = "insert into BILL_PRINT_RECORDS("
        mQry = mQry & "BILL_NO"
        mQry = mQry & ",PRINTER_NAME"
        mQry = mQry & ",COMP_NAME"
        mQry = mQry & ",USER_NAME"
        mQry = mQry & ",STATION_ID"
        mQry = mQry & ",STATION_NAME"
        mQry = mQry & ",DATE_AND_TIME"
        mQry = mQry & ",loc_code"
        mQry = mQry & ",unique_guid"
        mQry = mQry & " ) values("
        mQry = mQry & XXX_Invoice_No
        mQry = mQry & ",'" & Replace(X_PrinterName, "'", "''") & "'"
        mQry = mQry & ",'" & Replace(X_ComputerName, "'", "''") & "'"
        mQry = mQry & ",'" & Replace(X_UserName, "'", "''") & "'"
        mQry = mQry & "," & X_StationID
        mQry = mQry & ",'" & Replace(X_SationName, "'", "''") & "'"
        mQry = mQry & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "'"
        mQry = mQry & ",'" & M_Company_Data.LOC_CODE.Trim & "'"
        mQry = mQry & ",'" & Guid.NewGuid.ToString("N") & "'"
        mQry = mQry & ")"
        ExecuteSQL_Current_Session_NEW(mQry, mErrorMessage)
        ' The function returns True without examining mErrorMessage from the update or the insert.
        If M_MS_Access_Database = True Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        Return True


    End Function

    ''' <summary>
    ''' Closes the connection opened for the current print call.
    ''' </summary>
    Private Sub M_Close_Print_Connection()
        ' Uses the same flag the caller opened with, so callers must not change
        ' M_MS_Access_Database between opening and calling this.
        If M_MS_Access_Database = True Then
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
        Else
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Keeps only letters, digits and underscores so the text can be part of a table name. Nothing
    ''' gives "" and "POS-01 A" gives "POS01A". Char.IsLetterOrDigit also accepts non-ASCII letters.
    ''' </summary>
    Private Function M_Table_Name_Part(ByVal X_Text As String) As String
        Dim mBuilder As New System.Text.StringBuilder
        If X_Text Is Nothing Then Return ""
        For Each mChar As Char In X_Text.Trim
            If Char.IsLetterOrDigit(mChar) OrElse mChar = "_"c Then mBuilder.Append(mChar)
        Next
        Return mBuilder.ToString
    End Function
End Class
