' Saves food department and card type master rows from a caller's XML, looks up food department
' codes by name, creates and seeds the card tables, inserts translated right and mode names, and
' builds a GUID-based identifier. The two save methods turn the XML into a DataSet with
' M_Proc_XML_TO_DataSet and read only the first row of its first table. They open the class's
' shared connection, transaction and command fields before their queries, and close and dispose
' them on both the commit and the rollback path. Helper calls report errors in a string, which the
' save methods rethrow so that the Catch block rolls back. Numeric values go through
' M_Proc_Sql_Number, so they are written in invariant culture or rejected before any SQL runs.
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Saves, modifies or deletes one food department from the first row of the XML. The check
    ''' below accepts any case and padding, and pAction is then trimmed and upper-cased for the
    ''' branches below.
    ''' </summary>
    Public Function M_Proc_Save_FI_Food_Dept_MASTER(ByVal pAction As String, _
                                                pXML As String, _
                                                ByVal X_ComputerName As String, _
                                                ByVal X_Computer_IP As String, _
                                                ByVal X_MAC_ADDRESS As String, _
                                                ByVal X_Computer_User_Name As String, _
                                                ByRef X_Return_String As String) As Boolean


        Dim pXML1 As New DataSet
        ''DataSet to store multiple row
        Dim mDataSet_Main As New DataSet

        Dim Sql_Stm_1 As String = ""
        Dim Err_Stm1 As String = ""

        Dim X_App_Status As Short
        Dim Common_ITMMAST_SIZE As Short = 0
        'ACTION DEFINED AS "ADD/DELETE/MODIFY"
        'Header portion definitions


        If pAction.Trim.ToUpper = "ADD" Or
             pAction.Trim.ToUpper = "MODIFY" Or
             pAction.Trim.ToUpper = "DELETE" Then
            '' validation passed
        Else
            ' The action is checked before any connection is opened, so a wrong action returns
            ' False without touching the database.
            X_Return_String = "Action tag is wrong........!"
            Return False
        End If
        ' Normalising once lets every later equality test match input such as " add " or "Modify".
        pAction = pAction.Trim.ToUpper

        ' Only a blank or whitespace-only string is rejected here; a Nothing argument throws at
        ' Trim, because this line is outside the Try.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        '' CONVERT THE XML to DATASET

        pXML1 = M_Proc_XML_TO_DataSet(pXML)

        '''''''''''''''''''''''
        ''' BEGIN TRANSACTION
        '''''''''''''''''''''''
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()

        ' Opening the connection and beginning the transaction happen outside the Try, so a
        ' failure here reaches the caller as an exception, not as a False return.
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        ' Every failure inside this block, including error strings rethrown as exceptions, lands
        ' in the Catch, which rolls back and returns False with the message.
        Try
            ''''''''''''''''''''''''''''
            ''''  INSERT CASE     
            ''''''''''''''''''''''''''''

            If pAction = "ADD" Then

                ' The new code is the current maximum plus one, read inside the same transaction.
                ' Example: with codes 1 to 7 present the new row gets 8. On an empty table MAX
                ' gives NULL, its text is empty, Val returns 0, and the first code is 1.
                Dim X_max_ITMCode As Short = 0
                Sql_Stm_1 = "select max(Food_Dept_Code) from FI_Food_Dept "
                ''''

                mDataSet_Main = GetDataSet_FROM_CURRENT_SESSION(Sql_Stm_1, Err_Stm1)

                ' The helper returns errors through Err_Stm1 instead of throwing, so throwing here
                ' is what sends the failure to the rollback.
                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

                ' Val returns a Double; assigning it to a Short rounds it and throws an
                ' OverflowException above 32767, and the Catch turns that into a rollback.
                X_max_ITMCode = Val(mDataSet_Main.Tables(0).Rows(0).Item(0).ToString.Trim)

                X_max_ITMCode = X_max_ITMCode + 1

                ''''''''''''''' INSERT STATEMENT 
                Sql_Stm_1 = "insert into FI_Food_Dept("

                ' The column list order (code, name, status) must match the order in which the
                ' values are appended below.
                Sql_Stm_1 = Sql_Stm_1 & " Food_Dept_Code"

                Sql_Stm_1 = Sql_Stm_1 & ",Food_Dept_Name"

                Sql_Stm_1 = Sql_Stm_1 & ",Status"
                Sql_Stm_1 = Sql_Stm_1 & ") values("

                Sql_Stm_1 = Sql_Stm_1 & X_max_ITMCode

                ' On SQL Server the name is written as an N'' literal so that Unicode text is
                ' kept. Quotes are doubled in both branches, so O'Neil is written as 'O''Neil'.
                If M_MS_Sql_Database Then
                    Sql_Stm_1 = Sql_Stm_1 & ",N'" & pXML1.Tables(0).Rows(0).Item("Food_Dept_Name").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Sql_Stm_1 = Sql_Stm_1 & ",'" & pXML1.Tables(0).Rows(0).Item("Food_Dept_Name").ToString.Trim.Replace("'", "''") & "'"
                End If

                ' Status is always a plain literal, with no N prefix on either database.
                Sql_Stm_1 = Sql_Stm_1 & ",'" & pXML1.Tables(0).Rows(0).Item("Status").ToString.Trim.Replace("'", "''") & "'"

                Sql_Stm_1 = Sql_Stm_1 & ")"

                ' This runs inside the transaction opened above, so a later failure still undoes
                ' the insert.
                ExecuteSQL_Current_Session(Sql_Stm_1, Err_Stm1)

                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)


            End If
            ''''''''''''''
            ''''UPDATE CASE

            If pAction = "MODIFY" Then

                ''''''''''''''' UPDATE STATEMENT 
                Sql_Stm_1 = "UPDATE FI_Food_Dept  SET  "
                ' A MODIFY payload must carry TABLE_GRP_NAME, STATUS and TABLE_GRP_CD. Looking up
                ' a DataRow item by a missing column name throws, and that ends in a rollback.
                If M_MS_Sql_Database Then
                    Sql_Stm_1 = Sql_Stm_1 & " Food_Dept_Name=N'" & pXML1.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                Else
                    Sql_Stm_1 = Sql_Stm_1 & " Food_Dept_Name='" & pXML1.Tables(0).Rows(0).Item("TABLE_GRP_NAME").ToString.Trim.Replace("'", "''") & "'"
                End If

                Sql_Stm_1 = Sql_Stm_1 & ",STATUS='" & pXML1.Tables(0).Rows(0).Item("STATUS").ToString.Trim.Replace("'", "''") & "'"

                ' The key passes through M_Proc_Sql_Number, so a blank or non-numeric code throws
                ' before the UPDATE is run.
                Sql_Stm_1 = Sql_Stm_1 & " WHERE Food_Dept_Code=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("TABLE_GRP_CD"))

                ExecuteSQL_Current_Session(Sql_Stm_1, Err_Stm1)

                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

            End If


            ''''''''''''''''''''
            '''' DELETE CASE

            If pAction = "DELETE" Then

                ' A department is refused for deletion while any fi_itmmast row still refers to
                ' its code. The check and the delete run in the same transaction.
                Sql_Stm_1 = "select Food_Dept_Code from fi_itmmast where Food_Dept_Code = " & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Food_Dept_Code"))

                mDataSet_Main = GetDataSet_FROM_CURRENT_SESSION(Sql_Stm_1, Err_Stm1)
                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

                If mDataSet_Main.Tables(0).Rows.Count > 0 Then
                    ' DataTable column lookup ignores case here, so Food_Dept_nAME reads the
                    ' Food_Dept_Name column.
                    Err_Stm1 = "Sorry Food Department : " & pXML1.Tables(0).Rows(0).Item("Food_Dept_nAME").ToString.Trim & " exist in Menu Master..."
                    Throw New System.Exception(Err_Stm1)
                End If


                ' The delete is reached only after the reference check has found no rows.
                Sql_Stm_1 = "DELETE FROM FI_Food_Dept WHERE Food_Dept_Code=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Food_Dept_Code"))
                ExecuteSQL_Current_Session(Sql_Stm_1, Err_Stm1)
                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)
            End If

            If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

        Catch ex As System.Exception
            ' On the failure path the transaction is rolled back and then the command and
            ' connection are released, so the shared fields are left closed, as on the success
            ' path.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False

        End Try

        ' Commit is reached only when the Try block finished without an exception. pXML1 is
        ' disposed only on this path.
        mOleDBTransaction.Commit()
        pXML1.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()


        ' Exactly one of these branches matches, because pAction was validated and normalised at
        ' the start.
        If pAction = "ADD" Then
            X_Return_String = "SuccessFully Added data"

        End If

        If pAction = "MODIFY" Then
            X_Return_String = "SuccessFully Modified data"
        End If

        If pAction = "DELETE" Then
            X_Return_String = "SuccessFully Deleted data"
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the code of the department whose name matches exactly after trimming, or "0" when
    ''' none matches. The value is read through a Short, so the returned string is a plain integer.
    ''' Example: " Bakery " looks up 'Bakery'.
    ''' </summary>
    Public Function M_Proc_Get_Food_Dept_Code_from_Food_Dept_Name(ByVal X_Food_Dept_Name As String) As String

        Dim Strsql_table As String = ""
        Dim Err_stm As String = ""

        ''DataSet to store multiple row
        Dim mDataSet_Main As New DataSet

        Dim mDataSet_Main_Record_COUNT As Short

        Dim X_Food_Dept_Code As Short = 0

        Strsql_table = "select Food_Dept_Code from FI_Food_Dept where Food_Dept_Name='" & X_Food_Dept_Name.Trim.Replace("'", "''") & "'"

        mDataSet_Main = GetDataSet_FROM_CURRENT_SESSION(Strsql_table, Err_stm)

        ' When several rows share a name, only the first row returned is used.
        If mDataSet_Main.Tables(0).Rows.Count = 0 Then
            Return 0

        Else

            ' Converting the text to Short throws on non-numeric text or on values above 32767.
            ' There is no Try here, so the exception reaches the caller.
            X_Food_Dept_Code = mDataSet_Main.Tables(0).Rows(0).Item(0).ToString.Trim

            mDataSet_Main.Dispose()
            Return X_Food_Dept_Code

        End If

    End Function

    ''' <summary>
    ''' Works the same way as the lookup above, but fetches through
    ''' GetDataSet_FROM_CURRENT_SESSION_NEW with a third argument of True.
    ''' </summary>
    Public Function M_Proc_Get_Food_Dept_Code_from_Food_Dept_Name_NEW(ByVal X_Food_Dept_Name As String) As String

        Dim Strsql_table As String = ""
        Dim Err_stm As String = ""

        ''DataSet to store multiple row
        Dim mDataSet_Main As New DataSet

        Dim mDataSet_Main_Record_COUNT As Short

        Dim X_Food_Dept_Code As Short = 0

        Strsql_table = "select Food_Dept_Code from FI_Food_Dept where Food_Dept_Name='" & X_Food_Dept_Name.Trim.Replace("'", "''") & "'"

        mDataSet_Main = GetDataSet_FROM_CURRENT_SESSION_NEW(Strsql_table, Err_stm, True)

        If mDataSet_Main.Tables(0).Rows.Count = 0 Then
            Return 0

        Else

            X_Food_Dept_Code = mDataSet_Main.Tables(0).Rows(0).Item(0).ToString.Trim

            mDataSet_Main.Dispose()
            Return X_Food_Dept_Code

        End If

    End Function

    ''' <summary>
    ''' Inserts one translated right name. The text goes into the literal unchanged, so any single
    ''' quote in it must already be doubled by the caller. Err_stm receives the result of the
    ''' execute call.
    ''' </summary>
    Private Sub SubQuery_Multi_Language(X_LanguageID As Short, X_Right_ID As Integer, X_Text_Other_Language As String)

        Dim Sql_stm As String = ""
        Dim Err_stm As String = ""

        Sql_stm = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name) values("

        ' This branch tests M_MS_Access_Database, the reverse of the save methods'
        ' M_MS_Sql_Database test: Access gets a plain literal and every other database gets an N''
        ' literal.
        If M_MS_Access_Database Then
            Sql_stm = Sql_stm & X_LanguageID & "," & X_Right_ID & ",'" & X_Text_Other_Language & "'"
        Else
            Sql_stm = Sql_stm & X_LanguageID & "," & X_Right_ID & ",N'" & X_Text_Other_Language & "'"
        End If
        Sql_stm = Sql_stm & ")"
        ExecuteSQL_Current_Session(Sql_stm, Err_stm)

    End Sub
    ''' <summary>
    ''' Works like SubQuery_Multi_Language but also fills Right_name_ENGLISH. Only the translated
    ''' text follows the Access/N'' choice.
    ''' </summary>
    Private Sub SubQuery_Multi_Language_02(X_LanguageID As Short, X_Right_ID As Integer, X_Text As String, X_Right_name_ENGLISH As String)

        Dim Sql_stm As String = ""
        Dim Err_stm As String = ""

        Sql_stm = "insert into FI_Rights_Master_Oth_lan(Language_ID,Right_ID,Right_name,Right_name_ENGLISH) values("

        If M_MS_Access_Database Then
            Sql_stm = Sql_stm & X_LanguageID & "," & X_Right_ID & ",'" & X_Text & "'"
        Else
            Sql_stm = Sql_stm & X_LanguageID & "," & X_Right_ID & ",N'" & X_Text & "'"
        End If
        ' The English name is always written as a plain literal, on any database.
        Sql_stm = Sql_stm & ",'" & X_Right_name_ENGLISH & "'"
        Sql_stm = Sql_stm & ")"
        ExecuteSQL_Current_Session(Sql_stm, Err_stm)

    End Sub

    ''' <summary>
    ''' Inserts one translated mode name into MODE_MASTER_Oth_lan. The text must already have its
    ''' quotes doubled, because it is concatenated as given.
    ''' </summary>
    Private Sub SubQuery_Multi_Language_Mode_Master(X_LanguageID As Short, X_Mode_Code As Integer, X_Mode_Name As String)

        Dim Sql_stm As String = ""
        Dim Err_stm As String = ""

        Sql_stm = "insert into MODE_MASTER_Oth_lan "
        Sql_stm = Sql_stm & "(Language_ID"
        Sql_stm = Sql_stm & ",MODE_CODE"
        Sql_stm = Sql_stm & ",MODE_NAME)"

        Sql_stm = Sql_stm & " values( "

        Sql_stm = Sql_stm & X_LanguageID

        Sql_stm = Sql_stm & "," & X_Mode_Code

        If M_MS_Access_Database Then
            Sql_stm = Sql_stm & ",'" & X_Mode_Name & "'"
        Else
            Sql_stm = Sql_stm & ",N'" & X_Mode_Name & "'"
        End If

        Sql_stm = Sql_stm & ")"

        ExecuteSQL_Current_Session(Sql_stm, Err_stm)

    End Sub

    ''' <summary>
    ''' Builds the same kind of insert as SubQuery_Multi_Language_Mode_Master, but takes a Short
    ''' mode ID.
    ''' </summary>
    Private Sub SubQuery_Mode_Master_Multi_Language(X_LanguageID As Short, X_Mode_ID As Short, X_Text As String)

        Dim Sql_stm As String = ""
        Dim Err_stm As String = ""

        Sql_stm = "insert into MODE_MASTER_Oth_lan "
        Sql_stm = Sql_stm & "(Language_ID,MODE_CODE,MODE_NAME)"

        Sql_stm = Sql_stm & " values( "

        Sql_stm = Sql_stm & X_LanguageID

        Sql_stm = Sql_stm & "," & X_Mode_ID

        If M_MS_Access_Database Then
            Sql_stm = Sql_stm & ",'" & X_Text & "'"
        Else
            Sql_stm = Sql_stm & ",N'" & X_Text & "'"
        End If

        Sql_stm = Sql_stm & ")"

        ' Runs through ExecuteSQL instead of ExecuteSQL_Current_Session, unlike the other insert
        ' helpers in this file.
        ExecuteSQL(Sql_stm, Err_stm)

    End Sub

    ''' <summary>
    ''' Creates the card schema step by step: a type template table seeded with three rows,
    ''' FI_Card_Type_Master (which M_Proc_Save_FI_Card_Type_Master writes), FI_Card_Master,
    ''' FI_Card_Trans and a history copy of the card master. Each statement's outcome goes only into
    ''' Err_stm, which the next call overwrites. The method therefore returns True in every case,
    ''' and a rerun against existing tables carries on through each later step.
    ''' </summary>
    Private Function Credit_CARD_Creation() As Boolean

        Dim Sql_stm As String = ""
        Dim Err_stm As String = ""
        Dim R_Set As New DataSet

        ' Card_Type_No is the primary key, so running the seed inserts again cannot create
        ' duplicate numbers.
        Sql_stm = "create table FI_Card_Type_Master_Template ("

        Sql_stm = Sql_stm & " Card_Type_No Int"

        Sql_stm = Sql_stm & ",Card_Type_Name Varchar(50)"

        Sql_stm = Sql_stm & ",Constraint FI_Card_Type_Master_Template_PK Primary key(Card_Type_No) "

        Sql_stm = Sql_stm & ")"


        ExecuteSQL(Sql_stm, Err_stm)

        ' The unique index also blocks two template rows with the same name.
        Sql_stm = "create unique index FI_Card_Type_Master_Template_Card_Type_Name on FI_Card_Type_Master_Template(Card_Type_Name)"

        ExecuteSQL(Sql_stm, Err_stm)

        ' The numbers rise by one per seeded row: Loyalty Card 1, Discount Card 2, Debit Card 3.
        Dim X_Card_Type_No As Short = 1
        Dim X_Card_Type_Name As String

        ''''''
        Sql_stm = "insert into FI_Card_Type_Master_Template("

        Sql_stm = Sql_stm & "Card_Type_No"

        Sql_stm = Sql_stm & ",Card_Type_Name"

        Sql_stm = Sql_stm & ") values ("

        Sql_stm = Sql_stm & X_Card_Type_No

        X_Card_Type_Name = "Loyalty Card"

        Sql_stm = Sql_stm & ",'" & X_Card_Type_Name & "'"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)

        ' Moved forward before the next insert so that each seeded row gets a distinct primary
        ' key.
        X_Card_Type_No = X_Card_Type_No + 1

        ''''''
        Sql_stm = "insert into FI_Card_Type_Master_Template("

        Sql_stm = Sql_stm & "Card_Type_No"

        Sql_stm = Sql_stm & ",Card_Type_Name"

        Sql_stm = Sql_stm & ") values ("

        Sql_stm = Sql_stm & X_Card_Type_No

        X_Card_Type_Name = "Discount Card"

        Sql_stm = Sql_stm & ",'" & X_Card_Type_Name & "'"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)

        X_Card_Type_No = X_Card_Type_No + 1

        ''''''
        Sql_stm = "insert into FI_Card_Type_Master_Template("

        Sql_stm = Sql_stm & "Card_Type_No"

        Sql_stm = Sql_stm & ",Card_Type_Name"

        Sql_stm = Sql_stm & ") values ("

        Sql_stm = Sql_stm & X_Card_Type_No

        X_Card_Type_Name = "Debit Card"

        Sql_stm = Sql_stm & ",'" & X_Card_Type_Name & "'"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)

        ''FI_Card_Type_Master

        Sql_stm = "create table FI_Card_Type_Master("

        Sql_stm = Sql_stm & " Card_ID int"

        Sql_stm = Sql_stm & ",Card_Name varchar(50)"

        Sql_stm = Sql_stm & ",Discount_Per int"

        Sql_stm = Sql_stm & ",Discount_Amt int"

        Sql_stm = Sql_stm & ",Card_Type_No int "

        Sql_stm = Sql_stm & ",Status varchar(10)"
        Sql_stm = Sql_stm & ",Create_Date datetime"
        Sql_stm = Sql_stm & ",Create_USER_ID INT"
        Sql_stm = Sql_stm & ",Create_USER_Name VARCHAR(60)"
        Sql_stm = Sql_stm & ",constraint FI_Card_Type_Master_PK Primary key(Card_ID)"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)
        Sql_stm = "create unique index FI_Card_Type_Master_Card_Name on FI_Card_Type_Master(Card_Name)"

        ExecuteSQL(Sql_stm, Err_stm)

        ' These two columns are added after the table is created. The card type save method writes
        ' both, so they must exist before it runs.
        Sql_stm = "alter table FI_Card_Type_Master add Earn_Point_Per_Amount int"
        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "alter table FI_Card_Type_Master add AED_Per_Point int"

        ExecuteSQL(Sql_stm, Err_stm)
        '''FI_Card_Master
        Sql_stm = "create table FI_Card_Master("

        Sql_stm = Sql_stm & " Card_ID int"

        Sql_stm = Sql_stm & ",Card_No varchar(30)"

        Sql_stm = Sql_stm & ",Card_Type_No int"

        Sql_stm = Sql_stm & ",Loyalty_Point_Per_Curr int"

        Sql_stm = Sql_stm & ",Opening_Points int"

        Sql_stm = Sql_stm & ",IN_Points int"

        Sql_stm = Sql_stm & ",Out_Points int"

        Sql_stm = Sql_stm & ",Balance_Debit_Card_Amt int"

        Sql_stm = Sql_stm & ",Reg_date datetime"

        Sql_stm = Sql_stm & ",Exp_date datetime"

        Sql_stm = Sql_stm & ",Member_Code varchar(25)"

        Sql_stm = Sql_stm & ",Status varchar(10)"

        Sql_stm = Sql_stm & ",constraint FI_Card_Master_PK Primary key(Card_ID)"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "create unique index IDX_FI_Card_Master_Card_No ON FI_Card_Master(Card_No)"

        ExecuteSQL(Sql_stm, Err_stm)
        ''''''''''''''''''''
        ''card trans

        Sql_stm = "create table FI_Card_Trans("

        Sql_stm = Sql_stm & " Record_ID int"

        Sql_stm = Sql_stm & ",Card_ID int"

        Sql_stm = Sql_stm & ",Card_No varchar(25)"

        Sql_stm = Sql_stm & ",Trans_date datetime"

        Sql_stm = Sql_stm & ",debit_credit varchar(1)"

        Sql_stm = Sql_stm & ",Amount float"

        Sql_stm = Sql_stm & ",Invoice_Ref_No int"

        Sql_stm = Sql_stm & ",Invoice_Loc_code varchar(50)"

        Sql_stm = Sql_stm & ",Invoice_Amount float"

        Sql_stm = Sql_stm & ")"

        ExecuteSQL(Sql_stm, Err_stm)

        ''''

        Sql_stm = "alter table FI_Card_Master drop column Status"

        ' The Status column is dropped and Status_0_1 is added in its place. This comes before the
        ' history copy, so the copy picks up the changed layout.
        ExecuteSQL(Sql_stm, Err_stm)
        ''''''''''''''''''''''''''
        ''''
        Sql_stm = "alter table FI_Card_Master add  Status_0_1 int"

        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "alter table fi_card_master add Entry_date datetime"

        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "alter table FI_Card_Master add  Cust_ID int"

        ExecuteSQL(Sql_stm, Err_stm)

        ''''''''''''''''''''''''
        'history creation

        Sql_stm = "select * into fi_card_master_HS from fi_card_master where 1=-1"

        ' SELECT INTO with a condition that is never true copies fi_card_master's columns with no
        ' rows. Because it runs after the alters, the history table has Status_0_1, Entry_date and
        ' Cust_ID but no Status.
        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "alter table fi_card_master_HS add Action_date datetime"

        ExecuteSQL(Sql_stm, Err_stm)

        Sql_stm = "alter table fi_card_master_HS add Action_Name varchar(25)"

        ExecuteSQL(Sql_stm, Err_stm)

        Return True

    End Function
    ''' <summary>
    ''' Adds or modifies one card type from the first XML row. pAction is compared exactly as
    ''' passed, with no trimming or case change, so callers must send upper-case ADD, MODIFY or
    ''' DELETE.
    ''' </summary>
    Public Function M_Proc_Save_FI_Card_Type_Master(ByVal pAction As String, _
                                                                     X_User_ID As Short, _
                                                                     pXML As String, _
                                                                     ByVal X_ComputerName As String, _
                                                                     ByVal X_Computer_IP As String, _
                                                                     ByVal X_MAC_ADDRESS As String, _
                                                                     ByVal X_Computer_User_Name As String, _
                                                                     ByRef X_Return_String As String) As Boolean


        Dim pXML1 As New DataSet
        ''DataSet to store multiple row
        Dim mDataSet_Main As New DataSet

        Dim Sql_Stm_1 As String = ""
        Dim Err_Stm1 As String = ""

        Dim X_App_Status As Short
        Dim Common_ITMMAST_SIZE As Short = 0

        ' A blank XML string is rejected before conversion or any database work.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        '' CONVERT THE XML to DATASET

        pXML1 = M_Proc_XML_TO_DataSet(pXML)

        ''''''''''Prima Facie data validation rules check

        If Not pAction = "DELETE" Then
            ' For every action except DELETE, a blank Card_Name or Discount_Per is rejected before
            ' the connection is opened.
            If pXML1.Tables(0).Rows(0).Item("Card_Name").ToString.Trim = "" Then
                X_Return_String = "Please Provide Card Name ...........!"
                Return False
            End If

            If pXML1.Tables(0).Rows(0).Item("Discount_Per").ToString.Trim = "" Then
                X_Return_String = "Please Provide Discount Percentage  ...........!"
                Return False
            End If
        End If

        '''''''''''''''''''''''
        ''' BEGIN TRANSACTION
        '''''''''''''''''''''''
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()

        mOleDBCnn.Open()
        ' Once the transaction exists, every exit path either commits it or rolls it back.
        mOleDBTransaction = mOleDBCnn.BeginTransaction()
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try
            ''''''''''''''''''''''''''''
            ''''  INSERT CASE     
            ''''''''''''''''''''''''''''
            Dim X_max_RECORD_ID As Short = 0

            ' The record ID is computed and inserted in the same transaction, as in the food
            ' department save.
            If pAction = "ADD" Then

                ''''''''''''''''
                ''Finding Record ID 
                ''''''''''''''''

                Sql_Stm_1 = "select max(Card_ID) from FI_Card_Type_Master "
                ''''

                mDataSet_Main = GetDataSet_FROM_CURRENT_SESSION(Sql_Stm_1, Err_Stm1)

                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

                ' MAX over an empty table returns DBNull, so the first card gets 1. Otherwise the
                ' ID is the maximum plus one, for example 4 becomes 5, stored in a Short.
                If IsDBNull(mDataSet_Main.Tables(0).Rows(0).Item(0)) Then
                    X_max_RECORD_ID = 1
                Else
                    X_max_RECORD_ID = mDataSet_Main.Tables(0).Rows(0).Item(0) + 1
                End If

                ' Eleven columns are listed, and the values below must follow the same order.
                Sql_Stm_1 = "insert into FI_Card_Type_Master("

                Sql_Stm_1 = Sql_Stm_1 & " Card_ID"
                Sql_Stm_1 = Sql_Stm_1 & ",Card_Name"
                Sql_Stm_1 = Sql_Stm_1 & ",Discount_Per"
                Sql_Stm_1 = Sql_Stm_1 & ",Discount_Amt"
                Sql_Stm_1 = Sql_Stm_1 & ",Card_Type_No"
                Sql_Stm_1 = Sql_Stm_1 & ",Status"

                Sql_Stm_1 = Sql_Stm_1 & ",Create_Date"
                Sql_Stm_1 = Sql_Stm_1 & ",Create_USER_ID"
                Sql_Stm_1 = Sql_Stm_1 & ",Create_USER_Name"

                Sql_Stm_1 = Sql_Stm_1 & ",Earn_Point_Per_Amount"
                Sql_Stm_1 = Sql_Stm_1 & ",AED_Per_Point"

                Sql_Stm_1 = Sql_Stm_1 & ") VALUES("

                Sql_Stm_1 = Sql_Stm_1 & X_max_RECORD_ID

                ' Card_Name is always a plain literal with its quotes doubled. Unlike the food
                ' department save, there is no N'' branch here.
                Sql_Stm_1 = Sql_Stm_1 & ",'" & pXML1.Tables(0).Rows(0).Item("Card_Name").ToString.Trim.Replace("'", "''") & "'"
                ' Numeric fields pass through M_Proc_Sql_Number, so "12.5" is written as 12.5. A
                ' blank or non-numeric value such as "abc" throws, and the Catch rolls the insert
                ' back.
                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Discount_Per"))
                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Discount_Amt"))
                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Card_Type_No"))
                Sql_Stm_1 = Sql_Stm_1 & ",'" & pXML1.Tables(0).Rows(0).Item("Status").ToString.Trim.Replace("'", "''") & "'"
                ''''audit trail
                Sql_Stm_1 = Sql_Stm_1 & ",'" & M_Proc_Get_Server_Date_Time() & "'"
                ' Create_USER_ID and Create_USER_Name come from the XML row, not from the
                ' X_User_ID argument. The create date comes from M_Proc_Get_Server_Date_Time and
                ' is wrapped in quotes.
                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Create_USER_ID"))
                Sql_Stm_1 = Sql_Stm_1 & ",'" & pXML1.Tables(0).Rows(0).Item("Create_USER_Name").ToString.Trim.Replace("'", "''") & "'"

                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Earn_Point_Per_Amount"))
                Sql_Stm_1 = Sql_Stm_1 & "," & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("AED_Per_Point"))

                Sql_Stm_1 = Sql_Stm_1 & ")"
                ''''
                ExecuteSQL_Current_Session(Sql_Stm_1, Err_Stm1)

                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

            End If
            ''''''''''''''
            ''''UPDATE CASE
            If pAction = "MODIFY" Then

                ''''''''''''''' UPDATE STATEMENT 
                Sql_Stm_1 = "UPDATE FI_Card_Type_Master SET "

                ' MODIFY rewrites the name, discounts, point settings and status. It leaves
                ' Card_Type_No and the create audit columns as they are.
                Sql_Stm_1 = Sql_Stm_1 & " Card_Name='" & pXML1.Tables(0).Rows(0).Item("Card_Name").ToString.Trim.Replace("'", "''") & "'"
                Sql_Stm_1 = Sql_Stm_1 & ",Discount_Per=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Discount_Per"))
                Sql_Stm_1 = Sql_Stm_1 & ",Discount_Amt=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Discount_Amt"))

                Sql_Stm_1 = Sql_Stm_1 & ",Earn_Point_Per_Amount=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("Earn_Point_Per_Amount"))
                Sql_Stm_1 = Sql_Stm_1 & ",AED_Per_Point=" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("AED_Per_Point"))

                Sql_Stm_1 = Sql_Stm_1 & ",Status='" & pXML1.Tables(0).Rows(0).Item("Status").ToString.Trim.Replace("'", "''") & "'"

                ' The row is found by CARD_ID taken from the XML. A blank or non-numeric ID
                ' throws, and the update is rolled back.
                Sql_Stm_1 = Sql_Stm_1 & " WHERE CARD_ID =" & M_Proc_Sql_Number(pXML1.Tables(0).Rows(0).Item("CARD_ID"))

                ExecuteSQL_Current_Session(Sql_Stm_1, Err_Stm1)

                If Not Err_Stm1.Trim = "" Then Throw New System.Exception(Err_Stm1)

            End If

            ''''''''''''''
            '' DELETE CASE
            If pAction = "DELETE" Then

            End If

        Catch ex As System.Exception
            ' As in the food department save, the rollback comes first and the shared connection
            ' objects are then released before False is returned.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False

        End Try

        ' Reached only when no exception was thrown. The transaction is committed before the
        ' connection is closed.
        mOleDBTransaction.Commit()
        pXML1.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' The same success text is returned for every action.
        X_Return_String = "SuccessFully Insert Discount Card.........!"

        Return True

    End Function

    ''' <summary>
    ''' Turns a column value into numeric SQL text: the value is trimmed, parsed as Decimal in
    ''' invariant culture, then printed back in invariant culture. Example: "1,250.50" parses to
    ''' 1250.50 and is written as 1250.50, with no thousands separator. DBNull or blank text gives
    ''' "", which fails to parse and throws "Invalid numeric value : ".
    ''' </summary>
    Private Shared Function M_Proc_Sql_Number(ByVal X_Value As Object) As String
        Dim X_Text As String = X_Value.ToString.Trim
        Dim X_Number As Decimal
        ' NumberStyles.Float allows surrounding whitespace, a leading sign, a decimal point and an
        ' exponent, so "1e3" is accepted as 1000. AllowThousands also accepts comma group
        ' separators.
        If Not Decimal.TryParse(X_Text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture, X_Number) Then
            Throw New System.Exception("Invalid numeric value : " & X_Text)
        End If
        ' Invariant formatting always uses "." as the decimal point, so the SQL text never carries
        ' a culture-specific comma.
        Return X_Number.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns "99." followed by a new GUID as 32 hex digits without hyphens, 35 characters in all,
    ''' so each call gives a different value.
    ''' </summary>
    Public Function M_Proc_Get_Unique_ID_for_fi_giisftr() As String

        Dim CW_TXT_UID As String
        Dim X_Unique_Identifier_for_Pymt As String
        Dim X_Y2K_Date_Time As Date
        X_Y2K_Date_Time = Nothing

        Try
            ' Format "N" gives the GUID digits with no hyphens or braces.
            CW_TXT_UID = "99." & System.Guid.NewGuid.ToString("N")

            X_Unique_Identifier_for_Pymt = CW_TXT_UID.Trim()

        Catch ex As Exception
            ' The fixed fallback text is returned only if building the identifier throws.
            X_Unique_Identifier_for_Pymt = "UniqneIDNotGene"
        End Try

        Return X_Unique_Identifier_for_Pymt

    End Function

End Class
