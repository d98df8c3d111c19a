' Saves discount schemes and buy-get schemes sent as XML, builds trigger text that guards rows
' already transferred to a main server, and maps policy codes to password text.
' M_Proc_Save_Discount_Scheme and M_Proc_Save_BuyGetScheme parse the XML into a DataSet through
' M_Proc_XML_TO_DataSet and check the header and detail tables. They then open a connection and
' transaction on the class's shared fields, picked by M_MS_Access_Database. Inside that
' transaction an existing scheme is deleted and inserted again whole, and an error rolls all of it
' back. Each returns a Boolean, with the message in the ByRef X_Return_String.
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports System.Math
Imports System.Data.SqlClient
Imports FirebirdSql.Data.Isql
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class PrisaTroTrans


    ''' <summary>
    ''' Maps a policy code to its fixed password text by exact, case-sensitive comparison.
    ''' POLICY000, POLICY001 and POLICY002 each return their own string. Any other code, Nothing
    ''' included, keeps the empty string set first.
    ''' </summary>
    Public Shared Function PassWord_Against_Policy(ByVal X_Policy As String) As String
        PassWord_Against_Policy = ""
        If X_Policy = "POLICY000" Then
            PassWord_Against_Policy = "<POLICY000_PASSWORD>"
        End If
        If X_Policy = "POLICY001" Then
            PassWord_Against_Policy = "<POLICY001_PASSWORD>"
        End If
        If X_Policy = "POLICY002" Then
            PassWord_Against_Policy = "<POLICY002_PASSWORD>"
        End If
    End Function


    Public Function M_Proc_Save_Discount_Scheme_Header(ByVal pUnique_ID As Long _
                                                 , ByVal X_Loc_code As String _
                                          , ByVal pXML As String _
                                          , ByVal X_ComputerName As String _
                                          , ByVal X_Computer_IP As String _
                                          , ByVal X_MAC_ADDRESS As String _
                                          , ByVal X_Computer_User_Name As String _
                                       , ByRef X_Return_String As String _
                                                 , ByRef X_Unique_ID As Long) As Boolean


        Dim X_Table As New DataSet
        Dim X_Table1 As New DataSet
        Dim X_SQLS As String = ""
        Dim X_VB_Error As String = ""
        ' The connection, command and transaction are fields of the class, not locals, and
        ' M_MS_Access_Database chooses which set is used. The OLE DB path binds the command to the
        ' transaction explicitly; the SQL Server path opens its transaction at ReadCommitted.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Try


        Catch ex As Exception
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_Table.Dispose()
                X_Return_String = ex.Message
            Else
                mSqlBeginTrans.Rollback()
                X_Table.Dispose()
                X_Table1.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                X_Return_String = ex.Message + X_SQLS
            End If
        End Try


        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            X_Table.Dispose()
            X_Table1.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

        Else
            mSqlBeginTrans.Commit()
            X_Table.Dispose()
            X_Table1.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If

    End Function
    ''' <summary>
    ''' Returns T-SQL text for a trigger named &lt;TABLE&gt;_FOR_SERVER that stops deletes, and most
    ''' updates, of rows whose Tras_Y_N is 'Yes'. Example: " fi_payment " becomes FI_PAYMENT, the
    ''' trigger is FI_PAYMENT_FOR_SERVER, and every REF_NO in the text becomes Payment_ID.
    ''' </summary>
    Private Function Create_Trigger_String_For_Server(ByVal X_Table_Name As String)
        ' Upper-casing and trimming first lets the table-name comparisons below match whatever
        ' case or padding the caller used.
        X_Table_Name = X_Table_Name.ToUpper.Trim
        Dim X_SQLS As String = ""
        X_SQLS = " CREATE TRIGGER " + X_Table_Name.Trim + "_FOR_SERVER  ON " + X_Table_Name + " WITH ENCRYPTION  FOR INSERT,DELETE,UPDATE "
        ' The two settled tables get a trigger on DELETE and UPDATE only, so inserts into them
        ' never fire it.
        If X_Table_Name = "FI_GIISHEAD_SETTLED" Or X_Table_Name = "FI_GIIFTR_SETTLED" Then
            X_SQLS = " CREATE TRIGGER " + X_Table_Name.Trim + "_FOR_SERVER  ON " + X_Table_Name + " WITH ENCRYPTION  FOR DELETE,UPDATE "
        End If


        X_SQLS = X_SQLS + "   AS  "

        X_SQLS = X_SQLS + "   Declare @ref_no int "
        X_SQLS = X_SQLS + "   Declare @action varchar(50) "
        X_SQLS = X_SQLS + "   declare @Trans_Before varchar(20) "
        X_SQLS = X_SQLS + "   declare @Trans_After varchar(20) "

        ' Inside a trigger, inserted and deleted hold the new and old row images. Both non-empty
        ' means UPDATE, only inserted means INSERT, and only deleted means DELETED.
        X_SQLS = X_SQLS + "   If exists(SELECT * from inserted) and exists (SELECT * from deleted) "

        X_SQLS = X_SQLS + "   BEGIN "
        X_SQLS = X_SQLS + "   SET @action='UPDATE' "
        X_SQLS = X_SQLS + "   End  "
        X_SQLS = X_SQLS + "  If exists (Select * from inserted) and not exists(Select * from deleted) "
        X_SQLS = X_SQLS + "   begin  "
        X_SQLS = X_SQLS + "   SET @action='INSERT' "
        X_SQLS = X_SQLS + "   End "
        X_SQLS = X_SQLS + "  If exists(select * from deleted) and not exists(Select * from inserted)  "
        X_SQLS = X_SQLS + "   BEGIN "
        X_SQLS = X_SQLS + "   SET @action='DELETED'  "
        X_SQLS = X_SQLS + "   End "
        X_SQLS = X_SQLS + "   Select @Trans_Before = Tras_Y_N from deleted "
        X_SQLS = X_SQLS + "   Select @Trans_After = Tras_Y_N  from inserted   "

        ' The key is read from inserted and, when that yields null as on a delete, from deleted.
        ' When several rows change, the variable takes its value from one of them only.
        X_SQLS = X_SQLS + "   Select @ref_no = REF_NO from inserted   "
        X_SQLS = X_SQLS + "   If (@ref_no is null) "
        X_SQLS = X_SQLS + "   begin "
        X_SQLS = X_SQLS + "   Select @ref_no = REF_NO from deleted "
        X_SQLS = X_SQLS + "   End "


        ' A delete is undone when any removed row has Tras_Y_N 'Yes'. RAISERROR at severity 16
        ' sends the message back to the statement that fired the trigger.
        X_SQLS = X_SQLS + "   IF (@action='DELETED') "
        X_SQLS = X_SQLS + "   BEGIN "
        X_SQLS = X_SQLS + "      If exists(SELECT top 1 Tras_Y_N from deleted a where Tras_Y_N='Yes')   "
        X_SQLS = X_SQLS + "      BEGIN "
        X_SQLS = X_SQLS + "   " & vbTab & "    Rollback TRANSACTION   "
        X_SQLS = X_SQLS + "         RAISERROR('Sorry not possible to delete Record at : " & X_Table_Name & " as data already transfeered to Main Server', 16, 1)   "
        X_SQLS = X_SQLS + "      END  "
        X_SQLS = X_SQLS + "   END "

        ' An update is undone only when a new row and an old row both carry 'Yes' and the
        ' statement did not set Tras_Y_N. An update that sets Tras_Y_N itself passes, and so does
        ' one on rows not yet marked. The old value is trimmed before the comparison; the new one
        ' is not.
        X_SQLS = X_SQLS + "   IF (@action='UPDATE') "
        X_SQLS = X_SQLS + "   BEGIN "
        X_SQLS = X_SQLS + "      If exists(SELECT top 1 Tras_Y_N from inserted a where Tras_Y_N='Yes')   "
        X_SQLS = X_SQLS + "      begin    "
        X_SQLS = X_SQLS + "        if exists(SELECT top 1 Tras_Y_N from deleted b where rtrim(ltrim(b.Tras_Y_N)) = 'Yes') "
        X_SQLS = X_SQLS + "           BEGIN "
        X_SQLS = X_SQLS + "              IF not UPDATE(Tras_Y_N) "
        X_SQLS = X_SQLS + "              BEGIN "
        X_SQLS = X_SQLS + "    " & vbTab & "            Rollback TRANSACTION  "
        X_SQLS = X_SQLS + " " & vbTab & "            RAISERROR('Sorry not possible to update Record at : " & X_Table_Name & " as data already transfeered to Main Server', 16, 1)   "
        X_SQLS = X_SQLS + "              END   "
        X_SQLS = X_SQLS + "           END "
        X_SQLS = X_SQLS + "       END  "
        X_SQLS = X_SQLS + "   END  "
        ' These replacements rewrite every REF_NO in the finished text, in the declaration and in
        ' both lookups, for tables whose key column has another name. FI_CASHIER_IN_OUT_LOG uses
        ' Record_ID.
        If X_Table_Name = "FI_CASHIER_IN_OUT_LOG" Then
            X_SQLS = X_SQLS.Replace("REF_NO", "Record_ID")
        End If
        If X_Table_Name = "FI_PAYMENT" Or X_Table_Name = "FI_PAYMENT_SETTLED" Then
            X_SQLS = X_SQLS.Replace("REF_NO", "Payment_ID")
        End If
        ' For FI_GIISHEAD and FI_GIISFTR the event list shrinks from INSERT,DELETE,UPDATE to
        ' INSERT. The delete and update checks are still built into the text, but they are never
        ' reached.
        If X_Table_Name = "FI_GIISHEAD" Or X_Table_Name = "FI_GIISFTR" Then
            X_SQLS = X_SQLS.Replace(",DELETE,UPDATE", "")
        End If
        Return X_SQLS
    End Function
    ''' <summary>
    ''' Saves one discount scheme from XML that holds a Discount_Scheme_Header table and,
    ''' optionally, a Discount_Scheme_Detail table, all inside one transaction. Only header row 0 is
    ''' read. It returns True with "SuccessFully Saved..." or False with the reason in
    ''' X_Return_String.
    ''' </summary>
    Public Function M_Proc_Save_Discount_Scheme(ByVal Unique_ID As Long _
                                           , ByVal X_Loc_code As String _
                                    , ByVal pXML As String _
                                    , ByVal X_ComputerName As String _
                                    , ByVal X_Computer_IP As String _
                                    , ByVal X_MAC_ADDRESS As String _
                                    , ByVal X_Computer_User_Name As String _
                                    , ByRef X_Return_String As String) As Boolean


        Dim X_Table As New DataSet
        Dim X_Table1 As New DataSet
        Dim X_SQLS As String = ""
        Dim X_VB_Error As String = ""

        Dim X_xml_Data As DataSet
        Dim X_Set_Date_Format As String
        Dim X_Server_Date_Time As DateTime
        X_Server_Date_Time = M_Proc_Get_Server_Date_Time()
        X_Set_Date_Format = M_Proc_Get_Company_Tag()

        ' These checks run before the connection opens, so their early exits leave no transaction
        ' to undo.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_Discount_Scheme = False
            Exit Function
        End If
        X_xml_Data = PrisaTro_General_Variables.M_Proc_XML_TO_DataSet(pXML)
        ' Dates and times are compared as trimmed text. When From_Dt equals To_Dt and From_Time
        ' equals To_Time, the save is refused. Any difference in either pair lets it through, and
        ' no order between From and To is checked here.
        If X_xml_Data.Tables("Discount_Scheme_Header").Rows(0).Item("From_Dt").ToString.Trim = X_xml_Data.Tables("Discount_Scheme_Header").Rows(0).Item("To_Dt").ToString.Trim And X_xml_Data.Tables("Discount_Scheme_Header").Rows(0).Item("From_Time").ToString.Trim = X_xml_Data.Tables("Discount_Scheme_Header").Rows(0).Item("To_Time").ToString.Trim Then
            X_Return_String = "From Date and Time equal to To Date and Time ...........!"
            M_Proc_Save_Discount_Scheme = False
            Exit Function
        End If


        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBCnn.ConnectionString = BuildSQLConnectionString()
            mOleDBCnn.Open()
            mOleDBTransaction = mOleDBCnn.BeginTransaction()
            mOleDBCommand.Transaction = mOleDBTransaction
            mOleDBCommand.Connection = mOleDBCnn
        Else
            mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
            mSqlCnn.Open()
            mSqlCommand.Connection = mSqlCnn
            mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
        End If
        Try
            ' On SQL Server the server clock is read through the open session. A failure there
            ' aborts the save before anything is written.
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_SQLS = "select getdate() "
                X_Table1 = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception(X_VB_Error)
                End If
            End If
            ' A scheme whose Discount_By is anything but Item is bill-wise, so any detail rows
            ' make it fail. A detail table that is present but empty still passes.
            If X_xml_Data.Tables("Discount_Scheme_Header").Rows(0).Item("Discount_By") <> "Item" Then
                If X_xml_Data.Tables.IndexOf("Discount_Scheme_Detail") > 0 Then


                    If X_xml_Data.Tables("Discount_Scheme_Detail").Rows.Count > 0 Then
                        Throw New Exception("Item detail Found as Discount scheme is Bill wise only")
                    End If
                End If
            End If
            ' The scheme is written whole: a new one (Unique_ID 0) takes the next number, a saved one
            ' is written again under its own. Detail rows carry the grid's columns (item_cd,
            ' offer_rate, OrgPrice, Mon_Price ... Sun_Price); the item's ItemID is read by its code.
            If Unique_ID = 0 Then
                X_Table = GetDataSet_FROM_CURRENT_SESSION_NEW("select max(Unique_ID) from Discount_Scheme_Header", X_VB_Error, True)
                If X_VB_Error.Trim <> "" Then Throw New Exception(X_VB_Error)
                ' Example: a highest Unique_ID of 41 gives 42. On an empty table max returns NULL,
                ' which concatenates to an empty string; Val gives 0, so the first scheme gets 1.
                Unique_ID = Val(X_Table.Tables(0).Rows(0).Item(0) & "") + 1
            End If
            Dim X_Head As DataRow = X_xml_Data.Tables("Discount_Scheme_Header").Rows(0)
            ' Detail rows are deleted before the header row. For a new number both deletes touch
            ' nothing. For an existing one they clear the old scheme, so the inserts below replace
            ' it whole.
            M_Proc_Execute_Current_Session_With_Parameters_NEW("delete from Discount_Scheme_Detail where Unique_ID=@p0", Unique_ID)
            M_Proc_Execute_Current_Session_With_Parameters_NEW("delete from Discount_Scheme_Header where Unique_ID=@p0", Unique_ID)
            ' Header values travel as parameters @p0 to @p11 in the listed order. From_Dt and
            ' To_Dt pass through CDate and Created_UID through Val, so date text that CDate cannot
            ' read throws and rolls the save back.
            M_Proc_Execute_Current_Session_With_Parameters_NEW("insert into Discount_Scheme_Header(Unique_ID,Loc_Code,From_Dt,To_Dt,From_Time,To_Time,For_Mode,Discount_By,Status,Created_UID,Created_UName,Remarks) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11)",
                Unique_ID, X_Loc_code, CDate(X_Head("From_Dt")), CDate(X_Head("To_Dt")), X_Head("From_Time"), X_Head("To_Time"), X_Head("For_Mode"), X_Head("Discount_By"), X_Head("Status"), Val(X_Head("Created_UID")), X_Head("Created_UName"), X_Head("Remarks"))
            If X_xml_Data.Tables.IndexOf("Discount_Scheme_Detail") > 0 Then
                ' Each detail line becomes an INSERT...SELECT from FI_ITMMAST keyed by item_cd
                ' (@p1), so ITEM_CD and ItemID come from the item master. A code missing there
                ' inserts no row and raises no error. Rates go through Val: "12.50" gives 12.5 and
                ' non-numeric text gives 0.
                For Each X_Line As DataRow In X_xml_Data.Tables("Discount_Scheme_Detail").Rows
                    M_Proc_Execute_Current_Session_With_Parameters_NEW("insert into Discount_Scheme_Detail(Unique_ID,Item_Cd,ItemId,Offer_Rate,Org_Rate,Mon_Price,Tue_Price,Wed_Price,Thu_Price,Fri_Price,Sat_Price,Sun_Price) select @p0,ITEM_CD,ItemID,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10 from FI_ITMMAST where ITEM_CD=@p1",
                        Unique_ID, X_Line("item_cd"), Val(X_Line("offer_rate")), Val(X_Line("OrgPrice")), Val(X_Line("Mon_Price")), Val(X_Line("Tue_Price")), Val(X_Line("Wed_Price")), Val(X_Line("Thu_Price")), Val(X_Line("Fri_Price")), Val(X_Line("Sat_Price")), Val(X_Line("Sun_Price")))
                Next
            End If


        Catch ex As Exception
            ' Any failure rolls the whole transaction back, so neither the deletes nor a partial
            ' set of inserts remain. The SQL Server message has X_SQLS appended, which here holds
            ' at most the clock query text.
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBTransaction.Rollback()

                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_Table.Dispose()
                X_Return_String = ex.Message
                M_Proc_Save_Discount_Scheme = False
                Exit Function
            Else
                mSqlBeginTrans.Rollback()
                X_Table.Dispose()
                X_Table1.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()
                X_Return_String = ex.Message + X_SQLS
                M_Proc_Save_Discount_Scheme = False
                Exit Function
            End If
        End Try

        ' Reached only when the Try finished without error, because each Catch branch exits the
        ' function.
        If PrisaTro_General_Variables.M_MS_Access_Database = True Then
            mOleDBTransaction.Commit()
            X_Table.Dispose()
            X_Table1.Dispose()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

        Else
            mSqlBeginTrans.Commit()
            X_Table.Dispose()
            X_Table1.Dispose()
            mSqlCommand.Dispose()
            mSqlCnn.Close()
            mSqlCnn.Dispose()
        End If
        X_Return_String = "SuccessFully Saved..."
        M_Proc_Save_Discount_Scheme = True
    End Function

    ''' <summary>
    ''' Runs one statement of the open SQL Server transaction with its values as @p0, @p1 ...; an
    ''' error throws.
    ''' </summary>
    Private Sub M_Proc_Execute_Current_Session_With_Parameters_NEW(ByVal pSQl As String, ByVal ParamArray pValues() As Object)
        Dim X_Error As String = ""
        ' Clearing before and after keeps each statement's values to itself on the shared
        ' mSqlCommand, which the other statements of the same transaction also use.
        mSqlCommand.Parameters.Clear()
        ' Names follow position: three values become @p0, @p1 and @p2, so the SQL text must number
        ' its placeholders in the same order.
        For I As Integer = 0 To pValues.Length - 1
            mSqlCommand.Parameters.AddWithValue("@p" & I, pValues(I))
        Next
        ExecuteSQL_Current_Session_NEW(pSQl, X_Error)
        mSqlCommand.Parameters.Clear()
        ' The error comes back as text in X_Error. Turning non-empty text into an exception lets
        ' callers inside a Try fall into their rollback.
        If X_Error <> "" Then Throw New Exception(X_Error)
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. Every caller here passes a ToString result, never Nothing.
    ''' </summary>
    Private Shared Function Sql_Quote_Text(ByVal X_Value As String) As String
        Return X_Value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Adds or modifies a buy-get scheme from XML with BuyGetScheme_Header and BuyGetScheme_Detail
    ''' tables, and pAcion must be ADD or MODIFY. It returns True only when the transaction commits;
    ''' otherwise it returns False with the reason in X_Return_String.
    ''' </summary>
    Public Function M_Proc_Save_BuyGetScheme(ByVal pSchemeID As Long, ByVal X_Loc_code As String, ByVal pXML As String, ByVal X_ComputerName As String, ByVal X_Computer_IP As String, ByVal X_MAC_ADDRESS As String _
                                    , ByVal X_Computer_User_Name As String, ByVal pAcion As String, ByRef X_Return_String As String) As Boolean

        Dim X_Table As New DataSet
        Dim X_Table1 As New DataSet
        Dim X_SQLS As String = ""
        Dim X_VB_Error As String = ""
        Dim X_User_ID As String = ""
        Dim X_User_Name As String = ""
        Dim Err_Trap As Boolean = False
        X_Return_String = ""
        ' The action is matched case-sensitively, so add or Modify is refused.
        If pAcion = "" Then
            X_Return_String = "Please pass action : ADD or MODIFY  ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        Else
            If pAcion = "ADD" Or pAcion = "MODIFY" Then
            Else
                X_Return_String = "Sorry ation : " + pAcion + " not valid  ...........!"
                M_Proc_Save_BuyGetScheme = False
                Exit Function
            End If
        End If
        Dim X_xml_Data As DataSet
        Dim X_New_Sch_ID As Int16
        Dim X_Server_Date_Time As DateTime
        X_Server_Date_Time = M_Proc_Get_Server_Date_Time()

        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If

        ' A parse failure is returned as the message, not thrown.
        Try
            X_xml_Data = PrisaTro_General_Variables.M_Proc_XML_TO_DataSet(pXML)
        Catch ex As Exception
            X_Return_String = ex.Message
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End Try
        If X_xml_Data.Tables.IndexOf("BuyGetScheme_Header") < 0 Then
            X_Return_String = "Header data not passed.......!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        If X_xml_Data.Tables.IndexOf("BuyGetScheme_Detail") < 0 Then
            X_Return_String = "Detail data not passed.......!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        If X_xml_Data.Tables("BuyGetScheme_Header").Rows.Count = 0 Then
            X_Return_String = "Sorry Header data count found 0 .......!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        ' At least two detail rows are required. A single item is refused with "Sorry Detail data
        ' count found 1".
        If X_xml_Data.Tables("BuyGetScheme_Detail").Rows.Count <= 1 Then
            X_Return_String = "Sorry Detail data count found " & X_xml_Data.Tables("BuyGetScheme_Detail").Rows.Count & "  .......!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        If X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("loc_code").ToString.Trim = "" Then
            X_Return_String = "Please Provide Location ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        If X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("loc_code").ToString.Trim = "" Then
            X_Return_String = "Please Provide Location ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        ' Val reads the leading number of the text, so a missing or non-numeric quantity counts as
        ' 0 and is refused.
        If Val(X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("Buy_Qty").ToString.Trim) <= 0 Then
            X_Return_String = "Please Check buy qty ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        If Val(X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("Get_Qty").ToString.Trim) <= 0 Then
            X_Return_String = "Please Check get qty ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function
        End If
        ' Equal dates pass; only a From after To is refused. CDate runs outside any Try here, so a
        ' date it cannot read throws out of the function to the caller.
        If CDate(X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("From_dt").ToString.Trim) > CDate(X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("To_dt").ToString.Trim) Then
            X_Return_String = "Invalid date parameters ...........!"
            M_Proc_Save_BuyGetScheme = False
            Exit Function

        End If

        ' Clearing both transaction fields lets the Finally block tell whether BeginTransaction
        ' was reached. If opening the connection fails, there is nothing to roll back.
        mOleDBTransaction = Nothing
        mSqlBeginTrans = Nothing
        Try
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBCnn.ConnectionString = BuildSQLConnectionString()
                mOleDBCnn.Open()
                mOleDBTransaction = mOleDBCnn.BeginTransaction()
                mOleDBCommand.Transaction = mOleDBTransaction
                mOleDBCommand.Connection = mOleDBCnn
            Else
                mSqlCnn.ConnectionString = BuildSQLConnectionString_NEW()
                mSqlCnn.Open()
                mSqlCommand.Connection = mSqlCnn
                mSqlBeginTrans = mSqlCnn.BeginTransaction(IsolationLevel.ReadCommitted)
            End If

            ' The clock query uses the dialect of the database in use.
            If PrisaTro_General_Variables.M_MS_Sql_Database = True Then
                X_SQLS = "select getdate()"
            Else
                X_SQLS = "select now()"
            End If
            X_Table1 = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
            ' For ADD, the new number is the highest SchemeID plus one, taken across all
            ' locations. A highest of 7 gives 8, and no rows or a NULL maximum gives 1.
            If pAcion = "ADD" Then
                X_SQLS = "select max(SchemeID) from BuyGetScheme_Header "
                X_Table = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception(X_VB_Error)
                End If
                If X_Table.Tables(0).Rows.Count = 0 Then
                    pSchemeID = 1
                Else
                    If IsDBNull(X_Table.Tables(0).Rows(0).Item(0)) Then
                        pSchemeID = 1
                    Else
                        pSchemeID = 1 + Val(X_Table.Tables(0).Rows(0).Item(0))
                    End If
                End If
                Dim X_Table_Chk As New DataSet
                ' Only one scheme per location may be active (Status '1'). Finding one refuses the
                ' ADD, whatever Status the new scheme carries.
                X_SQLS = "select top 1 Status from BuyGetScheme_Header where Status='1' and loc_code='" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "'"

                X_Table_Chk = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception(X_VB_Error)
                End If
                If X_Table_Chk.Tables(0).Rows.Count > 0 Then
                    X_Return_String = "Please make previous one scheme In-Active........!"
                    Throw New Exception(X_Return_String)
                End If
            End If
            If pAcion = "MODIFY" Then
                ' For MODIFY, the number comes from the XML header, not from pSchemeID, and it
                ' must already exist.
                pSchemeID = X_xml_Data.Tables(0).Rows(0).Item("SchemeID").ToString
                X_SQLS = "select SchemeID from BuyGetScheme_Header where SchemeID=" & pSchemeID
                X_Table = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception(X_VB_Error)
                End If
                If X_Table.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("SchemeID not found SchemeID Id : " & pSchemeID)
                End If
                ' Setting a scheme active is refused while another scheme at the location is
                ' active. This exit inside the Try still runs the Finally, which commits the
                ' read-only transaction and closes the connection. The function then returns
                ' False.
                If X_xml_Data.Tables(0).Rows(0).Item("Status").ToString.Trim = "1" Then
                    X_SQLS = "select top 1 Status from BuyGetScheme_Header where Status='1' and loc_code='" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "' and SchemeID <>" & pSchemeID
                    X_Table = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                    If X_VB_Error.Trim <> "" Then
                        Throw New Exception(X_VB_Error)
                    End If
                    If X_Table.Tables(0).Rows.Count > 0 Then
                        X_Return_String = "Please make one previous scheme In-Active........!"
                        M_Proc_Save_BuyGetScheme = False
                        Exit Function
                    End If
                End If
            End If
            If pAcion = "MODIFY" Then
                ' Insert_InTo_History_Header_NEW is called for the header table and then for the
                ' detail table before the deletes below, with the same location and SchemeID
                ' filter. Error text from either call aborts the save.
                X_New_Sch_ID = Insert_InTo_History_Header_NEW("BuyGetScheme_Header", pAcion, " Loc_code='" + Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "' and SchemeID=" & CLng(X_xml_Data.Tables(0).Rows(0).Item("SchemeID").ToString.Trim), X_VB_Error, 0)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception("Error at History Header : " & X_VB_Error)
                End If
                X_New_Sch_ID = Insert_InTo_History_Header_NEW("BuyGetScheme_Detail", pAcion, " Loc_code='" + Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "' and SchemeID=" & CLng(X_xml_Data.Tables(0).Rows(0).Item("SchemeID").ToString.Trim), X_VB_Error, 0)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception("Error at History Detail : " & X_VB_Error)
                End If
                ' Detail rows are removed before the header. The header row is then inserted again
                ' under the same SchemeID, so MODIFY is a full rewrite.
                X_SQLS = "delete from BuyGetScheme_Detail where  Loc_code='" + Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "' and SchemeID=" & CLng(X_xml_Data.Tables(0).Rows(0).Item("SchemeID").ToString.Trim)
                ExecuteSQL_Current_Session_NEW(X_SQLS, X_VB_Error)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception("Error while deleting at Detail : " & X_VB_Error)
                End If
                X_SQLS = "delete from BuyGetScheme_Header where  Loc_code='" + Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) & "' and SchemeID=" & CLng(X_xml_Data.Tables(0).Rows(0).Item("SchemeID").ToString.Trim)
                ExecuteSQL_Current_Session_NEW(X_SQLS, X_VB_Error)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception("Error while deleting at Header : " & X_VB_Error)
                End If
            End If
            If pAcion = "ADD" Or pAcion = "MODIFY" Then

                ' Values are written into the SQL text as literals. Text goes through
                ' Sql_Quote_Text, and C_User_ID through CLng, which throws on non-numeric text.
                ' Quantities use the invariant culture, so 2.5 is written with a dot on any
                ' locale. From_dt and to_dt go in as the quoted XML text.
                X_SQLS = "insert into BuyGetScheme_Header("
                X_SQLS = X_SQLS + "Loc_code"
                X_SQLS = X_SQLS + ",SchemeID"
                X_SQLS = X_SQLS + ",SchemeName"
                X_SQLS = X_SQLS + ",From_Dt"
                X_SQLS = X_SQLS + ",To_Dt"
                X_SQLS = X_SQLS + ",Status"
                X_SQLS = X_SQLS + ",C_user_ID"
                X_SQLS = X_SQLS + ",C_user_Name"
                X_SQLS = X_SQLS + ",Buy_Qty"
                X_SQLS = X_SQLS + ",Get_Qty"
                X_SQLS = X_SQLS + ",Free_Rate_Method"
                X_SQLS = X_SQLS + ") values ("
                X_SQLS = X_SQLS + "'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("loc_code").ToString.Trim) + "'"
                X_SQLS = X_SQLS + "," & pSchemeID
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("SchemeName").ToString.Trim) + "'"
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("From_dt").ToString.Trim) + "'"
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("to_dt").ToString.Trim) + "'"
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("Status").ToString.Trim) + "'"
                X_SQLS = X_SQLS + "," & CLng(X_xml_Data.Tables(0).Rows(0).Item("C_User_ID").ToString.Trim)
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("C_user_Name").ToString.Trim) + "'"
                X_SQLS = X_SQLS + "," & Val(X_xml_Data.Tables(0).Rows(0).Item("Buy_Qty").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
                X_SQLS = X_SQLS + "," & Val(X_xml_Data.Tables(0).Rows(0).Item("Get_Qty").ToString.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
                X_SQLS = X_SQLS + ",'" & Sql_Quote_Text(X_xml_Data.Tables(0).Rows(0).Item("Free_Rate_Method").ToString.Trim) + "'"
                X_SQLS = X_SQLS + ")"
                ExecuteSQL_Current_Session_NEW(X_SQLS, X_VB_Error)
                If X_VB_Error.Trim <> "" Then
                    Throw New Exception(X_VB_Error)
                End If
                ' Each ItemID must exist in itmmast. The first missing one throws, and the
                ' rollback discards the header and any detail rows already inserted. Every detail
                ' row takes its location from the header.
                For K As Long = 0 To X_xml_Data.Tables("BuyGetScheme_Detail").Rows.Count - 1
                    X_SQLS = "select Item_id from itmmast where Item_id=" & CLng(X_xml_Data.Tables("BuyGetScheme_Detail").Rows(K).Item("ItemID").ToString.Trim)
                    X_Table = GetDataSet_FROM_CURRENT_SESSION_NEW(X_SQLS, X_VB_Error, True)
                    If X_Table.Tables(0).Rows.Count = 0 Then
                        Throw New Exception("item Id : " & X_xml_Data.Tables("BuyGetScheme_Detail").Rows(K).Item("ItemID").ToString.Trim & " not found......")
                    End If
                    X_SQLS = "insert into BuyGetScheme_Detail("
                    X_SQLS = X_SQLS + "Loc_code"
                    X_SQLS = X_SQLS + ",SchemeID"
                    X_SQLS = X_SQLS + ",ItemID"
                    X_SQLS = X_SQLS + ") values("
                    X_SQLS = X_SQLS + "'" & Sql_Quote_Text(X_xml_Data.Tables("BuyGetScheme_Header").Rows(0).Item("loc_code").ToString.Trim) & "'"
                    X_SQLS = X_SQLS + "," & pSchemeID
                    X_SQLS = X_SQLS + "," & CLng(X_xml_Data.Tables("BuyGetScheme_Detail").Rows(K).Item("ItemID").ToString.Trim)
                    X_SQLS = X_SQLS + ")"
                    ExecuteSQL_Current_Session_NEW(X_SQLS, X_VB_Error)
                    If X_VB_Error.Trim <> "" Then
                        Throw New Exception(X_VB_Error)
                    End If
                Next

            End If

        Catch ex As Exception
            ' The Catch only records the error. Committing or rolling back is left to Finally,
            ' which also runs on the early Exit Function above.
            Err_Trap = True
            X_Return_String = ex.Message
        Finally
            ' Commit runs only when no error was trapped. The rollback checks for Nothing because
            ' a failure while opening the connection leaves the transaction unset.
            If Err_Trap = False Then
                If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                    mOleDBTransaction.Commit()
                Else
                    mSqlBeginTrans.Commit()
                End If
            Else
                If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                    If mOleDBTransaction IsNot Nothing Then
                        mOleDBTransaction.Rollback()
                    End If
                Else
                    If mSqlBeginTrans IsNot Nothing Then
                        mSqlBeginTrans.Rollback()
                    End If
                End If
            End If


            ' The shared connection and command are closed and disposed on every path through the
            ' Try, success or failure.
            If PrisaTro_General_Variables.M_MS_Access_Database = True Then
                mOleDBCommand.Dispose()
                mOleDBCnn.Close()
                mOleDBCnn.Dispose()
                X_Table.Dispose()

            Else
                X_Table.Dispose()
                X_Table1.Dispose()
                mSqlCommand.Dispose()
                mSqlCnn.Close()
                mSqlCnn.Dispose()

            End If

        End Try
        ' The result depends on Err_Trap alone. The MODIFY exit above returns before reaching
        ' here, with False already set.
        If Err_Trap = True Then
            M_Proc_Save_BuyGetScheme = False
        Else
            M_Proc_Save_BuyGetScheme = True
        End If
    End Function


End Class
