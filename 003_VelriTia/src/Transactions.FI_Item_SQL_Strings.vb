' Builds SQL statements for the item master, its per-location rows and its link table. It also
' supplies shared helpers for the transaction methods: a single-value lookup, column checks on a
' DataSet parsed from XML, reference-number incrementing, and a full rebuild of FI_GRP_MASTER
' LEVEL_TEXT paths. The statement builders only return SQL text, with quotes doubled and numbers
' passed through Val and Str, and the caller runs it. M_Proc_GetFiled and the LEVEL_TEXT rebuild
' open their own connections, so they work outside any transaction a caller holds. The rebuild
' writes the same path format, parent path plus "-" plus code, that the group ADD writes for one
' new group.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports ADODB
Imports Newtonsoft.Json

Partial Public Class Transactions

    ''' <summary>
    ''' Returns the trimmed text of the first column of the first row, or Nothing when no row
    ''' matches or the connection cannot open; that open failure is logged through Logevent. Column,
    ''' table and filter are joined into the SQL as given, so the filter must already have its
    ''' quotes doubled, as the group ADD does for FOR_GRP_CD. An error while running the query is
    ''' not caught here: Finally disposes and the exception reaches the caller, which in the group
    ''' ADD lands in its Catch and rolls back.
    ''' </summary>
    Public Function M_Proc_GetFiled(ByVal pColName As String, ByVal pTableNAme As String, ByVal pFilterExpression As String) As Object
        Dim V_SQLQuery As String
        Dim V_OutPut As String = ""
        V_SQLQuery = "Select " & pColName & " from " & pTableNAme & " "
        ' A Nothing filter reads the whole table and still returns only the first row's value.
        If Not pFilterExpression Is Nothing Then
            V_SQLQuery = V_SQLQuery & " Where " & pFilterExpression
        End If
        Dim V_SQLconnection As New OleDb.OleDbConnection(BuildSQLConnectionString)
        Try
            V_SQLconnection.Open()
        Catch ex As Exception
            V_SQLconnection.Dispose()
            Logevent("M_Proc_GetField", ex.Message)
            Return Nothing
        End Try

        Dim V_SQLCommand As New OleDbCommand(V_SQLQuery, V_SQLconnection)
        Try
        Dim V_SQLReader As OleDbDataReader = V_SQLCommand.ExecuteReader()
        ' Only the first row is read; each branch disposes early and Finally disposes again on the
        ' way out.
        If V_SQLReader.Read Then
            V_OutPut = V_SQLReader.Item(0).ToString.Trim
            V_SQLCommand.Dispose()
            V_SQLconnection.Close()
            V_SQLconnection.Dispose()
            Return V_OutPut
        Else
            V_SQLCommand.Dispose()
            V_SQLconnection.Close()
            V_SQLconnection.Dispose()
            Return Nothing
        End If
        Finally
            V_SQLCommand.Dispose()
            V_SQLconnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Checks table X_Table_No against two semicolon-separated name lists and returns "" when all
    ''' checks pass, or else the first failure message. Names are compared trimmed and
    ''' case-insensitively. The first list must be non-empty and must not end with ";", because the
    ''' empty name after it matches no column and is reported missing.
    ''' </summary>
    Private Function M_Proc_Check_Field_Data(ByVal X_DataSet As DataSet, ByVal X_Table_No As Integer, ByVal X_Field_Names_MUST_BE_IN_XML As String, ByVal X_Field_Names_MUST_HAVE_VALUE As String) As String

        If X_Field_Names_MUST_BE_IN_XML.Trim = "" Then
            Return "Field not supplied"
        End If

        Dim V_Flag_Field_Found As Boolean = False
        Dim V_Counter01 As Integer
        Dim V_Array_String As Array

        ' In pass one, every listed name must exist as a column; for example "ITEM_CD;UNIT" fails
        ' with "Field Name : UNIT missing..." when only ITEM_CD is present.
        V_Array_String = Split(X_Field_Names_MUST_BE_IN_XML, ";")
        For V_Counter01 = 0 To UBound(V_Array_String)
            V_Flag_Field_Found = False
            For V_Counter02 = 0 To X_DataSet.Tables(X_Table_No).Columns.Count - 1
                If X_DataSet.Tables(X_Table_No).Columns(V_Counter02).ColumnName.Trim.ToUpper = V_Array_String(V_Counter01).ToString.Trim.ToUpper Then
                    V_Flag_Field_Found = True
                    Exit For
                End If
            Next
            If V_Flag_Field_Found = False Then Return "Field Name : " & V_Array_String(V_Counter01).ToString.Trim & " missing in XML String .........!"
        Next

        ' Pass two walks rows, then columns, and checks only columns named in the second list;
        ' listed names that are not columns are never tested.
        If X_Field_Names_MUST_HAVE_VALUE.Trim = "" Then Return ""

        V_Array_String = Split(X_Field_Names_MUST_HAVE_VALUE, ";")
        For V_Counter01 = 0 To X_DataSet.Tables(X_Table_No).Rows.Count - 1
            For V_Counter02 = 0 To X_DataSet.Tables(X_Table_No).Columns.Count - 1
                V_Flag_Field_Found = False
                For V_Counter03 = 0 To UBound(V_Array_String)
                    If X_DataSet.Tables(X_Table_No).Columns(V_Counter02).ColumnName.Trim.ToUpper = V_Array_String(V_Counter03).ToString.Trim.ToUpper Then
                        ' String, DateTime and Boolean columns only need non-blank text. Any other
                        ' type must give a nonzero Val, so "0", "0.00" or "abc" fail while "-5"
                        ' passes.
                        If X_DataSet.Tables(X_Table_No).Columns(V_Counter02).DataType.ToString = "System.String" Or X_DataSet.Tables(X_Table_No).Columns(V_Counter02).DataType.ToString = "System.DateTime" Or X_DataSet.Tables(X_Table_No).Columns(V_Counter02).DataType.ToString = "System.Boolean" Then
                            If X_DataSet.Tables(X_Table_No).Rows(V_Counter01)(V_Counter02).ToString.Trim = "" Then
                                Return X_DataSet.Tables(X_Table_No).Columns(V_Counter02).ColumnName.Trim.ToUpper & " Should not blank.....!"
                            End If
                        Else
                            If Val(X_DataSet.Tables(X_Table_No).Rows(V_Counter01)(V_Counter02).ToString.Trim) = 0 Then
                                Return X_DataSet.Tables(X_Table_No).Columns(V_Counter02).ColumnName.Trim.ToUpper & " Should have value.....!"
                            End If
                        End If
                    End If
                Next
            Next
        Next

        Return ""

    End Function

    ''' <summary>
    ''' Returns an INSERT, UPDATE or DELETE on fi_itmmast built from the row, or "" for any other
    ''' action. ADD is matched after trimming, while MODIFY and DELETE must match exactly; all three
    ''' are case-sensitive. Text values have their single quotes doubled and are wrapped in quotes.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_SUB01(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        Dim V_SQLQuery As String = ""
        Dim V_SQLStringInsertPart01 As String = ""
        Dim V_SQLStringValuesPart02 As String = ""
        Dim V_DBtable1 As System.Data.DataSet = New DataSet
        If pAction.Trim = "ADD" Then
            V_SQLStringInsertPart01 = "insert into fi_itmmast ( "
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & "ITEM_CD,ITEM_DESC,UNIT,SALE_PRICE,USER_NAME"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",ACTIVE_INACTIVE,TYPE_OF_ITEM"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",BAR_CODE_NON_BAR_CODE,ALLOW_CHANGE_RATE"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",GRP_CD"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ") VALUES ("
            V_SQLStringValuesPart02 = "'" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("UNIT").ToString.Trim.Replace("'", "''") & "'"
            ' SALE_PRICE is written unquoted. Val reads the leading number with "." as the decimal
            ' point, and Str writes it back with "." and a leading space that Trim removes; for
            ' example "12.50" gives 12.5 and "abc" gives 0.
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & Trim(Str(Val(X_Itmmast_Data_Row.Item("SALE_PRICE").ToString.Trim)))
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("USER_NAME").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("TYPE_OF_ITEM").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("BAR_CODE_NON_BAR_CODE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("ALLOW_CHANGE_RATE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ")"
            V_SQLQuery = V_SQLStringInsertPart01 & V_SQLStringValuesPart02
        End If
        ' ITEM_CD is the key here and is not updated; USER_NAME is set only on insert.
        If pAction = "MODIFY" Then
            V_SQLStringInsertPart01 = "UPDATE fi_itmmast SET "
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & " ITEM_DESC ='" & X_Itmmast_Data_Row.Item("ITEM_DESC").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",UNIT ='" & X_Itmmast_Data_Row.Item("UNIT").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",SALE_PRICE =" & Trim(Str(Val(X_Itmmast_Data_Row.Item("SALE_PRICE").ToString.Trim)))
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",ACTIVE_INACTIVE ='" & X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",TYPE_OF_ITEM ='" & X_Itmmast_Data_Row.Item("TYPE_OF_ITEM").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",BAR_CODE_NON_BAR_CODE ='" & X_Itmmast_Data_Row.Item("BAR_CODE_NON_BAR_CODE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",ALLOW_CHANGE_RATE ='" & X_Itmmast_Data_Row.Item("ALLOW_CHANGE_RATE").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",GRP_CD ='" & X_Itmmast_Data_Row.Item("GRP_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & " WHERE ITEM_CD = '" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLQuery = V_SQLStringInsertPart01
        End If
        If pAction = "DELETE" Then
            V_SQLStringInsertPart01 = "DELETE FROM fi_itmmast "
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & " WHERE ITEM_CD = '" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLQuery = V_SQLStringInsertPart01
        End If
        Return V_SQLQuery
    End Function

    ''' <summary>
    ''' Always returns an INSERT into FI_Itmmast_location that includes Kitchen_No; pAction is not
    ''' read. Only LOC_CODE is trimmed, so spaces around ITEM_CD, ACTIVE_INACTIVE and Kitchen_No are
    ''' stored as given.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_SUB02(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        Dim V_SQLQuery As String = ""
        Dim V_SQLStringInsertPart01 As String = ""
        Dim V_SQLStringValuesPart02 As String = ""

        V_SQLStringInsertPart01 = "INSERT INTO FI_Itmmast_location ("
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & "ITEM_CD"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",LOC_CODE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",SALE_PRICE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",ACTIVE_INACTIVE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",Kitchen_No) VALUES("
        V_SQLStringValuesPart02 = "'" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & Trim(Str(Val(X_Itmmast_Data_Row.Item("SALE_PRICE").ToString.Trim)))
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("Kitchen_No").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ")"
        V_SQLQuery = V_SQLStringInsertPart01 & V_SQLStringValuesPart02

        Return V_SQLQuery
    End Function

    ''' <summary>
    ''' Returns the statement that brings one item-location row in line with the input row, or ""
    ''' when nothing is to be done, so the caller must skip empty results. The INSERT is prepared
    ''' first and reused both by ADD and by the MODIFY case where no row exists yet.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_Itmmast_location_SUB_02(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String

        Dim V_SQLQuery As String = ""
        Dim V_SQLstring As String = ""
        Dim V_SQLStringInsertPart01 As String = ""
        Dim V_SQLStringValuesPart02 As String = ""
        Dim V_DBtable1 As System.Data.DataSet = New DataSet
        Dim V_Response As String = ""

        V_SQLStringInsertPart01 = "insert into FI_Itmmast_location ( "
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & "ITEM_CD"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",LOC_CODE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",SALE_PRICE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",ACTIVE_INACTIVE"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ") VALUES ("
        V_SQLStringValuesPart02 = "'" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'" & X_Itmmast_Data_Row.Item("LOC_CODE").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & Trim(Str(Val(X_Itmmast_Data_Row.Item("SALE_PRICE").ToString.Trim)))
        ' ACTIVE_INACTIVE becomes '1' only for "True" or "1" after trimming; any other text,
        ' including "true" or "Y", becomes '0'.
        If X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim = "1" Then
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'1'"
        Else
            V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ",'0'"
        End If
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ")"
        V_SQLQuery = V_SQLStringInsertPart01 & V_SQLStringValuesPart02

        If pAction = "ADD" Then
            V_SQLstring = V_SQLQuery
            Return V_SQLstring
        End If
        If pAction = "MODIFY" Then

            ' For MODIFY, the existing row is looked up by trimmed ITEM_CD and LOC_CODE, and then
            ' SELECTED decides the result. No row with "1" gives the INSERT, no row otherwise
            ' gives "", a row with "1" gives an UPDATE of price and flag, and a row without "1"
            ' gives a DELETE. SELECTED must be exactly "1", so "True" counts as not selected.
            V_SQLStringInsertPart01 = "SELECT ITEM_CD FROM  FI_Itmmast_location WHERE ITEM_CD='" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
            V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & " AND LOC_CODE='" & X_Itmmast_Data_Row.Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
            V_DBtable1 = GetDataSet(V_SQLStringInsertPart01, V_Response)
            If V_DBtable1.Tables(0).Rows.Count = 0 Then
                If X_Itmmast_Data_Row.Item("SELECTED").ToString = "1" Then
                    V_SQLstring = V_SQLQuery
                    Return V_SQLstring
                Else
                    V_SQLstring = ""
                    Return V_SQLstring
                End If

            Else

                If X_Itmmast_Data_Row.Item("SELECTED").ToString = "1" Then
                    V_SQLstring = "UPDATE FI_Itmmast_location SET "
                    V_SQLstring = V_SQLstring & "SALE_PRICE =" & Trim(Str(Val(X_Itmmast_Data_Row.Item("SALE_PRICE").ToString.Trim)))
                    If X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim = "True" Or X_Itmmast_Data_Row.Item("ACTIVE_INACTIVE").ToString.Trim = "1" Then
                        V_SQLstring = V_SQLstring & ",ACTIVE_INACTIVE ='1'"
                    Else
                        V_SQLstring = V_SQLstring & ",ACTIVE_INACTIVE ='0'"
                    End If
                    V_SQLstring = V_SQLstring & " WHERE ITEM_CD='" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                    V_SQLstring = V_SQLstring & " AND LOC_CODE='" & X_Itmmast_Data_Row.Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                    Return V_SQLstring
                Else
                    V_SQLStringInsertPart01 = "DELETE FI_Itmmast_location  WHERE ITEM_CD='" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Trim.Replace("'", "''") & "'"
                    V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & " AND LOC_CODE='" & X_Itmmast_Data_Row.Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                    V_SQLstring = V_SQLStringInsertPart01
                    Return V_SQLstring
                End If
            End If
        End If
        ' Reached only for actions other than ADD and MODIFY, and returns "".
        Return V_SQLstring
    End Function

    ''' <summary>
    ''' Always returns an INSERT into FI_ITMMAST_LINK_IXBEVO_ITMMAST; pAction is not read.
    ''' CONVERSION_FACTOR goes through Val and Str like the prices, so non-numeric text becomes 0.
    ''' </summary>
    Private Function M_Proc_Transaction_FI_ITMMAST_LINK_IXBEVO_ITMMAST_SUB_03(ByVal pAction As String, ByVal X_Itmmast_Data_Row As DataRow) As String
        Dim V_SQLQuery As String = ""
        Dim V_SQLStringInsertPart01 As String = ""
        Dim V_SQLStringValuesPart02 As String = ""

        V_SQLStringInsertPart01 = "insert into FI_ITMMAST_LINK_IXBEVO_ITMMAST ( "
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & "ITEM_CD"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",IXBEVO_ITEM_CD"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",CONVERSION_FACTOR"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ",Deduct_BOM_Y_N"
        V_SQLStringInsertPart01 = V_SQLStringInsertPart01 & ") VALUES ("
        V_SQLStringValuesPart02 = "" & "'" & X_Itmmast_Data_Row.Item("ITEM_CD").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & "'" & X_Itmmast_Data_Row.Item("IXBEVO_ITEM_CD").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & Trim(Str(Val(X_Itmmast_Data_Row.Item("CONVERSION_FACTOR").ToString.Trim)))
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & "," & "'" & X_Itmmast_Data_Row.Item("Deduct_BOM_Y_N").ToString.Replace("'", "''") & "'"
        V_SQLStringValuesPart02 = V_SQLStringValuesPart02 & ")"
        V_SQLQuery = V_SQLStringInsertPart01 & V_SQLStringValuesPart02

        Return V_SQLQuery
    End Function

    ''' <summary>
    ''' Starts with an empty DataSet so that, when GetDataSet throws, the caller gets a DataSet with
    ''' no tables and the message in X_Error. Callers must check X_Error before reading Tables(0).
    ''' </summary>
    Public Function Get_DataSet_From_Query(ByVal X_str As String, ByRef X_Error As String) As DataSet
        Get_DataSet_From_Query = New DataSet
        Try
            Get_DataSet_From_Query = GetDataSet(X_str, X_Error)
        Catch ex As Exception
            X_Error = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Increments the last run of digits in OldNo, keeping its width and the text around it.
    ''' Tracing "INV0099A": the scan from the right skips "A" and collects "9900" back to position
    ''' 4, stopping at "V". That gives prefix "INV", suffix "A" and digits "0099"; 99+1=100 is
    ''' padded to "00100" and cut to four characters, giving "INV0100A". When the number outgrows
    ''' its width, as "99" becoming "100", the wider number is kept. With no digits, "1" is
    ''' appended, so "INV" becomes "INV1" and an empty string becomes "1".
    ''' </summary>
    Public Function GenerateNewRefNo(ByVal OldNo As String) As String
        Dim n As Long
        Dim V_NumberString As String = ""
        Dim V_OtherThanNumberString As String = ""
        Dim V_OtherThanNumberString_End As String = ""
        Dim V_TotalCharsString As String = ""
        Dim V_IncrementedNumber As Double
        Dim V_SetNumberString As String = ""
        Dim V_NewSeriesNo As String = ""
        Dim V_LastChar As Short
        Dim V_MoveBack As Boolean = False
        Dim V_counter As Short

        n = Len(Trim(OldNo))
        For V_LastChar = n To 1 Step -1
            ' A character counts as a digit when Val gives 1 to 9 or when it is literally "0",
            ' because Val of any non-digit is also 0.
            If (Val(Mid(OldNo, V_LastChar, 1)) >= 1 And Val(Mid(OldNo, V_LastChar, 1)) <= 9) Or (Mid(OldNo, V_LastChar, 1) = "0") Then
                V_OtherThanNumberString_End = Mid(OldNo, V_LastChar + 1, n)
                V_NumberString = ""
                For V_counter = V_LastChar To 1 Step -1
                    If ((Val(Mid(OldNo, V_counter, 1)) > 0 And Val(Mid(OldNo, V_counter, 1)) <= 9)) Or (Mid(OldNo, V_counter, 1) = "0") Then
                        V_NumberString = V_NumberString & Mid(OldNo, V_counter, 1)
                    Else
                        Exit For
                    End If
                Next
                ' If the digits reach the first character, the inner loop ends with V_counter at 0
                ' and the prefix is empty; for example "0099" gives "0100".
                V_OtherThanNumberString = Mid(OldNo, 1, V_counter)
                V_MoveBack = True
                Exit For
            End If
        Next
        If V_MoveBack = True Then
            V_NumberString = StrReverse(V_NumberString)
            V_IncrementedNumber = Val(V_NumberString) + 1
            V_SetNumberString = ""
            If Len(V_NumberString) - Len(Trim(Str(V_IncrementedNumber))) > 0 Then
                ' This pads one zero more than the width difference, and the Right call below
                ' trims the extra one.
                For V_ZeroCounter As Integer = 0 To Len(V_NumberString) - Len(Trim(Str(V_IncrementedNumber)))
                    V_SetNumberString = V_SetNumberString & "0"
                Next
            End If
            V_SetNumberString = V_SetNumberString & Trim(Str(V_IncrementedNumber))
            If Len(V_NumberString) >= Len(Trim(Str(V_IncrementedNumber))) Then
                V_NewSeriesNo = V_OtherThanNumberString & Right(V_SetNumberString, Len(V_NumberString)) & V_OtherThanNumberString_End
            Else
                V_NewSeriesNo = V_OtherThanNumberString & Trim(Str(V_IncrementedNumber)) & V_OtherThanNumberString_End
            End If
        Else
            V_NewSeriesNo = OldNo & "1"
        End If
        Return V_NewSeriesNo
    End Function

    ''' <summary>
    ''' Recomputes LEVEL_TEXT for every group from its FOR_GRP_CD link, building the paths in the
    ''' scratch table temp_level_text and then copying them into fi_grp_master. The statements run
    ''' without a transaction, so an error jumps to ErrPart, is logged, and leaves the earlier steps
    ''' applied.
    ''' </summary>
    Public Sub M_Proc_Update_Level_Text_Fi_Grp_Master()
        On Error Resume Next
        Dim V_SQLQuery As String
        Dim V_Grp_Cd As String
        Dim V_Grp_Cd_Name As String
        Dim V_DBConnection As New ADODB.Connection

        V_DBConnection.ConnectionString = BuildSQLConnectionString()
        V_DBConnection.ConnectionTimeout = 1000
        V_DBConnection.Open()
        Dim V_DBCommand As New ADODB.Recordset
        Dim V_Recordset As New ADODB.Recordset
        Dim V_Recordset01 As New ADODB.Recordset

        ' Drops the scratch table left by a previous run. Under On Error Resume Next a missing
        ' table is ignored; after this step, errors go to ErrPart.
        V_SQLQuery = "drop table temp_level_text "
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        On Error GoTo ErrPart

        ' SELECT INTO copies the hierarchy with a seven-space placeholder path and a one-space
        ' done flag. The next statement widens the path to char(200), since the placeholder's
        ' width would cut longer paths short.
        V_SQLQuery = "select grp_cd,for_grp_cd,'       ' as temp_level_text,' ' as done into temp_level_text from fi_grp_master"
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        V_SQLQuery = "alter table temp_level_text alter column temp_level_text char(200)"
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        ' Children of the four listed codes get "parent-child" first; for example parent 00001 and
        ' child 00007 give "00001-00007".
        If GalriNexVariables.M_MS_Access_Database Then
            V_SQLQuery = "update temp_level_text set temp_level_text = trim(for_grp_cd) + '-' + trim(grp_cd) where for_grp_cd in('00001','00002','00003','00004')"
        Else
            V_SQLQuery = "update temp_level_text set temp_level_text = rtrim(ltrim(for_grp_cd)) + '-' +rtrim(ltrim(grp_cd)) where for_grp_cd in('00001','00002','00003','00004')"
        End If
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        ' The four listed codes then get their own code as path and are marked done, so the loop
        ' never picks them, which is why their children were filled directly. If one listed code
        ' is a child of another, this replaces its "parent-child" path with just its code.
        If GalriNexVariables.M_MS_Access_Database Then
            V_SQLQuery = "update temp_level_text set temp_level_text =TRIM(grp_cd)  where grp_cd in('00001','00002','00003','00004')"
        Else
            V_SQLQuery = "update temp_level_text set temp_level_text =rTRIM(ltrim(grp_cd))  where grp_cd in('00001','00002','00003','00004')"
        End If
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        V_SQLQuery = "update temp_level_text set done = 'Y' where grp_cd in('00001','00002','00003','00004')"
        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        '========== UPDATE temp_level_text WITH REMAINING LEVELS OF fi_grp_master
        Do
            ' Each pass picks one row not yet done whose path is filled, longest path first, since
            ' ordering by 1000 - len puts larger lengths first. It gives each child the picked
            ' path plus "-" plus the child's own code and marks the picked row done; for example
            ' 00007 with "00001-00007" gives its child 00012 "00001-00007-00012". A row's path is
            ' final when picked, because only its parent writes it and the parent is picked once.
            ' Groups whose chain never reaches the four codes keep the blank placeholder and are
            ' never picked.
            V_SQLQuery = "select top 1 grp_cd,temp_level_text from temp_level_text where done <> 'Y' and temp_level_text <> '' order by 1000 - len(temp_level_text)"
            V_DBCommand = New ADODB.Recordset
            ' A keyset cursor is opened because ADO reports RecordCount for it; EOF also catches
            ' an empty result.
            V_DBCommand.Open(V_SQLQuery, V_DBConnection, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
            If V_DBCommand.RecordCount = 0 Or V_DBCommand.EOF = True Then Exit Do

            V_Grp_Cd = V_DBCommand.Fields("grp_cd").Value.ToString.Trim
            V_Grp_Cd_Name = V_DBCommand.Fields("temp_level_text").Value.ToString.Trim

            If GalriNexVariables.M_MS_Access_Database Then
                V_SQLQuery = "update temp_level_text set temp_level_text = '" & _
                                V_Grp_Cd_Name.Replace("'", "''") & "-' + trim(grp_cd)"
            Else
                V_SQLQuery = "update temp_level_text set temp_level_text = '" & _
                                V_Grp_Cd_Name.Replace("'", "''") & "-' + rtrim(ltrim(grp_cd))"
            End If
            V_SQLQuery = V_SQLQuery & " where for_grp_cd = '" & V_Grp_Cd.Replace("'", "''") & "'"

            V_DBCommand = New ADODB.Recordset
            V_DBCommand.Open(V_SQLQuery, V_DBConnection)

            V_SQLQuery = "update temp_level_text set done = 'Y' where grp_cd = '" & _
                                V_Grp_Cd.Replace("'", "''") & "'"
            V_DBCommand = New ADODB.Recordset
            V_DBCommand.Open(V_SQLQuery, V_DBConnection)
        Loop
        '============ UPDATE temp_level_text TILL HERE ==============
        '============== TAKE FROM temp_level_text INTO fi_grp_master ==============
        If GalriNexVariables.M_MS_Access_Database Then
            ' Access uses its multi-table UPDATE form and SQL Server uses UPDATE ... FROM. Both
            ' match rows on grp_cd, so groups that were never resolved receive the blank
            ' placeholder.
            V_SQLQuery = "update fi_grp_master, temp_level_Text set fi_grp_master.level_Text = temp_level_text.temp_level_text "
            V_SQLQuery = V_SQLQuery & " where fi_grp_master.grp_cd = temp_level_text.grp_cd"
        Else
            V_SQLQuery = "update fi_grp_master  set fi_grp_master.level_Text = temp_level_text.temp_level_text "
            V_SQLQuery = V_SQLQuery & " from temp_level_Text where fi_grp_master.grp_cd = temp_level_text.grp_cd"
        End If

        V_DBCommand = New ADODB.Recordset
        V_DBCommand.Open(V_SQLQuery, V_DBConnection)

        V_DBCommand = Nothing
        V_Recordset01 = Nothing
        V_Recordset = Nothing
        V_DBConnection.Close()
        Exit Sub
ErrPart:
        ' ErrPart logs Err.Description and closes the connection; temp_level_text may remain and
        ' is dropped at the start of the next run.
        Logevent("Update_Level_Text_Fi_Grp_Master", Err.Description)

        V_DBCommand = Nothing
        V_Recordset01 = Nothing
        V_Recordset = Nothing
        V_DBConnection.Close()
    End Sub


End Class
