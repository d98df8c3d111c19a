' Rolls up sold quantities and amounts through a group hierarchy, indents a description column by
' hierarchy level, and prints kitchen order tickets (KOTs) with an audit trail. The roll-up takes
' rows deepest level first and flags each one done in an added taken column, so a parent's totals
' already include its children before they are passed further up. M_Proc_KOT_Print reopens the
' class-level connection and calls Pre_Proce_For_KOT_Printing to fill a work table for this
' computer and user. It then prints one document per printer through the M_Proc_Print_KOT_01
' handler, records each print, bumps the KOT print sequence, and may print extra copies through
' Print_KOT03 before closing the connection. State reaches the other members through class-level
' fields such as XXX_KOT_No, XXX_Invoice_No and XXX_KOT_Printer_Name.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Math
Imports ThinkSoftLib001
Imports System.Printing
Imports Newtonsoft.Json
Imports System.Threading
Imports FPZK4500Lib.FK_SDK_GB

Imports VelriTia
Imports System.Net.Dns
Imports System.Net.IPAddress

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Repeatedly takes one unflagged row from the named table and adds its total_sold_qty and
    ''' Total_Sold_Amount into the rows whose grp_cd equals its For_Grp_cd. The loop ends when every
    ''' row is flagged 'D' or at the first failed statement. Errors come back through X_Error.
    ''' </summary>
    Public Sub M_Proc_Group_Summary_Calculation_for_FI_GRP_MASTER_Second(ByVal X_Item_Group_Mast_File_Name As String, ByRef X_Error As String)
        Dim mSQLStr As String
        Dim mRsTemp As New DataSet
        Dim mTotal_Sold_Qty As Double
        Dim mTotal_Sold_Amount As Double

        Dim mGrp_cd As String = ""
        Dim mFor_Grp_cd As String = ""
        Dim mItem_cd As String = ""
        Dim mLast_Item_cd As String = Nothing


        ' Neither the error from this statement nor the error from the following update is
        ' checked, and X_Error is cleared again at the top of each loop pass.
        mSQLStr = "alter table temp_table add taken varchar(1)"
        mSQLStr = Replace(mSQLStr, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(mSQLStr, X_Error)


        ' Clears the flag on every row, so every row is a candidate on the first pass.
        mSQLStr = "update temp_table set taken=''"
        mSQLStr = Replace(mSQLStr, "temp_table", X_Item_Group_Mast_File_Name)
        ExecuteSQL(mSQLStr, X_Error)


        Try

            Do While 1 = 1
                mSQLStr = "SELECT TOP 1 * "
                mSQLStr = mSQLStr & " FROM temp_test01 "
                mSQLStr = mSQLStr & " WHERE TAKEN <>'D'  "
                If M_MS_Access_Database = True Then
                    ' Sorting by 250 minus the trimmed length puts the longest level_text first. A
                    ' length of 9 gives 241 and a length of 3 gives 247, so deeper levels are
                    ' rolled into their parents before those parents are rolled further up. Ties
                    ' fall back to level_text in descending order.
                    mSQLStr = mSQLStr & " ORDER BY (250-LEN(TRIM(level_text)))"
                Else
                    mSQLStr = mSQLStr & " ORDER BY (250-LEN(RTRIM(LTRIM(level_text))))"
                End If
                mSQLStr = mSQLStr & ",level_text desc"
                X_Error = ""
                mSQLStr = Replace(mSQLStr, "temp_test01", X_Item_Group_Mast_File_Name)
                mRsTemp = GetDataSet(mSQLStr, X_Error, "")

                If mRsTemp.Tables(0).Rows.Count > 0 Then
                    mItem_cd = mRsTemp.Tables(0).Rows(0)("item_cd").ToString.Trim
                    ' If the same item comes back on two passes in a row, the previous pass did
                    ' not flag it. The loop stops with an error rather than adding that item's
                    ' totals again without end.
                    If mLast_Item_cd IsNot Nothing AndAlso mItem_cd = mLast_Item_cd Then
                        X_Error = "Item code not found : " & mItem_cd
                        Exit Do
                    End If
                    mLast_Item_cd = mItem_cd
                    ' The text is converted implicitly, so an empty quantity fails the conversion
                    ' and ends in the Catch. A null amount, by contrast, is read as 0.
                    mTotal_Sold_Qty = mRsTemp.Tables(0).Rows(0)("total_sold_qty").ToString.Trim
                    mTotal_Sold_Amount = IIf(IsDBNull(mRsTemp.Tables(0).Rows(0)("Total_Sold_Amount")) = True, 0, Val(mRsTemp.Tables(0).Rows(0)("Total_Sold_Amount").ToString.Trim))
                    mGrp_cd = mRsTemp.Tables(0).Rows(0)("grp_cd").ToString.Trim
                    mFor_Grp_cd = mRsTemp.Tables(0).Rows(0)("For_Grp_cd").ToString.Trim
                Else
                    Exit Do
                End If


                mSQLStr = "update  temp_test01 set "
                ' Example: a row with quantity 2 and amount 150 whose For_Grp_cd is G1 adds 2 and
                ' 150 to every row whose grp_cd is G1.
                mSQLStr = mSQLStr & " total_sold_qty = " & "(total_sold_qty + " & Val(mTotal_Sold_Qty) & ") "
                mSQLStr = mSQLStr & ",Total_Sold_Amount = Total_Sold_Amount + " & Val(mTotal_Sold_Amount)
                mSQLStr = mSQLStr & " where grp_cd = '" & Replace(mFor_Grp_cd.Trim, "'", "''") & "'"
                mSQLStr = Replace(mSQLStr, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL(mSQLStr, X_Error)
                If X_Error.Trim <> "" Then Exit Do

                ' Flags every row with this item_cd, not only the row that was read, so an item
                ' appearing in several rows is rolled up only once.
                mSQLStr = "update  temp_test01 set taken ='D' where item_cd = '" & Replace(mItem_cd.Trim, "'", "''") & "'"
                mSQLStr = Replace(mSQLStr, "temp_test01", X_Item_Group_Mast_File_Name)
                ExecuteSQL(mSQLStr, X_Error)
                If X_Error.Trim <> "" Then Exit Do

            Loop

        Catch ex As Exception

            ' Any exception, including a failed conversion, ends the walk with its message in
            ' X_Error.
            X_Error = ex.Message

        End Try

    End Sub

    ''' <summary>
    ''' Prefixes X_Field_Name in X_Table_Name with three non-breaking spaces per level. A level is a
    ''' distinct trimmed length of level_text, and lengths of 5 or less get no indent. A failed
    ''' update is shown in a message box, and the remaining levels are still processed.
    ''' </summary>
    Public Sub Make_Indent(ByVal X_Field_Name As String, ByVal X_Table_Name As String)
        '*********************************************************************
        'THIS PROCEDURE MAKES INDENT FOR  FIELD ACC_CODE_DESC
        '*********************************************************************
        Dim mQry As String
        Dim mRsIndent As New DataSet
        Dim mLength As Long
        Dim mErrorStr As String = ""
        Dim mNoOfSpaces As String
        Dim mLevelOfCode As Long
        mLevelOfCode = 0

        If M_MS_Access_Database = True Then
            mQry = "SELECT DISTINCT LEN(TRIM(level_text)) FROM  " & X_Table_Name
        Else
            ' On SQL Server the '-' characters are removed before measuring. The Access query
            ' measures the whole trimmed text.
            mQry = "SELECT DISTINCT LEN(Rtrim(LTRIM(replace(level_text,'-','')))) FROM " & X_Table_Name
        End If


        mRsIndent = GetDataSet(mQry, mErrorStr, "")
        If mRsIndent.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        mNoOfSpaces = ""
        ' Example, taking the lengths in the order they come back: 3, 6 and 9 give no indent,
        ' three spaces and six spaces. A later length of 5 or less resets the indent to none.
        For mCntLevel = 0 To mRsIndent.Tables(0).Rows.Count - 1
            mLength = mRsIndent.Tables(0).Rows(mCntLevel).Item(0)

            If mLength > 5 Then
                If mLength = mLevelOfCode Then
                Else
                    mNoOfSpaces = mNoOfSpaces & ChrW(&HA0) & ChrW(&HA0) & ChrW(&HA0)
                End If
            Else
                mNoOfSpaces = ""
            End If
            mLevelOfCode = mRsIndent.Tables(0).Rows(mCntLevel).Item(0)
            If M_MS_Access_Database = True Then
                ' Rows are matched with the same length expression the first query used, so each
                ' row receives the indent of its own level.
                mQry = "update temp_account set acc_code_desc ='" & mNoOfSpaces & "'+TRIM(acc_code_desc) "
                mQry = mQry & " where len(trim(level_text)) = " & mRsIndent.Tables(0).Rows(mCntLevel).Item(0)
            Else
                mQry = "update temp_account set acc_code_desc ='" & mNoOfSpaces & "'+ Rtrim(LTRIM(acc_code_desc)) "
                mQry = mQry & " where len(Rtrim(Ltrim(replace(level_text,'-','')))) = " & mRsIndent.Tables(0).Rows(mCntLevel).Item(0)
            End If


            ' The statement is written with placeholder table and field names, and the real names
            ' are put in here.
            mQry = Replace(mQry, "temp_account", X_Table_Name)
            mQry = Replace(mQry, "acc_code_desc", X_Field_Name)
            ExecuteSQL(mQry, mErrorStr)
            If mErrorStr.Trim <> "" Then
                MsgBox(mErrorStr & vbCrLf & "Error created at Make_Indent", MsgBoxStyle.Information, M_MsgBox_Title)
            End If
        Next
        Exit Sub

    End Sub

    ''' <summary>
    ''' Prints KOT XX_KOT_No to each distinct printer listed in the work table built from the
    ''' kitchens of its items. Returns True on success, or when the only printer is NA. On failure
    ''' it returns False with the reason in X_Return_String. A non-blank X_KOT_Monitor_Printer_Name
    ''' sends all non-NA lines to that printer and skips the extra P1 to P5 prints.
    ''' </summary>
    Public Function M_Proc_KOT_Print(ByVal XX_KOT_No As Long, ByVal X_Loc_code As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, _
                                      ByVal X_User_Name As String, ByVal X_Station_ID As Int16, ByRef X_Return_String As String, ByVal X_KOT_Monitor_Printer_Name As String) As Boolean
        Dim mPrinterSet As New DataSet
        Dim mSqlStr As String = "", mErrorStr As String = ""
        Dim mRsTemp As New DataSet


        Dim mFile_Name As String = ""
        XXX_KOT_Monitor_Printing = False

        ' Both paths reopen the class-level connection that the later queries share, and the
        ' Access path also begins a transaction on the shared command.
        If M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            If mOleDBCnn.State = ConnectionState.Open Then
                mOleDBCnn.Close()
            End If
            mOleDBCnn.Open()

            mOleDBTransaction = mOleDBCnn.BeginTransaction
            mOleDBCommand.Transaction = mOleDBTransaction

            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            If mSqlCnn.State = ConnectionState.Open Then
                mSqlCnn.Close()
            End If
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
        End If
        Dim mKot_File_Name As String
        Dim mRsKOTKey As New DataSet
        Dim mKotSearchKey As String = ""
        Dim mRsKotMaxqueue As New DataSet
        Dim mRsKotMuldsc As New DataSet

        ' Kept in a class-level field so that members called during printing can read it.
        XXX_KOT_No = XX_KOT_No

        ' Finds the printers of the kitchens that the items on this KOT belong to.
        mSqlStr = "select distinct Printer_Name from Kitchen_Master where kitchen_no in" & _
                   " (select distinct kitchen_no from fi_giisftr a, fi_itmmast b where a.itemid= b.itemid and kotno=" & XX_KOT_No & ")"


        mPrinterSet = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlStr, mErrorStr, False)
        If mPrinterSet.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Printer not define defined......!"
            If M_MS_Access_Database = True Then
                mPrinterSet.Dispose()
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
            Else
                mPrinterSet.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
            End If
            Return False
        End If

        ' A single printer named NA means no ticket is needed, and that counts as success. NA
        ' mixed with other printer names does not take this path.
        If mPrinterSet.Tables(0).Rows.Count = 1 Then
            If mPrinterSet.Tables(0).Rows(0).Item(0).ToString.ToUpper = "NA" Then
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

        mPrinterSet.Dispose()


        Dim mPrinterSettings01 As New PrinterSettings

        mSqlStr = "SELECT TOP 1 REF_NO FROM FI_GIISFTR WHERE KOTNO=" & XX_KOT_No
        mRsKOTKey = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlStr, mErrorStr, False)

        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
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

        If mRsKOTKey.Tables(0).Rows.Count = 0 Then
            X_Return_String = XX_KOT_No & " not available.....!"
            mSqlCnn.Close()
            Return False
        End If

        ' REF_NO is later written into the audit rows as BILL_NO without quotes.
        XXX_Invoice_No = mRsKOTKey.Tables(0).Rows(0).Item("REF_NO").ToString.Trim

        Dim mUser_Name As String

        mUser_Name = Environment.UserName
        mUser_Name = M_Proc_Remove_Special_Charactor(mUser_Name)
        X_ComputerName = M_Proc_Remove_Special_Charactor(X_ComputerName)
        ' The work table name is specific to the computer and Windows user, so that stations
        ' printing at the same time use separate tables. For example, computer POS1 and user
        ' cashier give KOTPOS1cashier_KOT.
        mKot_File_Name = "KOT" & _
                        X_ComputerName.Trim.Replace("-", "").Replace(",", "").Replace(".", "").Replace(" ", "") & _
                        Environment.UserName.Trim.Replace("-", "").Replace(",", "").Replace(".", "").Replace(" ", "") & "_KOT"


        Dim X_File_Name As String
        Dim mCheck As Boolean = False

        X_File_Name = ""
        ' On failure X_File_Name holds the error message instead of a file name.
        mCheck = Pre_Proce_For_KOT_Printing(XX_KOT_No, mKot_File_Name, X_File_Name)

        If mCheck = False Then
            X_Return_String = X_File_Name
            M_Close_Print_Connection()
            Return False
        End If

        If X_KOT_Monitor_Printer_Name.Trim <> "" Then

            ' Rows marked NA keep that name. Every other row is pointed at the monitor printer,
            ' and the flag records that monitor printing is in use.
            mSqlStr = "update " & mKot_File_Name & " set Printer_Name ='" & Replace(X_KOT_Monitor_Printer_Name.Trim, "'", "''") & "' where Printer_Name <>'NA'"
            ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)

            XXX_KOT_Monitor_Printing = True
        End If

        Dim mPosFileName As String

        mPosFileName = mKot_File_Name

        mSqlStr = "select * from " & mKot_File_Name & " ORDER BY Printer_Name,Record_no "

        mRsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlStr, mErrorStr, False)

        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
            M_Close_Print_Connection()
            Return False
        End If


        ' The work table may come back empty even when a KOT reference was found, and that is
        ' reported as a failure.
        If mRsTemp.Tables(0).Rows.Count = 0 Then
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

        mSqlStr = "select distinct Printer_name from " & mKot_File_Name

        mRsTemp = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlStr, mErrorStr, False)

        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
            Return False
        End If


        XXX_KOT_Additional_Printer_Name = ""

        ' Builds one PrintDocument per distinct printer in the work table. XXX_KOT_Printer_Name is
        ' set before Print, so while M_Proc_Print_KOT_01 renders the pages this class-level field
        ' names the logical printer being printed.
        For I As Int16 = 0 To mRsTemp.Tables(0).Rows.Count - 1

            Try
                Dim mRsPrinter As New DataSet

                Dim mUser_Name01 As String = X_User_Name
                Dim mPrintDocument As New PrintDocument

                AddHandler mPrintDocument.PrintPage, AddressOf M_Proc_Print_KOT_01
                XXX_KOT_Printer_Name = mRsTemp.Tables(0).Rows(I).Item("Printer_Name").ToString.Trim
                mPrintDocument.PrinterSettings.PrinterName = XXX_KOT_Printer_Name.Trim
                mPrintDocument.DocumentName = "KOTNO:" & XX_KOT_No.ToString.Trim

                ' A shared printer name configured for this location, station and logical printer
                ' becomes the actual print target when it is not blank. If the lookup fails or
                ' finds nothing, the logical name is kept.
                mSqlStr = "select Shared_Printer_Name from kitchen_master_station where loc_code='" & Replace(X_Loc_code.Trim, "'", "''") & "' and Station_ID=" & X_Station_ID & " and Printer_Name='" & Replace(XXX_KOT_Printer_Name.Trim, "'", "''") & "'"

                mRsPrinter = GetDataSet_FROM_CURRENT_SESSION_NEW(mSqlStr, mErrorStr, False)

                If mErrorStr.Trim = "" Then
                    If mRsPrinter.Tables(0).Rows.Count > 0 Then
                        If IsDBNull(mRsPrinter.Tables(0).Rows(0).Item(0)) = False Then
                            If mRsPrinter.Tables(0).Rows(0).Item(0).ToString.Trim <> "" Then
                                mPrintDocument.PrinterSettings.PrinterName = mRsPrinter.Tables(0).Rows(0).Item(0).ToString.Trim
                            End If
                        End If
                    End If
                    mRsPrinter.Dispose()
                End If

                ' StandardPrintController prints without the progress dialog that a Windows Forms
                ' PrintDocument shows by default.
                Dim myPrintController = New StandardPrintController()
                mPrintDocument.PrintController = myPrintController

                mPrintDocument.Print()

                ' Writes one audit row per printer, with the time stored as text in dd-MMM-yyyy
                ' hh:mm:ss tt form and a new GUID in its compact N format.
                mSqlStr = "INSERT INTO KOT_PUNCH_RECORDS(KOT_NO,BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,loc_code,unique_guid) VALUES("
                mSqlStr = mSqlStr & XX_KOT_No & "," & XXX_Invoice_No & ",'" & Replace(XXX_KOT_Printer_Name, "'", "''") & "','" & Replace(My.Computer.Name.Trim, "'", "''") & "','" & Replace(mUser_Name01.Trim, "'", "''") & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & Replace(X_Loc_code, "'", "''") & "','" & Guid.NewGuid.ToString("N") & "')"

                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                If mErrorStr.Trim <> "" Then
                    X_Return_String = mErrorStr
                    M_Close_Print_Connection()
                    Return False
                End If

            Catch ex As Exception

                ' A failure at any printer stops the remaining printers. The connection is closed,
                ' the error is logged with the KOT and bill numbers, and the method returns False.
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


        ' The sequence is set in two steps: null becomes 0, then every line of the KOT is
        ' incremented. A first print therefore leaves 1, and printing again raises lines at 1 to
        ' 2.
        mSqlStr = "update FI_giisftr set KOT_Print_Seq_No = 0 where"
        mSqlStr = mSqlStr & " kotno = " & Trim(XX_KOT_No)
        mSqlStr = mSqlStr & " and KOT_Print_Seq_No is null "

        ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
            M_Close_Print_Connection()
            Return False
        End If

        mSqlStr = "update FI_giisftr set KOT_Print_Seq_No = KOT_Print_Seq_No + 1 where"
        mSqlStr = mSqlStr & " kotno = " & Trim(XX_KOT_No)

        ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
            M_Close_Print_Connection()
            Return False
        End If

        ' This extra audit row goes through ExecuteSQL rather than the current-session helper. It
        ' records the last printer handled in the loop.
        mSqlStr = "INSERT INTO KOT_PUNCH_RECORDS(KOT_NO,BILL_NO,PRINTER_NAME,COMP_NAME,USER_NAME,DATE_AND_TIME,loc_code,unique_guid) VALUES("
        mSqlStr = mSqlStr & XX_KOT_No & "," & XXX_Invoice_No & ",'" & Replace(XXX_KOT_Printer_Name, "'", "''") & "','" & Replace(My.Computer.Name.Trim, "'", "''") & "','" & Replace(X_User_Name.Trim, "'", "''") & "','" & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & "','" & Replace(X_Loc_code, "'", "''") & "','" & Guid.NewGuid.ToString("N") & "')"
        ExecuteSQL(mSqlStr, mErrorStr)
        If mErrorStr.Trim <> "" Then
            X_Return_String = mErrorStr
            M_Close_Print_Connection()
            Return False
        End If

        Logevent_KOT_RECORDS("KOT NO : " & XX_KOT_No & vbTab & vbTab & " PC : " & My.Computer.Name & vbTab & vbTab & " USER : " & M_User_Name)

        If X_KOT_Monitor_Printer_Name.Trim = "" Then
            'START PRINT OF EXTRA PRINTER WHEN KOT BILL PRINTER DELIVERY KOT BILL AND KOT MONITOR PRINT NOT REQUIRED
            Try

                'EXTRA PRINT

                mSqlStr = "update " & mKot_File_Name & " set Printer_Name = P1"
                ' P1 is not quoted, so Printer_Name is copied from the work table's P1 column and
                ' each row gets its own extra printer.
                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                XXX_KOT_Additional_Printer_Name = "P1"
                X_Return_String = ""
                ' Print_KOT03 reports failure by putting text in X_Return_String, which is cleared
                ' first. Any non-blank result is therefore an error, and it is thrown into the
                ' Catch.
                Print_KOT03(mKot_File_Name, "P1", X_Return_String)
                If X_Return_String.Trim <> "" Then
                    Throw New Exception(X_Return_String)
                End If

                ' P2 through P5 repeat the same steps with the next column name.
                mSqlStr = "update " & mKot_File_Name & " set Printer_Name = P2"
                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                XXX_KOT_Additional_Printer_Name = "P2"
                X_Return_String = ""
                Print_KOT03(mKot_File_Name, "P2", X_Return_String)
                If X_Return_String.Trim <> "" Then
                    Throw New Exception(X_Return_String)
                End If

                mSqlStr = "update " & mKot_File_Name & " set Printer_Name = P3"
                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                XXX_KOT_Additional_Printer_Name = "P3"
                X_Return_String = ""
                Print_KOT03(mKot_File_Name, "P3", X_Return_String)
                If X_Return_String.Trim <> "" Then
                    Throw New Exception(X_Return_String)
                End If

                mSqlStr = "update " & mKot_File_Name & " set Printer_Name = P4"
                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                XXX_KOT_Additional_Printer_Name = "P4"
                X_Return_String = ""
                Print_KOT03(mKot_File_Name, "P4", X_Return_String)
                If X_Return_String.Trim <> "" Then
                    Throw New Exception(X_Return_String)
                End If

                mSqlStr = "update " & mKot_File_Name & " set Printer_Name = P5"
                ExecuteSQL_Current_Session_NEW(mSqlStr, mErrorStr)
                XXX_KOT_Additional_Printer_Name = "P5"
                X_Return_String = ""
                Print_KOT03(mKot_File_Name, "P5", X_Return_String)
                If X_Return_String.Trim <> "" Then
                    Throw New Exception(X_Return_String)
                End If

            Catch ex As Exception
                ' A failed extra print closes the connection and returns False, even though the
                ' kitchen copies and audit rows above were already done.
                If M_MS_Access_Database = True Then
                    mOleDBCommand.Dispose()
                    mOleDBCnn.Close()
                    mOleDBCnn.Dispose()
                Else
                    mSqlCommand.Dispose()
                    mSqlCnn.Close()
                    mSqlCnn.Dispose()
                End If
                X_Return_String = ex.Message + vbCrLf + " Error At Extra Printer...."
                Return False
            End Try


            'STOP PRINT OF EXTRA PRINTER WHEN KOT BILL PRINTER DELIVERY KOT BILL AND KOT MONITOR PRINT NOT REQUIRED
        End If
        ' Releases the datasets and closes whichever connection was opened at the start before
        ' reporting success.
        mRsKOTKey.Dispose()
        mRsTemp.Dispose()

        mPrinterSet.Dispose()

        mRsKOTKey = Nothing
        mRsTemp = Nothing
        mPrinterSet = Nothing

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
End Class
