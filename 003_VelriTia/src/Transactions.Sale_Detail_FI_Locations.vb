' Validates incoming sale, smart-report and location data and writes it to the database as SQL
' text built by string concatenation. It also answers lookups for party credit limits and system
' parameters. Sale detail insertion reads header values once from SALE_HEADER, then checks,
' converts and inserts each SALE_DETAIL row in turn, and finishes with ADDGIFTR for "Regular"
' sales. Smart-report and location-master updates first convert the XML to a DataSet and check it,
' then run their statements inside one OleDb transaction that is either committed or rolled back
' as a whole. The location master method shares the class-level mOleDBCnn, mOleDBTransaction and
' mOleDBCommand fields, and sale insertion reads the class fields m_Party_cd and m_BRANCH_CODE.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports Newtonsoft.Json

Partial Public Class Transactions
    ''' <summary>
    ''' Inserts one D_GIISFTR row per SALE_DETAIL row of X_ds under reference X_Ref_No. A validation
    ''' failure returns False and puts the reason in X_Result_String. A database failure is raised
    ''' with Err.Raise(999), so it reaches the caller as an exception instead of a False result.
    ''' </summary>
    Private Function M_Proc_Transactions_Insert_Sale_Detail(ByVal X_Dt As DataTable, ByVal X_Ref_No As String, ByVal X_ds As DataSet, ByRef X_Result_String As String) As Boolean
        Dim m_SQLString As String = ""
        Dim m_Insert_Fields_Testing As String = ""
        Dim m_Insert_Values_Testing As String = ""
        Dim m_Curr_Conv_Fac As Double
        Dim X_TTYPE_CD As String = ""
        Dim X_Type As String = ""

        ' RECORD_NO text is converted implicitly to Int16, so it must be numeric and lie within
        ' -32768 to 32767, or the conversion throws.
        Dim X_record_No As Int16 = 0
        Dim m_Action_OK As Boolean
        Dim m_ReturnString As String = ""
        Dim m_Error_String As String = ""
        Dim X_Item_cd As String
        Dim X_Unit As String = ""
        Dim X_Item_PER As String = ""
        Dim X_Avg_Cost As Double = 0
        Dim X_ITMEXTNDESC As String = ""
        Dim X_Item_dept_cd As String = ""
        Dim X_ITM_GRP As String = ""
        Dim X_Tax_Cd As String = ""
        Dim X_location As String = ""
        Dim X_location_Cd As String = ""
        Dim X_Entered_Qty As Double = 0
        Dim X_Qty As Double = 0
        Dim X_Item_Desc As String = ""
        Dim X_Entered_Rate As Double = 0
        Dim X_Rate As Double = 0
        Dim X_Unit_Conv_Fac As Double
        Dim X_DISCOUNT_AMOUNT As Double
        Dim X_REF_DATE As String
        Dim X_OPTICAL_REGULAR As String = ""
        Dim X_SALE_PRICE_WITHOUT_VAT As Double = 0
        Dim X_VAT_PERCENTAGE As Double = 0
        Dim X_VAT_RATE As Double = 0
        Dim X_TAX02_PER As Double = 0
        Dim X_TAX02_AMT As Double = 0
        Dim X_SP_INCLUSIVE_VAT As String = ""

        ' Every header value is read from row 0 of SALE_HEADER, so that table must hold at least
        ' one row, and the values apply to every detail row.
        X_TTYPE_CD = X_ds.Tables("SALE_HEADER").Rows(0).Item("TTYPE_CD").ToString.Trim()
        X_Type = X_ds.Tables("SALE_HEADER").Rows(0).Item("TYPE").ToString.Trim()
        '29-Aug-2015
        m_Curr_Conv_Fac = X_ds.Tables("SALE_HEADER").Rows(0).Item("CURR_CONV_FAC").ToString.Trim

        ' DISCOUNT_AMOUNT is an optional column. Val reads only the leading number, so "12.5abc"
        ' becomes 12.5 and an empty or non-numeric value becomes 0.
        If X_ds.Tables("SALE_HEADER").Columns.IndexOf("DISCOUNT_AMOUNT") >= 0 Then
            X_DISCOUNT_AMOUNT = Val(X_ds.Tables("SALE_HEADER").Rows(0).Item("DISCOUNT_AMOUNT").ToString.Trim())
        Else
            X_DISCOUNT_AMOUNT = 0
        End If

        ' ref_date is parsed by CDate under the current culture and rewritten as dd-MMM-yyyy text,
        ' which is later inserted as a quoted literal into ftr_ref_date.
        X_REF_DATE = Format(CDate(X_ds.Tables("SALE_HEADER").Rows(0).Item("ref_date").ToString.Trim()), "dd-MMM-yyyy")
        X_OPTICAL_REGULAR = X_ds.Tables("SALE_HEADER").Rows(0).Item("OPTICAL_REGULAR").ToString.Trim()

        For I As Int16 = 0 To X_ds.Tables("SALE_DETAIL").Rows.Count - 1
            X_record_No = X_ds.Tables("SALE_DETAIL").Rows(I).Item("RECORD_NO").ToString.Trim()

            X_location = X_ds.Tables("SALE_DETAIL").Rows(I).Item("LOC_SNAME").ToString.Trim()
            ' The short name is translated to a location code through the current session. That
            ' code, not the short name, is what is checked below and stored in both the location
            ' and Loc_Code columns.
            X_location_Cd = M_Proc_LOC_SNAME_TO_LOC_CODE_CURRENT_SESSION(X_location)

            X_Item_cd = X_ds.Tables("SALE_DETAIL").Rows(I).Item("ITEM_CD").ToString.Trim()
            X_Unit = X_ds.Tables("SALE_DETAIL").Rows(I).Item("UNIT").ToString.Trim()
            ' Quantity and rate text is converted implicitly to Double, so an empty or non-numeric
            ' cell throws InvalidCastException here rather than failing validation.
            X_Entered_Qty = X_ds.Tables("SALE_DETAIL").Rows(I).Item("Entered_Qty").ToString.Trim()
            X_Entered_Rate = X_ds.Tables("SALE_DETAIL").Rows(I).Item("Entered_Rate").ToString.Trim()
            X_Item_Desc = X_ds.Tables("SALE_DETAIL").Rows(I).Item("ITEM_DESC").ToString.Trim()

            ' VAT and second-tax figures are stored exactly as supplied. Nothing in this method
            ' recomputes them from the rate or quantity.
            X_SALE_PRICE_WITHOUT_VAT = X_ds.Tables("SALE_DETAIL").Rows(I).Item("SALE_PRICE_WITHOUT_VAT").ToString.Trim()
            X_VAT_PERCENTAGE = X_ds.Tables("SALE_DETAIL").Rows(I).Item("VAT_PERCENTAGE").ToString.Trim()
            X_VAT_RATE = X_ds.Tables("SALE_DETAIL").Rows(I).Item("VAT_RATE").ToString.Trim()
            X_TAX02_PER = X_ds.Tables("SALE_DETAIL").Rows(I).Item("TAX02_PER").ToString.Trim()
            X_TAX02_AMT = X_ds.Tables("SALE_DETAIL").Rows(I).Item("TAX02_AMT").ToString.Trim()
            X_SP_INCLUSIVE_VAT = X_ds.Tables("SALE_DETAIL").Rows(I).Item("SP_INCLUSIVE_VAT").ToString.Trim()


            ' The item must exist at this location code. The first row that fails stops the
            ' method, but earlier rows have already been passed to ExecuteSQL_Current_Session_NEW,
            ' and this return does not undo them.
            If M_Proc_Check_Item_Cd_Loc_Code_tbl_stkitems_CURRENT_SESSION(X_Item_cd, X_location_Cd, "") = False Then
                m_Action_OK = False
                m_ReturnString = m_ReturnString & "Item Code : " & X_Item_cd & " and location name : " & X_location & " not available at item+location master ..............!" & vbCrLf
                X_Result_String = m_ReturnString
                Return False
            End If


            '----------------------------------------------
            m_Error_String = ""
            ' Fills average cost, ITMEXTNDESC, department, group and tax code through ByRef
            ' arguments, and only average cost and ITMEXTNDESC are used afterwards. ITMEXTNDESC
            ' must equal "A" exactly, and any other value rejects the item.
            If X_Proc_Get_Field_Ag_Item_Cd_From_ITMMAST(X_Item_cd, X_Avg_Cost, X_ITMEXTNDESC, X_Item_dept_cd,
                                                        X_ITM_GRP, X_Tax_Cd, m_Error_String) = False Then
                m_ReturnString = m_ReturnString & m_Error_String & vbCrLf
                X_Result_String = m_ReturnString

                Return False
            Else
                If X_ITMEXTNDESC <> "A" Then
                    ' This message replaces X_Result_String instead of appending to the messages
                    ' gathered in m_ReturnString.
                    X_Result_String = "Sorry Item : " & X_Item_cd & " inactive........!"
                    Return False
                End If
            End If


            ' Converts the entered quantity and rate in the entered unit into X_Qty, X_Rate and
            ' X_Unit_Conv_Fac, all of which are written to the row below. A failure returns its
            ' message through m_ReturnString.
            If X_Proc_Get_Unit_Code_From_Item_Unit_Conversion(X_Item_cd, X_Unit, X_Entered_Qty,
                                                  X_Qty, X_Unit_Conv_Fac, X_Entered_Rate,
                                                  X_Rate, m_ReturnString) = False Then
                X_Result_String = m_ReturnString
                Return False
            End If
            '6-Sep-2010
            '---------------------------------------------------

            m_Insert_Fields_Testing = " insert into D_GIISFTR "
            ' The column list and the value list grow in parallel. Each column appended must be
            ' matched by exactly one value in the same position, or the INSERT fails on a
            ' column/value count mismatch.
            m_Insert_Values_Testing = " values("
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & " (TTYPE_CD"
            ' Text values are wrapped in single quotes with embedded quotes doubled, so ab'c is
            ' written as 'ab''c'.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "'" & X_TTYPE_CD.Trim.Replace("'", "''") & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",ref_no"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Ref_No.Trim.Replace("'", "''") & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",PARTY_CD"
            ' m_Party_cd and m_BRANCH_CODE are class fields that must be set before this method
            ' runs. They are inserted without doubling any quotes.
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & m_Party_cd.Trim & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",ftr_ref_date"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_REF_DATE & "'"

            '05-Nov-2009
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Branch_Code"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & m_BRANCH_CODE.Trim & "'"
            '05-Nov-2009
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",item_cd"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Item_cd.Trim.Replace("'", "''") & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",ENTERED_QTY"
            ' Doubles are concatenated with the current culture's formatting, so 2.5 appears in
            ' the SQL as 2.5 only where the decimal separator is a period.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Entered_Qty & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",qty"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Qty & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",ENTERED_RATE"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Entered_Rate & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",currency_rate"
            ' The header's currency conversion factor is written unchanged to every detail row.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & m_Curr_Conv_Fac & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",rate"
            ' X_Rate, the rate after unit conversion, is written both as rate and, further down,
            ' as LANDED_COST.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Rate & ""

            '20-Nov-2009 
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Record_no"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_record_No & ""
            '20-Nov-2009 
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",location"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_location_Cd.Trim & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",type"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Type.Trim.Replace("'", "''") & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",unit"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Unit.Trim.Replace("'", "''") & "'"
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",UNIT_CONV_FAC"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Unit_Conv_Fac & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",OVERHEAD_COST_FACTOR"
            ' The overhead cost factor is always 1 for rows written here.
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",1"
            '15-Jul-2010
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",ITEM_DESC"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Item_Desc.Trim.Replace("'", "''") & "'"
            '15-Jul-2010
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",LANDED_COST"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Rate & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",AVG_COST"
            ' Average cost comes from the item master lookup above, not from the incoming data.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_Avg_Cost & ""
            '19JAN2013
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Loc_Code"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_location_Cd.Trim & "'"
            '19JAN2013

            '25Jan2013
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",OPTICAL_REGULAR"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_OPTICAL_REGULAR.Trim.Replace("'", "''") & "'"
            '25JAN2013

            '9Feb2013
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",QUOTATION_REF_NO"
            ' QUOTATION_REF_NO gets a single space and Ret_Record_No gets 0, since sales inserted
            ' here carry no quotation or return link.
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",' '"
            '9Feb2013

            ''6-Oct-2014
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Ret_Record_No"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",0"
            ''6-Oct-2014

            ''29-Oct-2014
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Remark_Memo_Giisftr"
            ' The item description is stored twice, once as ITEM_DESC and once as the remark memo.
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_Item_Desc.Trim.Replace("'", "''") & "'"

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Disc_Per"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",0"

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Disc_Amt"
            ' The header-level discount amount is copied onto every detail row, while Disc_Per
            ' stays 0. A header discount of 10 on a three-row sale therefore writes 10 on each of
            ' the three rows.
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_DISCOUNT_AMOUNT & ""

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",Profit_Margin_Per"
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",0"

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",SALE_PRICE_WITHOUT_VAT"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_SALE_PRICE_WITHOUT_VAT & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",VAT_PERCENTAGE"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_VAT_PERCENTAGE & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",VAT_RATE"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_VAT_RATE & ""

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",TAX02_PER"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_TAX02_PER & ""
            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",TAX02_AMT"
            m_Insert_Values_Testing = m_Insert_Values_Testing & "," & X_TAX02_AMT & ""

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ",SP_INCLUSIVE_VAT"
            ' Only quotes are doubled here, because the value was already trimmed when it was read
            ' from the row.
            m_Insert_Values_Testing = m_Insert_Values_Testing & ",'" & X_SP_INCLUSIVE_VAT.Replace("'", "''") & "'"

            m_Insert_Fields_Testing = m_Insert_Fields_Testing & ") "
            ' Produces text of the form: insert into D_GIISFTR (TTYPE_CD,ref_no,...)
            ' values('..','..',...).
            m_SQLString = m_Insert_Fields_Testing & m_Insert_Values_Testing & ")"
            ExecuteSQL_Current_Session_NEW(m_SQLString, m_Error_String)
            ' Any text returned in m_Error_String is turned into error 999, which skips the
            ' remaining rows and the ADDGIFTR step.
            If m_Error_String.Trim <> "" Then
                Err.Raise(999, 999, m_Error_String)
            End If

        Next
        ' The comparison is case-sensitive, so only "Regular" exactly triggers ADDGIFTR, and it
        ' runs once after all rows are inserted. If it fails, its message is raised as error 999.
        If X_OPTICAL_REGULAR = "Regular" Then
            If ADDGIFTR(X_Ref_No.Trim, X_TTYPE_CD.Trim, X_Type, X_Result_String) = False Then
                Err.Raise(999, 999, X_Result_String)
            End If
        End If


        ' Reached only when every detail row passed its checks and was executed without an error
        ' string, and when ADDGIFTR, if it was called, succeeded.
        Return True
    End Function
    ''' <summary>
    ''' Returns the Credit_Limit from ptmast, looked up by party code when one is given and by party
    ''' name otherwise, so the code takes precedence over the name. The result is 0 when no row
    ''' matches.
    ''' </summary>
    Public Function M_Proc_Get_Party_Credit_Limit(ByVal X_partyCd As String, ByVal X_Party_Nm As String) As Double
        Dim m_SQLQuery As String = ""
        Dim m_ReturnString As String = ""
        Dim m_Ds As New DataSet
        If X_partyCd.Trim <> "" Then
            m_SQLQuery = "select Credit_Limit from ptmast where party_cd = '" & Trim(X_partyCd.Trim).Replace("'", "''") & "'"
        ElseIf X_Party_Nm.Trim <> "" Then
            m_SQLQuery = "select Credit_Limit from ptmast where party_nm = '" & Trim(X_Party_Nm).Replace("'", "''") & "'"
        End If
        m_Ds = GetDataSet(m_SQLQuery, m_ReturnString)
        If m_Ds.Tables(0).Rows.Count > 0 Then
            ' A NULL Credit_Limit turns into an empty string, which Val converts to 0, so it
            ' cannot be told apart from a real limit of 0.
            M_Proc_Get_Party_Credit_Limit = Val(m_Ds.Tables(0).Rows(0).Item(0).ToString)
        Else
            M_Proc_Get_Party_Credit_Limit = 0
        End If
        m_Ds.Dispose()
        Return M_Proc_Get_Party_Credit_Limit

    End Function
    ''' <summary>
    ''' Same lookup as M_Proc_Get_Party_Credit_Limit, but it runs through
    ''' GetDataSet_FROM_CURRENT_SESSION_NEW instead of GetDataSet.
    ''' </summary>
    Public Function M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION(ByVal X_partyCd As String, ByVal X_Party_Nm As String) As Double
        Dim m_SQLQuery As String = ""
        Dim m_ReturnString As String = ""
        Dim m_Ds As New DataSet
        If X_partyCd.Trim <> "" Then
            m_SQLQuery = "select Credit_Limit from ptmast where party_cd = '" & Trim(X_partyCd.Trim).Replace("'", "''") & "'"
        ElseIf X_Party_Nm.Trim <> "" Then
            m_SQLQuery = "select Credit_Limit from ptmast where party_nm = '" & Trim(X_Party_Nm).Replace("'", "''") & "'"
        End If
        m_Ds = GetDataSet_FROM_CURRENT_SESSION_NEW(m_SQLQuery, m_ReturnString)
        If m_Ds.Tables(0).Rows.Count > 0 Then
            M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION = Val(m_Ds.Tables(0).Rows(0).Item(0).ToString)
        Else
            M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION = 0
        End If
        m_Ds.Dispose()
        Return M_Proc_Get_Party_Credit_Limit_CURRENT_SESSION

    End Function
    ''' <summary>
    ''' Opens and commits an OleDb transaction around a Try block that contains no statements. The
    ''' Catch block rolls back, disposes the command and connection, and returns the exception
    ''' message with False.
    ''' </summary>
    Public Function M_Proc_Login_Record(ByVal pUser As String, ByVal pXML As String, ByRef X_Return_String As String) As Boolean
        Dim m_Ds As New DataSet
        Dim m_OleDBCnn As New OleDbConnection
        Dim m_OleDBCommand As New OleDbCommand
        Dim m_OleDBTransaction As OleDbTransaction
        m_OleDBTransaction = m_OleDBCnn.BeginTransaction()
        m_OleDBCommand.Transaction = m_OleDBTransaction
        m_OleDBCommand.Connection = m_OleDBCnn
        Try
        Catch ex As Exception
            m_OleDBTransaction.Rollback()
            m_OleDBCommand.Dispose()
            m_OleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        m_OleDBTransaction.Commit()
        m_OleDBCommand.Dispose()
        m_OleDBCnn.Dispose()
        Return True

    End Function
    ''' <summary>
    ''' Replaces the entire contents of SmartReports with the report definitions in pXML. Every row
    ''' is validated first, then the delete and all inserts run in one transaction. Only rows with a
    ''' non-empty SENDTO are stored.
    ''' </summary>
    Public Function M_Proc_Smart_Reports(ByVal pUser As String, ByVal pXML As String, ByRef X_Return_String As String) As Boolean
        Dim m_Ds_Smart_Reports As New DataSet
        Dim m_SQLString As String = ""
        Dim m_Title As String = ""
        Dim m_Insert_Fields As String = ""
        Dim m_Insert_Values As String = ""
        Dim m_ReturnString As String = ""
        If pXML.Trim = "" Then
            X_Return_String = "Please provide XML string ..........!"
            Return False
        End If
        ' Only the first table of the converted XML is used. An empty table is rejected before any
        ' database work starts.
        m_Ds_Smart_Reports = M_Proc_XML_TO_DataSet(pXML)
        If m_Ds_Smart_Reports.Tables(0).Rows.Count = 0 Then
            X_Return_String = "data not given............!"
            Return False
        End If
        For I As Integer = 0 To m_Ds_Smart_Reports.Tables(0).Rows.Count - 1
            ' A row that will be sent requires all six listed fields to be non-empty. The first
            ' row with gaps stops validation, and its list of missing fields is returned.
            If m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SENDTO").ToString <> "" Then
                Dim m_Test(5) As String
                m_Test(0) = "GREETING"
                m_Test(1) = "REPORTTITLE"
                m_Test(2) = "COMP_NAME"
                m_Test(3) = "COMP_DETAIL1"
                m_Test(4) = "COMP_DETAIL2"
                m_Test(5) = "REPORT_FORMAT"
                X_Return_String = M_Proc_Check_Field_Value(m_Ds_Smart_Reports.Tables(0).Rows(I), m_Test)
                If X_Return_String <> "" Then
                    Return False
                End If
            End If
            ' Any non-empty DB_TYPE other than exactly "SQL" requires DB_NAME_OR_PATH. This check
            ' also applies to rows with an empty SENDTO, even though those rows are never
            ' inserted.
            If m_Ds_Smart_Reports.Tables(0).Rows(I).Item("DB_TYPE").ToString <> "" Then
                If m_Ds_Smart_Reports.Tables(0).Rows(I).Item("DB_TYPE").ToString = "SQL" Then
                    'do nothing
                Else
                    Dim m_Test(0) As String
                    m_Test(0) = "DB_NAME_OR_PATH"
                    X_Return_String = M_Proc_Check_Field_Value(m_Ds_Smart_Reports.Tables(0).Rows(I), m_Test)
                    If X_Return_String <> "" Then
                        Return False
                    End If
                End If
            End If
        Next
        Dim m_OleDBTransaction As OleDbTransaction
        Dim m_Dataset As New DataSet
        Dim m_OleDBCnn As New OleDbConnection
        Dim m_OleDBCommand As New OleDbCommand
        Dim m_ConnectionString As String
        m_ConnectionString = BuildSQLConnectionString()
        m_OleDBCnn = New OleDbConnection(m_ConnectionString)
        m_OleDBCommand = New OleDbCommand
        ' The connection must be open before BeginTransaction, and the command must be attached to
        ' both the connection and the transaction before it executes.
        m_OleDBCnn.Open()
        m_OleDBTransaction = m_OleDBCnn.BeginTransaction()
        m_OleDBCommand.Transaction = m_OleDBTransaction
        m_OleDBCommand.Connection = m_OleDBCnn
        Try
            ' All existing definitions are deleted first, so pXML has to carry the complete list.
            ' A definition left out of the XML is gone once this commits.
            m_SQLString = "delete from SmartReports"
            m_OleDBCommand.CommandText = m_SQLString
            m_OleDBCommand.ExecuteNonQuery()
            If m_ReturnString.Trim <> "" Then
                Err.Raise(9999, "111", m_ReturnString)
            End If
            For I As Integer = 0 To m_Ds_Smart_Reports.Tables(0).Rows.Count - 1
                ' Rows with an empty SENDTO are skipped here, which matches the validation loop
                ' above.
                If m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SENDTO").ToString <> "" Then
                    m_Insert_Fields = "insert into SmartReports( "

                    m_Insert_Values = ""
                    m_Insert_Fields = m_Insert_Fields & "SendOrder"
                    ' A numeric SendOrder is inserted unquoted and trimmed. A NULL, empty or
                    ' non-numeric value becomes 0.
                    If IsNumeric(m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SendOrder")) = True Then
                        m_Insert_Values = m_Insert_Values & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SendOrder").ToString.Trim
                    Else
                        m_Insert_Values = m_Insert_Values & "0"
                    End If
                    m_Insert_Fields = m_Insert_Fields & ",ReportName"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("ReportName").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",EmailSubject"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("EmailSubject").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",SendTO"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SendTO").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",Greeting"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("Greeting").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",ReportTitle"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("ReportTitle").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",CC"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("CC").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",BCC"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("BCC").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",Action_Module"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("Action_Module").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",Report_Format"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("Report_Format").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",DB_TYPE"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("DB_TYPE").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",DB_NAME_OR_PATH"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("DB_NAME_OR_PATH").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",SERVER_NAME"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("SERVER_NAME").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",COMP_NAME"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("COMP_NAME").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",COMP_DETAIL1"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("COMP_DETAIL1").ToString.Trim.Replace("'", "''") & "'"

                    m_Insert_Fields = m_Insert_Fields & ",COMP_DETAIL2"
                    m_Insert_Values = m_Insert_Values & ",'" & m_Ds_Smart_Reports.Tables(0).Rows(I).Item("COMP_DETAIL2").ToString.Trim.Replace("'", "''") & "'"

                    ' Closing the field list with ") VALUES (" and the value list with ")" gives
                    ' insert into SmartReports(SendOrder,...) VALUES (3,'...',...).
                    m_Insert_Fields = m_Insert_Fields & ") VALUES ("
                    m_Insert_Values = m_Insert_Values & ")"
                    m_SQLString = m_Insert_Fields & m_Insert_Values

                    m_OleDBCommand.CommandText = m_SQLString
                    m_OleDBCommand.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            ' The rollback covers the delete as well as every insert, so after a failure
            ' SmartReports keeps its previous contents.
            m_OleDBTransaction.Rollback()
            m_OleDBCommand.Dispose()
            m_OleDBCnn.Dispose()
            X_Return_String = ex.Message
            Return False
        End Try
        m_OleDBTransaction.Commit()
        m_OleDBCommand.Dispose()
        m_OleDBCnn.Dispose()
        X_Return_String = "SuccessFully Defined ...........!"
        Return True
    End Function
    ''' <summary>
    ''' Returns an empty string when every named field in the row is non-empty. Otherwise it returns
    ''' "Following Field/s Mandatory", a line break and the field names, each followed by a comma.
    ''' For example, empty GREETING and COMP_NAME give "...Mandatory" + vbCrLf +
    ''' "GREETING,COMP_NAME,". A NULL value counts as empty because DBNull converts to an empty
    ''' string.
    ''' </summary>
    Private Function M_Proc_Check_Field_Value(ByVal X_Field As DataRow, ByVal X_Array_FileName() As String) As String
        Dim m_Result As String = ""
        Dim I As Integer = 0
        For I = 0 To UBound(X_Array_FileName)
            Try
                If X_Field(X_Array_FileName(I)).ToString = "" Then
                    m_Result = m_Result & X_Array_FileName(I) & ","
                End If
            Catch ex As Exception
                ' A column that does not exist makes the indexer throw. Its message is returned
                ' alone and replaces any names collected so far.
                m_Result = ex.Message
                Return m_Result
            End Try
        Next
        If m_Result.Trim <> "" Then
            m_Result = "Following Field/s Mandatory" & vbCrLf & m_Result
        End If
        Return m_Result
    End Function

    ''' <summary>
    ''' Adds, modifies or deletes one FI_LOC_MASTER record taken from the first row of pXML,
    ''' depending on pAction. Checks run before the database is touched, and every failure leaves
    ''' through LineExit with False and a message in X_Return_String. The work uses the class-level
    ''' connection, transaction and command.
    ''' </summary>
    Public Function M_Proc_Transaction_FI_LOC_MASTER(ByVal pUser As String, ByVal pAction As String, ByVal pXML As String, ByRef X_Return_String As String) As Boolean
        Dim m_Dt_Temp As New DataSet
        Dim X_LEVEL_TEXT As String = ""
        Dim X_FOR_GRP_CD As String = ""
        Dim m_SQLString As String = ""
        Dim m_Insert_Fields As String = ""
        Dim m_Insert_Values As String = ""
        Dim m_ReturnString As String = ""

        Dim m_Dt_Temp_FI As New DataSet


        If pUser.Trim = "" Then
            X_Return_String = "User name not given...."
            GoTo LineExit
        End If
        If pXML.Trim = "" Then
            X_Return_String = "Please send XML String"
            GoTo LineExit
        End If
        m_Dt_Temp = M_Proc_XML_TO_DataSet(pXML)
        If m_Dt_Temp.Tables(0).Rows.Count = 0 Then
            X_Return_String = "Data not given............!"
            GoTo LineExit
        End If

        ' LOC_CODE is needed only for MODIFY and DELETE, because ADD generates a new code.
        If pAction.Trim.ToUpper = "MODIFY" Or pAction.Trim.ToUpper = "DELETE" Then
            If m_Dt_Temp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim = "" Then
                X_Return_String = "Location code not supplied............!"
                GoTo LineExit
            End If
        End If

        ' Short name, name and parent code are required for every action, including DELETE.
        If m_Dt_Temp.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim = "" Then
            X_Return_String = "Location short name not supplied............!"
            GoTo LineExit
        End If

        If m_Dt_Temp.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim = "" Then
            X_Return_String = "Location name not supplied............!"
            GoTo LineExit
        End If
        If m_Dt_Temp.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim = "" Then
            X_Return_String = "Parent location code not supplied............!"
            GoTo LineExit
        End If

        If m_Dt_Temp.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "" Then
            X_Return_String = "Group/Account not supplied............!"
            GoTo LineExit
        Else
            ' Only uppercase "Y" or "N" is accepted, so "y" is rejected.
            If m_Dt_Temp.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "Y" Or m_Dt_Temp.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim = "N" Then

            Else
                X_Return_String = "Group/Account should be Y/N...........!"
                GoTo LineExit
            End If
        End If

        Dim m_Ds_Prevent_Duplicate As New DataSet
        Dim m_connStr As String = BuildSQLConnectionString()
        ' The shared connection gets its connection string again on each call and is opened here.
        ' LineExit closes it on every path.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()
        mOleDBTransaction = mOleDBCnn.BeginTransaction
        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn
        Try
            ' This query runs through GetDataSet_FROM_CURRENT_SESSION instead of the open
            ' transaction. Only the first company row is compared, case-insensitively, against the
            ' incoming LOC_SNAME, so "ab" matches "AB". A match rejects every action, including
            ' DELETE.
            m_SQLString = "select LOC_CODE FROM fi_company_master"
            m_Dt_Temp_FI = GetDataSet_FROM_CURRENT_SESSION(m_SQLString, m_ReturnString)
            If m_ReturnString.Trim <> "" Then
                Throw New Exception(m_ReturnString)
            End If
            If m_Dt_Temp_FI.Tables(0).Rows.Count > 0 Then
                If m_Dt_Temp_FI.Tables(0).Rows(0).Item("loc_code").ToString.Trim.ToUpper = m_Dt_Temp.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim.ToUpper Then
                    Throw New Exception("Location Short name already given At This POS location.....!")
                End If
            End If
            If pAction.Trim.ToUpper = "ADD" Then
                X_FOR_GRP_CD = m_Dt_Temp.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim
                X_LEVEL_TEXT = M_Proc_GetFiled("LEVEL_TEXT", "FI_LOC_MASTER", "  LOC_CODE='" & X_FOR_GRP_CD.Replace("'", "''") & "'")
                m_Insert_Fields = "INSERT INTO FI_LOC_MASTER("
                m_Insert_Values = "values ("
                m_Insert_Fields = m_Insert_Fields & "LOC_CODE"
                ' The new code comes from Get_New_Code_Loc_code with argument 5, and any LOC_CODE
                ' present in the XML is ignored for ADD.
                m_Insert_Values = m_Insert_Values & "'" & Get_New_Code_Loc_code("LOC_CODE", "FI_LOC_MASTER", 5).Trim & "'"
                m_Insert_Fields = m_Insert_Fields & ",LOC_SNAME"
                m_Insert_Values = m_Insert_Values & ",'" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim.Replace("'", "''") & "'"
                m_Insert_Fields = m_Insert_Fields & ",LOC_NAME"
                m_Insert_Values = m_Insert_Values & ",'" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim.Replace("'", "''") & "'"
                m_Insert_Fields = m_Insert_Fields & ",FOR_GRP_CD"
                m_Insert_Values = m_Insert_Values & ",'" & m_Dt_Temp.Tables(0).Rows(0).Item("FOR_GRP_CD").ToString.Trim.Replace("'", "''") & "'"
                m_Insert_Fields = m_Insert_Fields & ",GROUP_YN"
                ' GROUP_YN is inserted without doubling quotes because it was already limited to
                ' "Y" or "N" above.
                m_Insert_Values = m_Insert_Values & ",'" & m_Dt_Temp.Tables(0).Rows(0).Item("GROUP_YN").ToString.Trim & "'"
                m_Insert_Fields = m_Insert_Fields & ")"
                m_Insert_Values = m_Insert_Values & ")"
                m_SQLString = m_Insert_Fields & m_Insert_Values
                mOleDBCommand.CommandText = m_SQLString
                mOleDBCommand.ExecuteNonQuery()
                X_Return_String = "SuccessFully inserted data......"
            End If
            If pAction.Trim.ToUpper = "MODIFY" Then
                ' MODIFY changes only the short and full names. FOR_GRP_CD and GROUP_YN are
                ' required by the checks above but are left unchanged in the table.
                m_SQLString = "UPDATE FI_LOC_MASTER SET"
                m_SQLString = m_SQLString & " LOC_SNAME='" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_SNAME").ToString.Trim.Replace("'", "''") & "'"
                m_SQLString = m_SQLString & ",LOC_NAME='" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_NAME").ToString.Trim.Replace("'", "''") & "'"
                m_SQLString = m_SQLString & " where LOC_CODE ='" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = m_SQLString
                mOleDBCommand.ExecuteNonQuery()
                X_Return_String = "SuccessFully modified data......"
            End If
            If pAction.Trim.ToUpper = "DELETE" Then
                ' The record with code "00001" is refused. The raised error is caught below, which
                ' rolls back and returns the message.
                If m_Dt_Temp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim = "00001" Then
                    m_ReturnString = "Sorry Primary group can not be deleted...."
                    If m_ReturnString.Trim <> "" Then
                        Err.Raise(999, "111", m_ReturnString)
                    End If
                End If
                ' A False result aborts only when it carries a message. False with an empty
                ' message lets the delete go ahead.
                If Check_FI_LOC_CODE_DELETE_DATA(m_Dt_Temp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim, m_ReturnString) = False Then
                    If m_ReturnString.Trim <> "" Then
                        Err.Raise(999, "111", m_ReturnString)
                    End If
                End If
                m_SQLString = "DELETE FI_LOC_MASTER WHERE LOC_CODE='" & m_Dt_Temp.Tables(0).Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'"
                mOleDBCommand.CommandText = m_SQLString
                mOleDBCommand.ExecuteNonQuery()
                X_Return_String = "SuccessFully deleted data......"
            End If
        Catch ex As Exception
            ' After the rollback, control jumps to LineExit, which disposes the command, closes
            ' the connection and returns False.
            mOleDBTransaction.Rollback()
            X_Return_String = ex.Message
            GoTo LineExit
        End Try
        ' An action other than ADD, MODIFY or DELETE runs no statement, commits an empty
        ' transaction and returns True with X_Return_String unchanged.
        mOleDBTransaction.Commit()
        mOleDBCommand.Dispose()
        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        Return True
LineExit:
        mOleDBCommand.Dispose()
        ' Close is also reached on validation failures that jump here before the connection was
        ' opened.
        mOleDBCnn.Close()

        Return False
    End Function

    ''' <summary>
    ''' Returns every CompanyPara row ordered by Para_No. On a query error it returns Nothing and
    ''' puts the error text in X_Result, so callers must check for Nothing before reading tables.
    ''' </summary>
    Public Function M_Proc_Get_Data_System_Parameters(ByVal X_User_Name As String, ByRef X_Result As String) As DataSet
        Dim m_SqlQuery As String = ""
        Dim m_ReturnString As String = ""
        Dim m_Ds As New DataSet
        m_SqlQuery = "select Para_No,para_Desc,PARA_SET,Remark "
        m_SqlQuery = m_SqlQuery & "  from CompanyPara "
        m_SqlQuery = m_SqlQuery & "  order by Para_No"
        m_Ds = GetDataSet(m_SqlQuery, m_ReturnString)
        If m_ReturnString.Trim = "" Then
            X_Result = ""
        Else
            X_Result = m_ReturnString
            Return Nothing
        End If
        Return m_Ds
    End Function
End Class
