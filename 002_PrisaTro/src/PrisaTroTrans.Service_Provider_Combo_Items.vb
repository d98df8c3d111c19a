' Saves service-provider rows and combo/modifier item relations, and reads the main button color
' from the company master. The save methods share one pattern: check the action and XML, turn the
' XML into a DataSet with M_Proc_XML_TO_DataSet, open the class-level connection mOleDBCnn, and
' start a transaction bound to mOleDBCommand. They then run SQL through the *_CURRENT_SESSION
' helpers and commit, or roll back in a single Catch. Those helpers report failure through an
' error-message string, and each caller turns that string into an exception so the Catch handles
' it. Numeric XML values pass through M_Proc_SQL_Numeric before being concatenated into SQL. Each
' method reports its outcome as a Boolean plus the ByRef X_Return_String.
Imports System.Data.OleDb
Imports System.Globalization
Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Adds, modifies or deletes one FI_Service_Provider row taken from the first row of the first
    ''' XML table. X_Loc_code scopes ID generation and the WHERE clauses, while the loc_code column
    ''' is written from the XML value. It returns True and a success text, or False and the reason.
    ''' </summary>
    Function M_Proc_Save_FI_Service_Provider(ByVal pAction As String, ByVal X_Loc_code As String, ByVal pXML As String _
                                , ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String _
                                , ByRef X_Return_String As String _
                                ) As Boolean

        Dim mDataSet_General_Parameter As New DataSet
        Dim mdataset_temp As New DataSet
        Dim mSQLString As String = ""
        Dim mErrorMessage_1 As String = ""
        Dim mNextNumber As Short = 0

        ' pAction is normalized here, so later exact comparisons such as pAction = "ADD" also
        ' match input like " add ".
        pAction = pAction.Trim.ToUpper
        ' The empty Then branch lets the three accepted actions through; any other value is
        ' rejected before a connection is opened.
        If pAction.Trim.ToUpper = "ADD" Or pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
        Else
            X_Return_String = "Action tag is wrong........!"
            M_Proc_Save_FI_Service_Provider = False
            Exit Function
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_FI_Service_Provider = False
            Exit Function
        End If
        ' These lines are outside the Try, so an XML that yields no table or no first row raises
        ' an exception to the caller instead of returning False.
        mDataSet_General_Parameter = M_Proc_XML_TO_DataSet(pXML)
        ' The XML LOC_CODE field is checked here, not the X_Loc_code argument.
        If mDataSet_General_Parameter.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim = "" Then
            X_Return_String = "Sorry Location Code missing............!"
            M_Proc_Save_FI_Service_Provider = False
            Exit Function
        End If

        ' The command is bound to the connection and the transaction before any query runs; the
        ' Commit or Rollback below acts on the transaction opened here.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then
                ' The next ID is per location: the highest existing Service_Provider_ID in
                ' X_Loc_code plus one. For example, IDs 3 and 7 give 8.
                mSQLString = "select max(Service_Provider_ID) from FI_Service_Provider where loc_code='" + X_Loc_code.Trim.Replace("'", "''") + "'"
                mdataset_temp = GetDataSet_FROM_CURRENT_SESSION(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If
                ' MAX over no matching rows still returns one row holding NULL, so Rows(0) exists;
                ' that NULL becomes 0 and the first ID in a location is 1.
                If IsDBNull(mdataset_temp.Tables(0).Rows(0).Item(0)) Then
                    mNextNumber = 0
                Else
                    mNextNumber = mdataset_temp.Tables(0).Rows(0).Item(0)
                End If
                mNextNumber = mNextNumber + 1

                ' The column list and the values list below must stay in the same order, one value
                ' per column.
                mSQLString = "insert into FI_Service_Provider("

                mSQLString = mSQLString & " Service_Provider_ID"
                ' The tab characters inside these column fragments are only whitespace to SQL.
                mSQLString = mSQLString & ",First_name	"
                mSQLString = mSQLString & ",Middle_name	"
                mSQLString = mSQLString & ",Last_name	"
                mSQLString = mSQLString & ",Mobile_No	"
                mSQLString = mSQLString & ",loc_code	"
                mSQLString = mSQLString & ",Active_InActive"
                mSQLString = mSQLString & ",Comm_Per"

                mSQLString = mSQLString & ") values("
                mSQLString = mSQLString & mNextNumber

                ' Text fields are trimmed and any single quote is doubled, so O'Neil is written as
                ' 'O''Neil'.
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("First_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Middle_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Last_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",'" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim.Replace("'", "''") & "'"
                ' Comm_Per must parse as a number; an empty or non-numeric value throws inside the
                ' Try, and the transaction is rolled back.
                mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Comm_Per"))

                mSQLString = mSQLString & ")"

                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)

                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

            End If

            If pAction = "MODIFY" Then
                mSQLString = "UPDATE FI_Service_Provider  SET  "

                mSQLString = mSQLString & " First_Name='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("First_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",Middle_name='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Middle_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",Last_name='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Last_name").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",Mobile_No='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Mobile_No").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",loc_code='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("loc_code").ToString.Trim.Replace("'", "''") & "'"
                mSQLString = mSQLString & ",Active_InActive='" & mDataSet_General_Parameter.Tables(0).Rows(0).Item("Active_InActive").ToString.Trim.Replace("'", "''") & "'"

                mSQLString = mSQLString & ",Comm_Per=" & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Comm_Per"))

                ' Rows are matched on Service_Provider_ID within X_Loc_code, so loc_code can be changed by a
                ' modify.
                mSQLString = mSQLString & " where Service_Provider_ID=" & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Service_Provider_ID")) & " and loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"

                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)

                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

            End If


            If pAction = "DELETE" Then

                ' Before deleting, checks for any use of the provider in fi_giisftr or
                ' fi_giisftr_Settled. TOP 1 in each half gives zero to two rows, and any row
                ' blocks the delete. This check matches on Service_Provider_ID alone, while the
                ' delete itself is limited to X_Loc_code.
                mSQLString = "select top 1 "
                mSQLString = mSQLString & " Service_Provider_ID "
                mSQLString = mSQLString & " from fi_giisftr "
                mSQLString = mSQLString & " where Service_Provider_ID=" & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Service_Provider_ID"))
                mSQLString = mSQLString & " union all"
                mSQLString = mSQLString & " select top 1 "
                mSQLString = mSQLString & " Service_Provider_ID "
                mSQLString = mSQLString & " from fi_giisftr_Settled "
                mSQLString = mSQLString & " where Service_Provider_ID=" & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Service_Provider_ID"))

                mdataset_temp = GetDataSet_FROM_CURRENT_SESSION(mSQLString, mErrorMessage_1)

                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

                If mdataset_temp.Tables(0).Rows.Count > 0 Then
                    ' A provider already used in transactions cannot be removed; the message
                    ' points the user to setting Active_InActive through MODIFY instead.
                    Throw New Exception("Sorry as Transaction exits.... Please make in-active")
                End If
                mSQLString = "DELETE FROM FI_Service_Provider WHERE Service_Provider_ID=" & M_Proc_SQL_Numeric(mDataSet_General_Parameter.Tables(0).Rows(0).Item("Service_Provider_ID")) & " and loc_code='" & X_Loc_code.Trim.Replace("'", "''") & "'"
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

            End If


            If mErrorMessage_1.Trim <> "" Then
                Throw New Exception(mErrorMessage_1)
            End If

        Catch Excep As Exception

            ' Every failure in the Try ends here: roll back, release the command and connection,
            ' and return the exception text with False.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = Excep.Message
            M_Proc_Save_FI_Service_Provider = False
            Exit Function
        End Try
        ' Commit is reached only when no statement in the Try threw.
        mOleDBTransaction.Commit()

        mDataSet_General_Parameter.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' The success text depends on the normalized action, which is always one of the three
        ' accepted values by this point.
        If pAction = "ADD" Then
            X_Return_String = "SuccessFully added data"
        End If

        If pAction = "MODIFY" Then
            X_Return_String = "SuccessFully modified data"
        End If

        If pAction = "DELETE" Then
            X_Return_String = "SuccessFully deleted data"
        End If
        M_Proc_Save_FI_Service_Provider = True

    End Function
    ''' <summary>
    ''' Reads Main_Button_Color_ARGB from the first FI_Company_MASTER row as four comma-separated
    ''' integers in alpha, red, green, blue order; for example, "255,75,0,130" gives FromArgb(255,
    ''' 75, 0, 130). The query uses GetDataSet, not the transaction-bound session helpers. If the
    ''' query reports an error, or the value is NULL or blank, no Return runs and the function
    ''' yields the default Color value, Color.Empty.
    ''' </summary>
    Function M_Proc_Get_Button_Color() As System.Drawing.Color

        Dim mSQLString As String = ""
        Dim mErrorMessage_1 As String = ""
        Dim mDataSet_General_Parameter As New DataSet
        Dim mColor As System.Drawing.Color

        Try

            mSQLString = "select Main_Button_Color_ARGB from FI_Company_MASTER"
            mDataSet_General_Parameter = GetDataSet(mSQLString, mErrorMessage_1, "")
            If mErrorMessage_1.Trim = "" Then
                ' An empty result table makes Rows(0) throw, which the Catch below handles.
                If Not IsDBNull(mDataSet_General_Parameter.Tables(0).Rows(0)(0)) Then
                    If mDataSet_General_Parameter.Tables(0).Rows(0)(0).ToString.Trim <> "" Then
                        Dim strArr() As String
                        ' Any part that CInt cannot convert, fewer than four parts, or a component
                        ' outside 0 to 255 (which FromArgb rejects) throws and goes to the Catch.
                        strArr = Split(mDataSet_General_Parameter.Tables(0).Rows(0)(0).ToString.Trim, ",")
                        mColor = System.Drawing.Color.FromArgb(CInt(strArr(0)), CInt(strArr(1)), CInt(strArr(2)), CInt(strArr(3)))

                        Return mColor
                    End If
                End If
            End If
            mDataSet_General_Parameter.Dispose()
        Catch ex As Exception
            ' Errors are shown to the user in a modal dialog, then replaced by a fixed fallback
            ' color instead of being rethrown.
            Dim mMsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, ex.Message.Trim, "", True)

            mMsgBox.ShowDialog()
            mMsgBox.Dispose()

            mColor = System.Drawing.Color.FromArgb(255, 75, 0, 130)
            Return mColor
        End Try


    End Function

    ''' <summary>
    ''' Replaces or clears the item list of combo pComboID in FI_Combo_Items_Relation. Unlike the
    ''' service-provider save, pAction is not trimmed or uppercased here, so only exact "ADD" and
    ''' "DELETE" run SQL. Any other action commits an empty transaction and still reports success.
    ''' X_combo_type is ByRef but is only read.
    ''' </summary>
    Function M_Proc_Save_FI_Combo_Items_Relation(ByVal pAction As String, ByVal pComboID As Long, ByVal pXML As String _
                                , ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String _
                                , ByRef X_combo_type As Int16, ByRef X_Return_String As String _
                                ) As Boolean

        Dim mDataSet_XML As New DataSet
        Dim mdataset_temp As New DataSet
        Dim mSQLString As String = ""
        Dim mErrorMessage_1 As String = ""


        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_FI_Combo_Items_Relation = False
            Exit Function
        End If
        mDataSet_XML = M_Proc_XML_TO_DataSet(pXML)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then
                ' ADD first deletes every existing relation for the combo and then inserts the XML
                ' rows, so a save replaces the whole list rather than appending to it.
                mSQLString = "delete FROM FI_Combo_Items_Relation WHERE ComboID=" & pComboID
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

                For mcntRow As Int16 = 0 To mDataSet_XML.Tables(0).Rows.Count - 1


                    ' Combo type 5 links a main item to its modifiers. The main item must have
                    ' Product_Mode 'Single', and each listed ItemID must have Product_Mode
                    ' 'Modifier'.
                    If X_combo_type = 5 Then
                        ' This check sits inside the loop, so the main item is checked again for
                        ' every row.
                        mSQLString = "select ItemID from fi_itmmast where ItemID=" & pComboID & " and Product_Mode='Single'"
                        mdataset_temp = GetDataSet_FROM_CURRENT_SESSION(mSQLString, mErrorMessage_1)
                        If mErrorMessage_1.Trim <> "" Then
                            Throw New Exception(mErrorMessage_1)
                        End If
                        If mdataset_temp.Tables(0).Rows.Count = 0 Then
                            Throw New Exception("Main item not found....")
                        End If

                        mSQLString = "select ItemID from fi_itmmast where ItemID=" & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("ItemID")) & " and Product_Mode='Modifier'"
                        mdataset_temp = GetDataSet_FROM_CURRENT_SESSION(mSQLString, mErrorMessage_1)
                        If mErrorMessage_1.Trim <> "" Then
                            Throw New Exception(mErrorMessage_1)
                        End If

                        ' A child item that is not a Modifier fails with the same text as a
                        ' missing main item.
                        If mdataset_temp.Tables(0).Rows.Count = 0 Then
                            Throw New Exception("Main item not found....")
                        End If


                    End If

                    ' Each XML row becomes one relation row; Step_No, Qty, OrderBy and Sale_Price
                    ' come from that row, and ComboID and combo_type come from the arguments.
                    mSQLString = "insert into FI_Combo_Items_Relation("

                    mSQLString = mSQLString & " ComboID"
                    mSQLString = mSQLString & ",ItemID"
                    mSQLString = mSQLString & ",Step_No"
                    mSQLString = mSQLString & ",Qty"
                    mSQLString = mSQLString & ",OrderBy"
                    mSQLString = mSQLString & ",combo_type"
                    mSQLString = mSQLString & ",Sale_Price"

                    mSQLString = mSQLString & ") values("
                    mSQLString = mSQLString & pComboID


                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("ItemID"))
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("Step_No"))
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("Qty"))
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("OrderBy"))
                    ' combo_type is written from the argument, so every row inserted in one call
                    ' gets the same type.
                    mSQLString = mSQLString & "," & X_combo_type
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("Sale_Price"))

                    mSQLString = mSQLString & ")"
                    ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)

                    If mErrorMessage_1.Trim <> "" Then
                        Throw New Exception(mErrorMessage_1)
                    End If

                Next mcntRow

                ' After all rows are inserted, the main item is flagged as having modifiers; a
                ' failure here also rolls back the inserts.
                If X_combo_type = 5 Then
                    mSQLString = "update fi_itmmast set Modifier_Exist='Y' where ItemID =" & pComboID
                    ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                    If mErrorMessage_1.Trim <> "" Then
                        Throw New Exception(mErrorMessage_1)
                    End If
                End If

            End If

            If pAction = "DELETE" Then

                ' DELETE removes all relations of the combo and sets Modifier_Exist back to 'N' on
                ' pComboID, whatever the combo type.
                mSQLString = "delete FROM FI_Combo_Items_Relation WHERE ComboID=" & pComboID
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

                mSQLString = "update fi_itmmast set Modifier_Exist='N' where ItemID =" & pComboID
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

            End If


        Catch Excep As Exception
            ' Same rollback-and-release path as the service-provider save; the exception text
            ' becomes X_Return_String.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = Excep.Message
            M_Proc_Save_FI_Combo_Items_Relation = False
            Exit Function
        End Try
        ' The delete and all inserts for a save commit together, so a failed row leaves the
        ' previous list in place.
        mOleDBTransaction.Commit()

        mDataSet_XML.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        X_Return_String = "Successfully Save Data............!"
        M_Proc_Save_FI_Combo_Items_Relation = True

    End Function

    ''' <summary>
    ''' Same replace-or-clear pattern as M_Proc_Save_FI_Combo_Items_Relation, but for
    ''' FI_Combo2_Items_Relation with ItemID, Qty and Rate per XML row. It has no combo type, no
    ''' Product_Mode checks and no Modifier_Exist update.
    ''' </summary>
    Public Function M_Proc_Save_FI_Combo2_Items_Relation(ByVal pAction As String, ByVal pComboID As Long, ByVal pXML As String _
                                , ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String _
                                , ByRef X_Return_String As String _
                                ) As Boolean

        Dim mDataSet_XML As New DataSet
        Dim mdataset_temp As New DataSet
        Dim mSQLString As String = ""
        Dim mErrorMessage_1 As String = ""

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_FI_Combo2_Items_Relation = False
            Exit Function
        End If
        mDataSet_XML = M_Proc_XML_TO_DataSet(pXML)

        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            If pAction = "ADD" Then
                ' ADD deletes the combo's current rows before inserting, so the XML list becomes
                ' the complete new list.
                mSQLString = "delete FROM FI_Combo2_Items_Relation WHERE ComboID=" & pComboID
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

                ' Rows are inserted in XML order, and the first failing insert aborts the whole
                ' transaction.
                For mcntRow As Int16 = 0 To mDataSet_XML.Tables(0).Rows.Count - 1

                    mSQLString = "insert into FI_Combo2_Items_Relation("

                    mSQLString = mSQLString & " ComboID"
                    mSQLString = mSQLString & ",ItemID"
                    mSQLString = mSQLString & ",Qty"
                    mSQLString = mSQLString & ",Rate"

                    mSQLString = mSQLString & ") values("
                    mSQLString = mSQLString & pComboID


                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("ItemID"))
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("Qty"))
                    mSQLString = mSQLString & "," & M_Proc_SQL_Numeric(mDataSet_XML.Tables(0).Rows(mcntRow).Item("Rate"))

                    mSQLString = mSQLString & ")"

                    ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)

                    If mErrorMessage_1.Trim <> "" Then
                        Throw New Exception(mErrorMessage_1)
                    End If

                Next mcntRow

            End If

            If pAction = "DELETE" Then

                mSQLString = "delete FROM FI_Combo2_Items_Relation WHERE ComboID=" & pComboID
                ExecuteSQL_Current_Session(mSQLString, mErrorMessage_1)
                If mErrorMessage_1.Trim <> "" Then
                    Throw New Exception(mErrorMessage_1)
                End If

            End If


        Catch Excep As Exception
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = Excep.Message
            M_Proc_Save_FI_Combo2_Items_Relation = False
            Exit Function
        End Try
        mOleDBTransaction.Commit()

        mDataSet_XML.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        X_Return_String = "Successfully Save Data............!"
        M_Proc_Save_FI_Combo2_Items_Relation = True

    End Function

    ''' <summary>
    ''' Formats a value as a numeric SQL literal. It converts the value to text, parses it as a
    ''' Decimal with NumberStyles.Float, and prints that Decimal back with the invariant culture.
    ''' For example, " 12.50 " becomes 12.50, "-3" stays -3 and "1E3" becomes 1000.
    ''' </summary>
    Private Shared Function M_Proc_SQL_Numeric(ByVal pValue As Object) As String
        ' DBNull and Nothing convert to an empty string, and thousands separators are not allowed
        ' by NumberStyles.Float, so both make Decimal.Parse throw a FormatException.
        Dim mText As String = Convert.ToString(pValue, CultureInfo.InvariantCulture).Trim
        ' Invariant culture on both sides keeps '.' as the decimal separator whatever the
        ' machine's regional settings.
        Return Decimal.Parse(mText, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Runs the string through ASCII encoding and back as UTF-16. The text comes back unchanged
    ''' except that each character outside ASCII is replaced by '?', the default replacement of the
    ''' ASCII encoder; for example, "café" becomes "caf?".
    ''' </summary>
    Public Shared Function ConvertAsciiToUnicode(ByVal asciiString As String) As String
        Dim ascii As System.Text.Encoding = System.Text.Encoding.ASCII
        Dim unicode As System.Text.Encoding = System.Text.Encoding.Unicode

        Dim asciiBytes As Byte() = ascii.GetBytes(asciiString)
        Dim unicodeBytes As Byte() = _
        System.Text.Encoding.Convert(ascii, unicode, asciiBytes)
        ' VB array bounds are upper indexes, so subtracting one gives an array of exactly
        ' GetCharCount characters.
        Dim unicodeChars As Char() = New [Char] _
            (unicode.GetCharCount(unicodeBytes, 0, _
            unicodeBytes.Length) - 1) {}
        unicode.GetChars(unicodeBytes, 0, unicodeBytes.Length, _
            unicodeChars, 0)
        Dim unicodeString As New String(unicodeChars)
        Return unicodeString
    End Function

End Class
