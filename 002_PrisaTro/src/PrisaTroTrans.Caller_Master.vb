' Saves one customer record from an XML payload inside a single database transaction. Depending on
' the caller number in the XML and the action string, it inserts, updates or deletes a row in
' FI_Caller_Master. M_Proc_Save_FI_Caller_Master parses the XML into a DataSet and reads only the
' first row of its first table. It builds each SQL statement by concatenating those values and
' runs it through the session helpers, which report problems in a description string that the
' method turns into exceptions. M_Numeric_SQL_Value supplies the literals for the numeric and flag
' columns in both the insert and update text. All paths share the class-level connection,
' transaction and command fields, so the outcome reaches the caller only through the Boolean
' result and the ByRef message.
Imports System.Data.SqlClient
Imports DormeFenLib001.Think_Main_Module
Imports DormeFenLib001.Think_General_Variables_Module
Imports DormeFenLib001.Think_Main_Class
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' Returns True once the transaction commits and False after a rollback, with X_Return_String
    ''' carrying the success or error text. X_Return_x_CallerIDNumber_for_New is set only when a new
    ''' row is inserted. The branch is chosen by CallerID_Number in the XML: 0 means insert, while a
    ''' positive number goes to the MODIFY or DELETE code named by X_Action. A history header row is
    ''' written in the same transaction for each action.
    ''' </summary>
    Public Function M_Proc_Save_FI_Caller_Master( _
                                       ByVal X_CallerID As String, _
                                       ByVal pXML As String, _
                                       ByVal X_ComputerName As String, _
                                       ByVal X_Computer_IP As String, _
                                       ByVal X_MAC_ADDRESS As String, _
                                       ByVal X_Computer_User_Name As String, _
                                       ByRef X_Return_String As String, _
                                       ByVal X_Action As String, _
                                       ByRef X_Return_x_CallerIDNumber_for_New As Long _
                                       ) As Boolean
        ' Ds_XML_Values holds the parsed payload for the whole call. Ds_Get_Values is overwritten
        ' by every lookup query, so each result must be used before the next query runs.
        Dim Ds_XML_Values As New DataSet
        Dim Ds_Get_Values As New DataSet
        Dim SQLstr1 As String

        ' Zero means no existing record. It selects the insert branch below, where it is replaced
        ' by the newly allocated number.
        Dim X_CallerIDNumber As Long

        Dim X_Transaction_Type As Long
        Dim X_Query As String
        ' Starts empty because it is passed to every helper call. A non-blank value after any call
        ' aborts the save through an exception.
        Dim X_ALL_Description As String = ""

        X_CallerIDNumber = 0

        ' Both guards return before any connection is opened, so there is nothing to roll back.
        ' pXML.Trim throws if pXML is Nothing.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            M_Proc_Save_FI_Caller_Master = False
            Exit Function
        End If
        If X_Action = "" Then
            X_Return_String = "Sorry Action(ADD/MODIFY/DELETE) not passed ...........!"
            M_Proc_Save_FI_Caller_Master = False
            Exit Function
        End If

        ' Later code reads only row 0 of table 0. If the payload yields no rows, the first read
        ' inside the Try fails, and the Catch rolls back and returns False.
        Ds_XML_Values = M_Proc_XML_TO_DataSet(pXML)

        ' The connection is opened and the transaction started outside the Try, so a failure here
        ' propagates to the caller as an exception rather than a False return.
        mOleDBCnn.ConnectionString = Me.BuildSQLConnectionString
        Me.mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction

        ' Binding the command to the transaction puts statements run on it into the single unit of
        ' work that the Catch rolls back and the end commits.
        Me.mOleDBCommand.Transaction = mOleDBTransaction
        Me.mOleDBCommand.Connection = mOleDBCnn

        Try

            ' Val gives 0 for a blank or non-numeric value. For example, "" yields 0 and takes the
            ' insert path, while "42" yields 42 and takes the existing-record paths.
            X_CallerIDNumber = Val(Ds_XML_Values.Tables(0).Rows(0)("CallerID_Number").ToString.Trim)

            ' Doubles each single quote in every non-null String column of row 0, so the text can
            ' be placed inside the quoted literals built below; for example, O'Neil becomes
            ' O''Neil. Columns of other types are left unchanged.
            For Each X_Column As DataColumn In Ds_XML_Values.Tables(0).Columns
                If X_Column.DataType Is GetType(String) AndAlso Not IsDBNull(Ds_XML_Values.Tables(0).Rows(0).Item(X_Column)) Then
                    Ds_XML_Values.Tables(0).Rows(0).Item(X_Column) = Ds_XML_Values.Tables(0).Rows(0).Item(X_Column).ToString.Replace("'", "''")
                End If
            Next
            ' The mobile number gets the same quote doubling because it is also concatenated into
            ' quoted literals in the lookups and statements below.
            If X_CallerID IsNot Nothing Then X_CallerID = X_CallerID.Replace("'", "''")

            If X_CallerIDNumber > 0 Then
                If X_Action.Trim = "" Then
                    X_Action = "MODIFY"
                End If
            End If
            ' A customer that any settled or open invoice header refers to cannot be deleted. TOP
            ' 1 fetches a single reference number only so the message can name it. These checks
            ' run before the history row is written.
            If X_Action = "DELETE" Then
                X_Query = "SELECT TOP 1 REF_NO FROM FI_GIISHEAD_SETTLED WHERE CustomerID = " & X_CallerIDNumber
                Ds_Get_Values = GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                If Ds_Get_Values.Tables(0).Rows.Count > 0 Then
                    X_ALL_Description = "Sorry cannot delete AS Customer Found in Invoice No : " & Ds_Get_Values.Tables(0).Rows(0).Item(0).ToString
                    Throw New Exception(X_ALL_Description)
                End If

                X_Query = "SELECT TOP 1 REF_NO FROM FI_GIISHEAD WHERE CustomerID = " & X_CallerIDNumber
                Ds_Get_Values = GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                If Ds_Get_Values.Tables(0).Rows.Count > 0 Then
                    X_ALL_Description = "Sorry cannot delete AS Customer Found in Invoice No : " & Ds_Get_Values.Tables(0).Rows(0).Item(0).ToString
                    Throw New Exception(X_ALL_Description)
                End If

            End If


            ' A zero caller number means a new customer. The mobile number must not already exist,
            ' and then the next number is allocated from the current maximum.
            If X_CallerIDNumber = 0 Then
                X_Query = "select CallerID from FI_Caller_Master where CallerID ='" & X_CallerID & "'"
                Ds_Get_Values = GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                If Ds_Get_Values.Tables(0).Rows.Count > 0 Then
                    X_ALL_Description = "Sorry Mobile No : " & X_CallerID & " already Exist In System.....!"
                    Throw New Exception(X_ALL_Description)
                End If


                X_Query = "select max(CallerIDNumber) from FI_Caller_Master "
                Ds_Get_Values = GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If

                ' MAX over an empty table returns DBNull, so the first customer gets 1. Otherwise
                ' the new number is the maximum plus one; for example, a maximum of 41 gives 42.
                If IsDBNull(Ds_Get_Values.Tables(0).Rows(0).Item(0)) Then
                    X_CallerIDNumber = 1
                Else
                    X_CallerIDNumber = Val(Ds_Get_Values.Tables(0).Rows(0).Item(0)) + 1
                End If
                ' The column list and the VALUES part are built in the same order. Adding or
                ' moving a column means changing both places together.
                SQLstr1 = "INSERT INTO FI_Caller_Master("
                SQLstr1 = SQLstr1 & "CallerIDNumber"
                SQLstr1 = SQLstr1 & ",CallerID"
                SQLstr1 = SQLstr1 & ",Type"
                SQLstr1 = SQLstr1 & ",FName"
                SQLstr1 = SQLstr1 & ",MName"
                SQLstr1 = SQLstr1 & ",LName"
                SQLstr1 = SQLstr1 & ",Gender"
                SQLstr1 = SQLstr1 & ",Nationality"
                SQLstr1 = SQLstr1 & ",Addl1"
                SQLstr1 = SQLstr1 & ",Addl2"
                SQLstr1 = SQLstr1 & ",Addl3"
                SQLstr1 = SQLstr1 & ",Addl4"
                SQLstr1 = SQLstr1 & ",Addl5"
                SQLstr1 = SQLstr1 & ",EmailID"
                SQLstr1 = SQLstr1 & ",City"
                SQLstr1 = SQLstr1 & ",Country"
                SQLstr1 = SQLstr1 & ",Notes"
                SQLstr1 = SQLstr1 & ",Birth_Day"
                SQLstr1 = SQLstr1 & ",Caller_Type"
                SQLstr1 = SQLstr1 & ",Status"
                SQLstr1 = SQLstr1 & ",TRN"
                SQLstr1 = SQLstr1 & ",ZONE_CD"
                SQLstr1 = SQLstr1 & ",Fix_Per_Discount"
                SQLstr1 = SQLstr1 & ",C_date"
                SQLstr1 = SQLstr1 & ",C_UserID"
                SQLstr1 = SQLstr1 & ",C_UserName"
                SQLstr1 = SQLstr1 & ",POS_Loc_Code"
                SQLstr1 = SQLstr1 & ") VALUES("
                ' The numeric key goes in unquoted, while every text column below is wrapped in
                ' quotes.
                SQLstr1 = SQLstr1 & X_CallerIDNumber
                SQLstr1 = SQLstr1 & ",'" & X_CallerID.Trim & "'"
                SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Type").ToString.Trim & "'"
                ' On the non-Access path, text goes into N'...' literals so SQL Server keeps
                ' Unicode characters. The Access path uses plain quoted literals.
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Fname").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Fname").ToString.Trim & "'"
                End If
                ' Blank optional text columns are stored as a single space rather than an empty
                ' string or Null.
                If Ds_XML_Values.Tables(0).Rows(0).Item("Mname").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Mname").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Mname").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Lname").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Lname").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Lname").ToString.Trim & "'"
                    End If
                End If


                If Ds_XML_Values.Tables(0).Rows(0).Item("Gender").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Gender").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Gender").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Nationality").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Nationality").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Nationality").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Addl1").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl1").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl1").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Addl2").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl2").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl2").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Addl3").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl3").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl3").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Addl4").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl4").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl4").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Addl5").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl5").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl5").ToString.Trim & "'"
                    End If
                End If

                ' EmailID is always written as a plain quoted literal here, with no N prefix on
                ' either database path.
                If Ds_XML_Values.Tables(0).Rows(0).Item("EmailID").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("EmailID").ToString.Trim & "'"
                End If

                ' City is the exception among the optional text fields: a blank value is stored as
                ' an empty string, not a space.
                If Ds_XML_Values.Tables(0).Rows(0).Item("City").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",''"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("City").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("City").ToString.Trim & "'"
                    End If
                End If


                If Ds_XML_Values.Tables(0).Rows(0).Item("Country").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Country").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Country").ToString.Trim & "'"
                    End If
                End If

                If Ds_XML_Values.Tables(0).Rows(0).Item("Notes").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",' '"
                Else
                    If M_MS_Access_Database = True Then
                        SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Notes").ToString.Trim & "'"
                    Else
                        SQLstr1 = SQLstr1 & ",N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Notes").ToString.Trim & "'"
                    End If
                End If

                ' A blank birthday becomes SQL Null. Any other value is passed as quoted text
                ' exactly as the XML supplied it, with no date parsing in this method.
                If Ds_XML_Values.Tables(0).Rows(0).Item("Birth_Day").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",Null"
                Else
                    SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Birth_Day").ToString.Trim & "'"
                End If
                SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("Caller_Type").ToString.Trim & "'"
                ' Numeric and flag columns go through M_Numeric_SQL_Value. Text that is neither a
                ' Boolean nor a number makes Decimal.Parse throw, which lands in the Catch and
                ' rolls back.
                SQLstr1 = SQLstr1 & "," & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("Status").ToString)
                SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("TRN").ToString.Trim & "'"
                SQLstr1 = SQLstr1 & "," & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("ZONE_CD").ToString)
                SQLstr1 = SQLstr1 & "," & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("Fix_Per_Discount").ToString)
                ' The creation stamp comes from the server time helper, not from the XML. Format's
                ' MMM writes the month abbreviation in the current culture.
                SQLstr1 = SQLstr1 & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy HH:mm") & "'"
                SQLstr1 = SQLstr1 & "," & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("C_UserID").ToString)
                SQLstr1 = SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("C_UserName").ToString.Trim & "'"
                SQLstr1 = _
                SQLstr1 & ",'" & Ds_XML_Values.Tables(0).Rows(0).Item("POS_Loc_Code").ToString.Trim & "'"
                SQLstr1 = SQLstr1 & ")"

                ' The insert runs on the open transaction path. Any error text returned here
                ' aborts before the new number is reported back.
                Me.ExecuteSQL_Current_Session(SQLstr1, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                ' Only this branch fills the ByRef new-number output. Callers on the modify or
                ' delete path get it unchanged.
                X_Return_x_CallerIDNumber_for_New = X_CallerIDNumber
                X_Return_String = "Successfully added customer..........!"
            End If
            ' The mobile number must not belong to any other customer. The CallerIDNumber <>
            ' condition excludes the record being edited, so keeping its own number is allowed.
            If X_Action = "MODIFY" Then

                X_Query = "select fname,mname from FI_Caller_Master"
                X_Query = X_Query & " where CallerID='" & X_CallerID.Trim & "' "
                X_Query = X_Query & " and  CallerIDNumber <>" & X_CallerIDNumber
                Ds_Get_Values = _
                GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                ' Item(0) is fname from the select list, so the message names the first name of
                ' the customer that already holds the number.
                If Ds_Get_Values.Tables(0).Rows.Count > 0 Then
                    X_ALL_Description = _
                    "Customer  Mobile No : " & X_CallerID.Trim() & " already give to First Name :  " & _
                    Ds_Get_Values.Tables(0).Rows(0).Item(0).ToString.Trim
                    Throw New Exception(X_ALL_Description)
                End If

                ' The update rewrites every editable column from the XML but leaves
                ' CallerIDNumber, C_date, C_UserID, C_UserName and POS_Loc_Code unchanged.
                SQLstr1 = "update  FI_Caller_Master set "
                SQLstr1 = SQLstr1 & " CallerID='" & X_CallerID.Trim & "'"

                If M_MS_Access_Database = True Then
                    ' Only the Access path passes Type through Add_Space. The SQL Server path
                    ' writes the trimmed value in an N literal.
                    SQLstr1 = _
                    SQLstr1 & ",Type='" & Add_Space(Ds_XML_Values.Tables(0).Rows(0).Item("Type").ToString.Trim) & "'"
                Else
                    SQLstr1 = _
                    SQLstr1 & ",Type=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Type").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Fname='" & Ds_XML_Values.Tables(0).Rows(0).Item("Fname").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Fname=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Fname").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    ' Unlike the insert, blank optional text is written as an empty literal here,
                    ' not as a single space.
                    SQLstr1 = SQLstr1 & ",Mname='" & Ds_XML_Values.Tables(0).Rows(0).Item("Mname").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Mname=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Mname").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Lname='" & Ds_XML_Values.Tables(0).Rows(0).Item("Lname").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Lname=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Lname").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Gender='" & Ds_XML_Values.Tables(0).Rows(0).Item("Gender").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Gender=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Gender").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = _
                    SQLstr1 & ",Nationality='" & Ds_XML_Values.Tables(0).Rows(0).Item("Nationality").ToString.Trim & "'"
                Else
                    SQLstr1 = _
                    SQLstr1 & ",Nationality=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Nationality").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Addl1='" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl1").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Addl1=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl1").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Addl2='" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl2").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Addl2=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl2").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Addl3='" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl3").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Addl3=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl3").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Addl4='" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl4").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Addl4=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl4").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Addl5='" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl5").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Addl5=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Addl5").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",City='" & Ds_XML_Values.Tables(0).Rows(0).Item("City").ToString.Trim.Replace("'", "''") & "'"
                Else
                    SQLstr1 = SQLstr1 & ",City=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("City").ToString.Trim.Replace("'", "''") & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",EmailID='" & Ds_XML_Values.Tables(0).Rows(0).Item("EmailID").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",EmailID=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("EmailID").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Country='" & Ds_XML_Values.Tables(0).Rows(0).Item("Country").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Country=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Country").ToString.Trim & "'"
                End If
                If M_MS_Access_Database = True Then
                    SQLstr1 = SQLstr1 & ",Notes='" & Ds_XML_Values.Tables(0).Rows(0).Item("Notes").ToString.Trim & "'"
                Else
                    SQLstr1 = SQLstr1 & ",Notes=N'" & Ds_XML_Values.Tables(0).Rows(0).Item("Notes").ToString.Trim & "'"
                End If
                SQLstr1 = SQLstr1 & ",Caller_Type='" & Ds_XML_Values.Tables(0).Rows(0).Item("Caller_Type").ToString.Trim & "'"
                SQLstr1 = SQLstr1 & ",Status=" & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("Status").ToString)
                ' Handled the same way as in the insert: blank clears the column to Null, and
                ' anything else is passed as quoted text.
                If Ds_XML_Values.Tables(0).Rows(0).Item("Birth_Day").ToString.Trim = "" Then
                    SQLstr1 = SQLstr1 & ",Birth_Day=Null"
                Else
                    SQLstr1 = SQLstr1 & ",Birth_Day='" & Ds_XML_Values.Tables(0).Rows(0).Item("Birth_Day").ToString.Trim & "'"
                End If
                SQLstr1 = SQLstr1 & ",TRN='" & Ds_XML_Values.Tables(0).Rows(0).Item("TRN").ToString.Trim & "'"
                SQLstr1 = SQLstr1 & ",ZONE_CD=" & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("ZONE_CD").ToString)
                SQLstr1 = SQLstr1 & ",Fix_Per_Discount=" & M_Numeric_SQL_Value(Ds_XML_Values.Tables(0).Rows(0).Item("Fix_Per_Discount").ToString)

                ' Only the row with the matching numeric key is targeted. If the number in the XML
                ' matches no row, the statement changes nothing and the method still reports
                ' success.
                SQLstr1 = SQLstr1 & " where CallerIDNumber =" & X_CallerIDNumber

                Me.ExecuteSQL_Current_Session(SQLstr1, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                X_Return_String = "Successfully updated customer..........!"
            End If

            'Insert InTo History table 
            X_Transaction_Type = _
            Me.Insert_InTo_History_Header("FI_Caller_Master", X_Action, " CallerIDNumber=" & X_CallerIDNumber, X_ALL_Description, 0)
            ' The history header is written for every action, including DELETE before its last
            ' check. A return of 0 is treated as failure, and Err.Raise throws into the Catch, so
            ' everything written so far is rolled back.
            If X_Transaction_Type = 0 Then
                Err.Raise(999, 999, "Error at Insert InTo History table " & vbNewLine & X_ALL_Description)
            End If


            ' Coupon transactions block deletion. This check runs after the history row is
            ' written, so a refusal here also rolls that row back.
            If X_Action = "DELETE" Then


                ' TOP 1 is enough because the query only tests whether any coupon transaction
                ' refers to the customer.
                X_Query = "select top 1 CustomerID from FI_MONTHLY_OFFER_TRANS where CustomerID =" & X_CallerIDNumber


                Ds_Get_Values = GetDataSet_FROM_CURRENT_SESSION(X_Query, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                If Ds_Get_Values.Tables(0).Rows.Count > 0 Then
                    Throw New Exception("Sorry Customer cannot be Deleted As Record Found AT Coupon Transactions, Please Make In-Active in Modification Mode..")
                End If

                ' The main row and its additional-address rows are removed in the same
                ' transaction, so a failure in either statement rolls back both.
                SQLstr1 = "DELETE  from FI_Caller_Master  "
                SQLstr1 = SQLstr1 & " where CallerIDNumber =" & X_CallerIDNumber
                Me.ExecuteSQL_Current_Session(SQLstr1, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If
                'Delete Additional Add 
                SQLstr1 = "DELETE  from FI_Caller_Master_Additional_Add  "
                SQLstr1 = SQLstr1 & " where CallerIDNumber =" & X_CallerIDNumber
                Me.ExecuteSQL_Current_Session(SQLstr1, X_ALL_Description)
                If X_ALL_Description.Trim <> "" Then
                    Throw New Exception(X_ALL_Description)
                End If

                ' The success message is set only after both deletes have run without returning
                ' error text.
                X_Return_String = "Successfully deleted customer..........!"
            End If

        Catch ex As Exception
            ' Any exception, whether from a helper's error text, a failed check, Err.Raise or a
            ' parse error, undoes the whole transaction. Then the command and connection are
            ' released, and the exception message becomes the returned text.
            Me.mOleDBTransaction.Rollback()
            Me.mOleDBCommand.Dispose()

            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            Return False
        End Try

        ' The commit is reached only when the Try finished without an exception, so all statements
        ' of one call take effect together.
        mOleDBTransaction.Commit()

        Ds_XML_Values.Dispose()

        Me.mOleDBCommand.Dispose()


        Me.mOleDBCnn.Close()
        Me.mOleDBCnn.Dispose()

        ' The function result is True only on this committed path.
        M_Proc_Save_FI_Caller_Master = True

    End Function

    ''' <summary>
    ''' Turns an XML field into the literal for a numeric or flag column. Boolean text is tried
    ''' first, then blank, then a decimal number.
    ''' </summary>
    Private Function M_Numeric_SQL_Value(ByVal X_Value As String) As String
        Dim X_Flag As Boolean
        ' Boolean text becomes True or False on Access and 1 or 0 otherwise. For example, "true"
        ' yields "1" for SQL Server and "True" for Access.
        If Boolean.TryParse(X_Value.Trim, X_Flag) Then
            If M_MS_Access_Database = True Then
                Return X_Flag.ToString()
            End If
            Return If(X_Flag, "1", "0")
        End If
        ' A blank field writes SQL Null instead of failing to parse.
        If X_Value.Trim = "" Then
            Return "Null"
        End If
        ' Uses the invariant culture so the result always has a dot decimal separator. For
        ' example, "12.50" stays "12.50" and "1e3" becomes "1000". A comma-decimal value such as
        ' "12,5" is not accepted by NumberStyles.Float and throws a FormatException, which reaches
        ' the caller's Catch.
        Return Decimal.Parse(X_Value.Trim, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function


End Class
