' Saves one sale invoice from an XML payload inside a single database transaction. The payload
' becomes a DataSet: its GIISHEAD table fills the header, its GIISFTR table fills the item lines,
' and its first table is also read for OrderType, CustomerID and other header values. A zero
' invoice number creates a new header numbered from FI_LAST_REF_NO, and a positive one updates
' that header. Lines are then inserted under one shared KOT number, the tax routines recompute the
' totals, and for caller type 1 a debit account transaction is posted. Any exception inside the
' Try rolls back all of these writes and returns False with the message; otherwise the transaction
' is committed and True is returned.
Imports C1.Win.C1FlexGrid
Imports ThinkSoftLib001.ThinkSoftCommand
Imports System.Data.OleDb
Imports VelriTia.VelriTia
Imports VelriTia.ThinkHotelsBL
Imports VelriTia.ThinkHotelsBL.ThinkSoftReporting_Common_Routines_Main
Imports C1.Win.C1List
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Xml
Imports FPZK4500.clsFingerPrint


Partial Public Class PrisaTroTrans

    ''' <summary>
    ''' pInvoiceNo picks the path: 0 creates a new invoice, and a positive value updates that
    ''' existing invoice. X_Return_String always receives a user message. X_Invoice_no receives the
    ''' saved number, or 0 after a failure inside the Try. X_MAC_ADDRESS is written only to the
    ''' table-change log row.
    ''' </summary>
    Public Function M_Proc_Save_INVOICE_BACKUP_24_02_2020(ByVal pInvoiceNo As Long, ByVal X_Loc_code As String, ByVal pXML As String, _
                                              ByVal X_ComputerName As String, ByVal X_Computer_IP As String, _
                                              ByVal X_MAC_ADDRESS As String, ByVal X_Computer_User_Name As String, _
                                              ByRef X_Return_String As String, ByRef X_Invoice_no As Long) As Boolean
        Dim dsXML As New DataSet
        Dim dsTemp As New DataSet
        Dim pSQL As String = ""
        Dim pErrMsg As String = ""

        Dim pKotNo As Long
        Dim pRecordNo As Long

        Dim pRefNoPS As String = ""

        ' Taken once at the start and used only for the same-day edit check below; later steps
        ' fetch the server time again.
        Dim pServerDateTime As Date = M_Proc_Get_Server_Date_Time()

        ' Returns before any connection is opened, so there is nothing to roll back here.
        If pXML.Trim = "" Then
            X_Return_String = "Please pass XML Data ...........!"
            Return False
        End If

        ' Later code reads row 0 of the first table and of GIISHEAD without checking, so the
        ' payload must contain a header row.
        dsXML = M_Proc_XML_TO_DataSet(pXML)

        ' The connection, transaction and command are class-level fields shared with the session
        ' helpers called below, so they must be set up before the first query. An exception thrown
        ' up to this point, or by Open itself, is outside the Try and reaches the caller instead
        ' of becoming a False return.
        mOleDBCnn.ConnectionString = BuildSQLConnectionString()
        mOleDBCnn.Open()

        mOleDBTransaction = mOleDBCnn.BeginTransaction

        mOleDBCommand.Transaction = mOleDBTransaction
        mOleDBCommand.Connection = mOleDBCnn

        Try

            ' OrderType 4 cannot be saved without a customer: a CustomerID of 0 aborts the save.
            If dsXML.Tables(0).Rows(0).Item("OrderType") = 4 Then
                If dsXML.Tables(0).Rows(0).Item("CustomerID") = 0 Then
                    Throw New Exception("Please provide the customer name.........!")
                End If
            End If

            ' When an existing invoice that is not OrderType 1 is edited and lines are sent, its
            ' stored ref_date must fall on the server's current day. Both dates are compared as
            ' dd-MMM-yyyy text, so the time of day is ignored. For example, a stored date of
            ' 04-Mar and a server date of 05-Mar throws. If no header row is found, the check is
            ' skipped.
            If pInvoiceNo > 0 Then
                If dsXML.Tables(0).Rows(0).Item("OrderType") <> 1 Then
                    If Not dsXML.Tables("GIISFTR") Is Nothing Then
                        If dsXML.Tables("GIISFTR").Rows.Count > 0 Then
                            dsTemp = GetDataSet_FROM_CURRENT_SESSION("select ref_date from fi_giishead where ref_no=" & pInvoiceNo, pErrMsg)
                            If dsTemp.Tables(0).Rows.Count > 0 Then
                                If Format(pServerDateTime, "dd-MMM-yyyy").ToString <> Format(CDate(dsTemp.Tables(0).Rows(0).Item("ref_date")), "dd-MMM-yyyy").ToString Then
                                    Throw New Exception("Sorry can not modify of Old Invoice , Dated : " & Format(CDate(dsTemp.Tables(0).Rows(0).Item("ref_date")), "dd-MMM-yyyy").ToString & "   ...........!")
                                End If

                            End If
                        End If
                    End If
                End If
            End If

            ' A new invoice needs at least one item line. A missing GIISFTR table and an empty one
            ' give the same message.
            If pInvoiceNo = 0 Then 'Save start
                If Not dsXML.Tables("GIISFTR") Is Nothing Then
                    If dsXML.Tables("GIISFTR").Rows.Count > 0 Then

                    Else
                        Throw New Exception("Please Select Item For Invoice......!")
                    End If
                Else
                    Throw New Exception("Please Select Item For Invoice......!")
                End If


                pRecordNo = 1

                'Find Last Invoice No
                pSQL = "select LAST_REF_NO from FI_LAST_REF_NO"
                dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                If pErrMsg.Trim <> "" Then
                    Throw New Exception(pErrMsg)
                End If

                ' The next number is the stored counter plus one, so 1520 gives 1521. On an empty
                ' counter table a row holding 0 is seeded and the invoice becomes 1. Val turns
                ' blank or non-numeric text into 0, which also gives 1.
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    pInvoiceNo = Val(dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                Else
                    pSQL = "insert into FI_LAST_REF_NO(LAST_REF_NO) values(0)"
                    ExecuteSQL_Current_Session(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg.Trim)
                    End If
                    pInvoiceNo = 1
                End If

                ' Derived from the numeric invoice number and stored in ref_no_with_ps, both here
                ' and in the update path.
                pRefNoPS = Convert_Ref_No_to_Ref_No_PS(pInvoiceNo, "Current")

                ' The values appended below must follow this column list one for one. Adding a
                ' column means adding its value at the same position.
                pSQL = "insert into FI_GIISHEAD ("
                pSQL = pSQL & " REF_NO"
                pSQL = pSQL & ",D_C_P_REF_NO"
                pSQL = pSQL & ",OrderType"
                pSQL = pSQL & ",REF_DATE"
                pSQL = pSQL & ",PARTY_CD"
                pSQL = pSQL & ",Discount_Amount"
                pSQL = pSQL & ",Disc_Per"
                pSQL = pSQL & ",PARTY_DETAIL_PARTY_CD"
                pSQL = pSQL & ",PAX"
                pSQL = pSQL & ",USERID"
                pSQL = pSQL & ",USERNAME"
                pSQL = pSQL & ",STATIONID"
                pSQL = pSQL & ",STATIONNAME"
                pSQL = pSQL & ",LOC_CODE"
                pSQL = pSQL & ",Driver_Id"
                pSQL = pSQL & ",Driver_Name"
                pSQL = pSQL & ",CustomerID"
                pSQL = pSQL & ",bill_note"
                pSQL = pSQL & ",Print_Seq_Number_Bill"
                pSQL = pSQL & ",TRN"
                pSQL = pSQL & ",ref_no_with_ps"
                pSQL = pSQL & ",Disc_Remark_H"
                pSQL = pSQL & ") values("

                pSQL = pSQL & pInvoiceNo
                ' On Access the text is a plain quoted literal. On the other database the N prefix
                ' makes it a Unicode literal. The prefix is used only for D_C_P_REF_NO,
                ' Driver_Name and bill_note.
                If M_MS_Access_Database Then
                    ' Doubling each single quote keeps the value inside its SQL string literal, so
                    ' O'Brien is sent as 'O''Brien'.
                    pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'" 'D/C/P Ref No.
                Else
                    pSQL = pSQL & ",N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'" 'D/C/P Ref No.
                End If

                ' Val reads the leading number and yields 0 for empty text. Str then formats it
                ' with a period decimal separator and a leading space for non-negative values, so
                ' "12.5" becomes " 12.5" and "" becomes " 0".
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("OrderType").ToString.Trim))
                'Order Type
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("REF_DATE").ToString.Trim.Replace("'", "''") & "'" 'Bill Date
                ' A blank value is stored as a single space rather than an empty string.
                ' Driver_Name and bill_note follow the same rule below.
                If dsXML.Tables("GIISHEAD").Rows(0).Item("PARTY_CD").ToString.Trim <> "" Then
                    pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("PARTY_CD").ToString.Trim.Replace("'", "''") & "'" 'Table No.
                Else
                    pSQL = pSQL & ",' '"
                End If

                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("Discount_Amount").ToString.Trim)) 'Discount Amount
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("Disc_per").ToString.Trim.Replace("'", "''") & "'" 'Discount Percent
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("PARTY_DETAIL_PARTY_CD").ToString.Trim.Replace("'", "''") & "'" 'Party Code
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("PAX").ToString.Trim)) 'PAX     INT
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("USERID").ToString.Trim)) 'User Id NUM
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("USERNAME").ToString.Trim.Replace("'", "''") & "'" 'User Name Char(50)
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("STATIONID").ToString.Trim)) 'Station Id NUM
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("STATIONNAME").ToString.Trim.Replace("'", "''") & "'"
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("LOC_CODE").ToString.Trim.Replace("'", "''") & "'" 'Loc_CODE char(6)
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("Driver_ID").ToString.Trim)) 'Driver_ID INT
                If dsXML.Tables("GIISHEAD").Rows(0).Item("Driver_Name").ToString.Trim = "" Then
                    pSQL = pSQL & ",' '" 'Driver_Name CHAR(50)
                Else
                    If M_MS_Access_Database Then
                        pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'" 'Driver_Name CHAR(50)
                    Else
                        pSQL = pSQL & ",N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("Driver_Name").ToString.Trim.Replace("'", "''") & "'" 'Driver_Name CHAR(50)
                    End If
                End If
                pSQL = pSQL & "," & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("CustomerID").ToString.Trim)) 'CustomerID INT

                If M_MS_Access_Database Then
                    If dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim = "" Then
                        pSQL = pSQL & ",' '" 'bill_note
                    Else
                        pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim.Replace("'", "''") & "'" 'bill_note
                    End If
                Else
                    If dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim = "" Then
                        pSQL = pSQL & ",' '" 'bill_note
                    Else
                        pSQL = pSQL & ",N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim.Replace("'", "''") & "'" 'bill_note
                    End If
                End If

                ' A new invoice always starts with a print sequence of 0.
                pSQL = pSQL & ",0" 'Print_Seq_Number_Bill     INT
                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("TRN").ToString.Trim.Replace("'", "''") & "'" 'TRN

                pSQL = pSQL & ",'" & pRefNoPS.Trim & "'" 'ref_no_with_ps

                pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("Disc_Remark_H").ToString.Trim.Replace("'", "''") & "'" 'Disc_Remark_H

                pSQL = pSQL & ")"

                ExecuteSQL_Current_Session(pSQL, pErrMsg)
                If pErrMsg.Trim <> "" Then
                    Throw New Exception(pErrMsg)
                End If

                ' Set before the counter update. If a later step fails, the Catch resets it to 0.
                X_Invoice_no = pInvoiceNo

                ' The counter is advanced inside the same transaction as the header insert, so a
                ' rollback also restores the previous number.
                pSQL = "update FI_LAST_REF_NO set LAST_REF_NO=" & pInvoiceNo
                ExecuteSQL_Current_Session(pSQL, pErrMsg)
                If pErrMsg.Trim <> "" Then
                    Throw New Exception(pErrMsg)
                End If


            Else 'Update Case

                ' Recomputed from the unchanged invoice number so the update rewrites the same
                ' ref_no_with_ps value.
                pRefNoPS = Convert_Ref_No_to_Ref_No_PS(pInvoiceNo, "Current")

                Dim pOldTableNo As String = ""
                ' Reads the previously saved D_C_P_REF_NO so a change can be logged. Row 0 is read
                ' directly, so an invoice number without a header throws here and the Catch rolls
                ' back.
                pSQL = "select D_C_P_REF_NO from FI_GIISHEAD WHERE REF_NO=" & pInvoiceNo
                dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                pOldTableNo = dsTemp.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim
                ' A change is logged only when the old value is non-blank and differs from the new
                ' one. For example, old T5 and new T7 log one row with both values. If the old
                ' value is blank, nothing is logged.
                If pOldTableNo.Trim <> "" Then
                    If pOldTableNo <> dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim Then
                        pSQL = "insert into FI_Table_Change("
                        pSQL = pSQL & " User_ID"
                        pSQL = pSQL & ",User_Name"
                        pSQL = pSQL & ",Station_ID"
                        pSQL = pSQL & ",Station_Name"
                        pSQL = pSQL & ",MAC_ID"
                        pSQL = pSQL & ",Event_DateTime"          'char(50)
                        pSQL = pSQL & ",Invoice_No"
                        pSQL = pSQL & ",Old_Table_No"
                        pSQL = pSQL & ",New_Table_No"
                        pSQL = pSQL & ",OrderType"
                        pSQL = pSQL & ",loc_code"               'char(6)
                        pSQL = pSQL & ",unique_guid"
                        pSQL = pSQL & ")values("
                        pSQL = pSQL & dsXML.Tables("GIISHEAD").Rows(0).Item("USERID").ToString.Trim       'User_ID
                        pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("USERNAME").ToString.Trim & "'"       'User_Name
                        pSQL = pSQL & "," & dsXML.Tables("GIISHEAD").Rows(0).Item("STATIONID").ToString.Trim      'Station_ID 
                        pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("STATIONNAME").ToString.Trim & "'"      'Station_Name
                        pSQL = pSQL & ",'" & X_MAC_ADDRESS & "'"     'MAC_ID
                        ' Fetches the server time again and writes it as text in 12-hour form with
                        ' AM/PM.
                        pSQL = pSQL & ",'" & Format(M_Proc_Get_Server_Date_Time(), "dd-MMM-yyyy hh:mm:ss tt") & "'"    'Event_DateTime char(50)
                        pSQL = pSQL & "," & pInvoiceNo                  'Invoice_No
                        If M_MS_Access_Database Then
                            pSQL = pSQL & ",'" & pOldTableNo & "'"           'Old_Table_No
                            pSQL = pSQL & ",'" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim & "'"           'New_Table_No
                        Else
                            pSQL = pSQL & ",N'" & pOldTableNo.Trim & "'"           'Old_Table_No
                            pSQL = pSQL & ",N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim & "'"           'New_Table_No
                        End If
                        pSQL = pSQL & "," & dsXML.Tables("GIISHEAD").Rows(0).Item("OrderType").ToString.Trim      'OrderType
                        ' The location here comes from the company data, not from the payload's
                        ' LOC_CODE.
                        pSQL = pSQL & ",'" & M_Company_Data.LOC_CODE & "'"      'Loc_code Char(6)
                        ' Format "N" gives 32 hex digits without hyphens.
                        pSQL = pSQL & ",'" & Guid.NewGuid.ToString("N") & "'"       'unique_guid
                        pSQL = pSQL & ")"
                        ExecuteSQL_Current_Session(pSQL, pErrMsg)
                        If pErrMsg.Trim <> "" Then
                            Throw New Exception(pErrMsg)
                        End If

                    End If
                End If

                ' The update rewrites only these header fields. REF_DATE, user, station, LOC_CODE
                ' and Print_Seq_Number_Bill keep their saved values. Unlike the insert, a blank
                ' PARTY_CD is stored here as an empty string, not a space.
                pSQL = "update FI_giishead set "
                pSQL = pSQL & " PAX=" & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("PAX").ToString.Trim))
                pSQL = pSQL & ",OrderType =" & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("OrderType").ToString.Trim))
                pSQL = pSQL & ",CustomerID =" & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("CustomerID").ToString.Trim))
                If M_MS_Access_Database Then
                    pSQL = pSQL & ",D_C_P_REF_NO ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                Else
                    pSQL = pSQL & ",D_C_P_REF_NO =N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                End If

                pSQL = pSQL & ",PARTY_CD ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("PARTY_CD").ToString.Trim.Replace("'", "''") & "'"

                pSQL = pSQL & ",PARTY_DETAIL_PARTY_CD ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("PARTY_DETAIL_PARTY_CD").ToString.Trim.Replace("'", "''") & "'"

                pSQL = pSQL & ",Discount_Amount =" & Str(Val(dsXML.Tables("GIISHEAD").Rows(0).Item("Discount_Amount").ToString.Trim))
                pSQL = pSQL & ",Disc_Per ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("Disc_Per").ToString.Trim.Replace("'", "''") & "'"

                If dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim <> "" Then
                    If M_MS_Access_Database Then
                        pSQL = pSQL & ",bill_note ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim.Replace("'", "''") & "'"
                    Else
                        pSQL = pSQL & ",bill_note =N'" & dsXML.Tables("GIISHEAD").Rows(0).Item("bill_note").ToString.Trim.Replace("'", "''") & "'"
                    End If
                Else
                    ' A cleared note is stored as a single space, matching the insert path.
                    pSQL = pSQL & ",bill_note =' '"
                End If

                pSQL = pSQL & ",TRN ='" & dsXML.Tables("GIISHEAD").Rows(0).Item("TRN").ToString.Trim.Replace("'", "''") & "'"
                pSQL = pSQL & ",ref_no_with_ps='" & Trim(pRefNoPS) & "'"

                pSQL = pSQL & ",Disc_Remark_H='" & dsXML.Tables("GIISHEAD").Rows(0).Item("Disc_Remark_H").ToString.Trim.Replace("'", "''") & "'"

                pSQL = pSQL & " where ref_no =" & pInvoiceNo

                ExecuteSQL_Current_Session(pSQL, pErrMsg)
                If pErrMsg.Trim <> "" Then
                    Throw New Exception(pErrMsg)
                End If

                ' For OrderType 3 or 4, D_C_P_REF_NO is treated as a driver code. When
                ' FI_Driver_Master has that code, its number and name are copied into Driver_ID
                ' and Driver_Name. A failed lookup or a missing code leaves the driver fields
                ' unchanged without aborting.
                If dsXML.Tables(0).Rows(0).Item("OrderType") = 3 Or dsXML.Tables(0).Rows(0).Item("OrderType") = 4 Then
                    pSQL = "select Driver_Name from FI_Driver_Master where code=" & dsXML.Tables(0).Rows(0).Item("D_C_P_REF_NO")
                    dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                    If pErrMsg.Trim = "" Then
                        If dsTemp.Tables(0).Rows.Count > 0 Then
                            pSQL = "update fi_giishead set Driver_ID=" & dsXML.Tables(0).Rows(0).Item("D_C_P_REF_NO") & ",Driver_Name='" & dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim & "'"
                            pSQL = pSQL & " where ref_no =" & pInvoiceNo

                            ExecuteSQL_Current_Session(pSQL, pErrMsg)
                            If pErrMsg.Trim <> "" Then
                                Throw New Exception(pErrMsg)
                            End If
                        End If
                    End If

                End If

                ' Returned for the update path; the create path set it after its insert.
                X_Invoice_no = pInvoiceNo  'return invoice no

                'Next record no

                pSQL = "select max(record_no) from FI_giisftr where ref_no=" & pInvoiceNo
                dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                If pErrMsg.Trim <> "" Then
                    Throw New Exception(pErrMsg)
                End If

                ' The next line number is one above the highest saved line. With no lines, MAX
                ' gives NULL, which reads as 0, so the result is 1.
                pRecordNo = Val(dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim) + 1


            End If


            ' Runs for both new and updated invoices. An update without a GIISFTR table skips to
            ' the Else branch, which only recomputes taxes.
            If Not dsXML.Tables("GIISFTR") Is Nothing Then
                If dsXML.Tables("GIISFTR").Rows.Count > 0 Then
                    'Find Last KOT No
                    pSQL = "select LAST_KOT_NO from FI_LAST_KOT_NO"
                    dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg)
                    End If

                    If dsTemp.Tables(0).Rows.Count > 0 Then
                        pKotNo = Val(dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim) + 1
                    Else
                        pSQL = "insert into FI_LAST_KOT_NO(LAST_KOT_NO) values(0)"
                        ExecuteSQL_Current_Session(pSQL, pErrMsg)
                        pKotNo = 1
                    End If

                    ' Confirms that the header exists under this number before any line is written
                    ' for it.
                    pSQL = "select ref_no from fi_giishead where ref_no= " & pInvoiceNo
                    dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        Throw New Exception("Sorry Header not created for invoice no : " & pInvoiceNo)
                    End If

                    For I As Int16 = 0 To dsXML.Tables("GIISFTR").Rows.Count - 1
                        ' Every line needs a unique_ID. The lookup rejects an ID already stored
                        ' under any invoice, including this one, so an update may send only lines
                        ' that are not yet saved.
                        If dsXML.Tables("GIISFTR").Rows(I).Item("unique_ID").ToString.Trim = "" Then
                            Throw New Exception("Please Provide Unique ID for Footer Part........")
                        End If

                        pSQL = "SELECT REF_NO,item_desc FROM FI_GIISFTR WHERE Unique_ID = '" & dsXML.Tables("GIISFTR").Rows(I).Item("unique_ID").ToString.Trim.Replace("'", "''") & "'"
                        dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                        If dsTemp.Tables(0).Rows.Count > 0 Then
                            pErrMsg = "Item : " & dsTemp.Tables(0).Rows(0).Item(1).ToString.Trim & "       already Saved At Invoice No : " & dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim
                            Throw New Exception(pErrMsg)
                        End If

                        ' When both serials are given, they must differ.
                        If dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim <> "" AndAlso dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim <> "" Then
                            If dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim = dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim Then
                                pErrMsg = "Serial 1 / IMEI 1 : " & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim & " Can not be same with Serial 2 / IMEI 2"
                                Throw New Exception(pErrMsg)
                            End If
                        End If

                        ' A non-blank IMEI1 must not already appear in the IMEI1 column of either
                        ' the open lines table or the settled lines table. The error names the
                        ' invoice that holds it.
                        If dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim <> "" Then
                            pSQL = "select IMEI1,REF_NO from FI_GIISFTR WHERE IMEI1='" & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim.Replace("'", "''") & "'"
                            dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                            If dsTemp.Tables(0).Rows.Count > 0 Then
                                pErrMsg = "SR NO1 /IMEI NO1 : " & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim & " alredy entered at invoice : " & dsTemp.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
                                Throw New Exception(pErrMsg)
                            End If
                            pSQL = "select IMEI1,REF_NO from FI_GIISFTR_SETTLED WHERE IMEI1='" & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim.Replace("'", "''") & "'"
                            dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                            If dsTemp.Tables(0).Rows.Count > 0 Then
                                pErrMsg = "SR NO1 /IMEI1 NO : " & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI1").ToString.Trim & " alredy entered at invoice : " & dsTemp.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
                                Throw New Exception(pErrMsg)
                            End If
                        End If

                        ' The same two-table duplicate check applied to the IMEI2 column.
                        If dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim <> "" Then
                            pSQL = "select IMEI2,REF_NO from FI_GIISFTR WHERE IMEI2='" & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim.Replace("'", "''") & "'"
                            dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                            If dsTemp.Tables(0).Rows.Count > 0 Then
                                pErrMsg = "SR NO2 /IMEI2 NO : " & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim & " alredy entered at invoice : " & dsTemp.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
                                Throw New Exception(pErrMsg)
                            End If
                            pSQL = "select IMEI2,REF_NO from FI_GIISFTR_SETTLED WHERE IMEI2='" & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim.Replace("'", "''") & "'"
                            dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                            If dsTemp.Tables(0).Rows.Count > 0 Then
                                pErrMsg = "SR NO2 /IMEI NO2 : " & dsXML.Tables("GIISFTR").Rows(I).Item("IMEI2").ToString.Trim & " alredy entered at invoice : " & dsTemp.Tables(0).Rows(0).Item("REF_NO").ToString.Trim
                                Throw New Exception(pErrMsg)
                            End If
                        End If

                        ' Builds the insert for row I. It takes the invoice number, the Record_No
                        ' sent in the payload and the shared KOT number.
                        pSQL = GIISFTR_Query(dsXML, I, pInvoiceNo, dsXML.Tables("GIISFTR").Rows(I).Item("Record_No").ToString.Trim, pKotNo, "")


                        ExecuteSQL_Current_Session(pSQL, pErrMsg)
                        If pErrMsg.Trim <> "" Then
                            Throw New Exception(pErrMsg)
                        End If


                        pRecordNo = pRecordNo + 1


                    Next

                    ' Written once after the loop, so every line of this save carries the same KOT
                    ' number.
                    pSQL = "update FI_LAST_KOT_NO set LAST_KOT_NO=" & pKotNo
                    ExecuteSQL_Current_Session(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg)
                    End If
                End If

                ' The message is cleared first so that text left by an earlier lookup is not
                ' reported as a tax failure. The tax routine runs before the invoice-value
                ' routine, and either one returning False aborts the save with its message.
                pErrMsg = ""
                If Update_Tax_Module(pInvoiceNo, pErrMsg, "", False) = False Then
                    Throw New Exception(pErrMsg)
                End If

                If Update_Tax_Module_Invoice_Value(pInvoiceNo, pErrMsg) = False Then
                    Throw New Exception(pErrMsg)
                End If

            Else
                ' When no GIISFTR table is sent, the same two tax routines still run in the same
                ' order, so a header-only update also refreshes the totals.
                pErrMsg = ""
                If Update_Tax_Module(pInvoiceNo, pErrMsg, "", False) = False Then
                    Throw New Exception(pErrMsg)
                End If

                If Update_Tax_Module_Invoice_Value(pInvoiceNo, pErrMsg) = False Then
                    Throw New Exception(pErrMsg)
                End If


            End If

            'Insert Into fi_account_transaction
            pSQL = "select Caller_Type from FI_Caller_Master where CallerIDNumber= " & Str(Val(dsXML.Tables(0).Rows(0).Item("CustomerID").ToString.Trim))
            dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)

            Dim pRecordID As Long = 0
            Dim pCallerType As Int16 = 0

            If dsTemp.Tables(0).Rows.Count > 0 Then
                pCallerType = dsTemp.Tables(0).Rows(0).Item("Caller_Type")

                ' Only caller type 1 is posted. Earlier S/S rows for this invoice are deleted
                ' first, so saving the same invoice again replaces its debit instead of adding a
                ' second one.
                If dsTemp.Tables(0).Rows(0).Item("Caller_Type") = 1 Then
                    pSQL = "delete from FI_Account_Transactions where Org_Doc_Ref_No = " & pInvoiceNo & " and Ttype_CD='S' and Type='S'"
                    ExecuteSQL_Current_Session(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg)
                    End If

                    ' The new Record_Id is the table-wide maximum plus one. For example, 340 gives
                    ' 341. An empty table returns a NULL maximum, which the IsDBNull test turns
                    ' into 1.
                    pSQL = "select max(Record_Id) from FI_Account_Transactions"
                    dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg)
                    End If

                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        pRecordID = 1
                    Else
                        If IsDBNull(dsTemp.Tables(0).Rows(0).Item(0)) Then
                            pRecordID = 1
                        Else
                            pRecordID = Val(dsTemp.Tables(0).Rows(0).Item(0)) + 1
                        End If
                    End If

                    Dim pAmount As Double = 0

                    ' Read after the tax routines have run, so the debit uses the total stored by
                    ' them. The text is converted implicitly to Double, so a missing header row or
                    ' a non-numeric value throws into the Catch.
                    pSQL = "select INV_Amount_WT_TAX from fi_giishead where ref_no=" & pInvoiceNo
                    dsTemp = GetDataSet_FROM_CURRENT_SESSION(pSQL, pErrMsg)
                    pAmount = dsTemp.Tables(0).Rows(0).Item(0).ToString.Trim

                    pSQL = "insert into FI_Account_Transactions("
                    pSQL = pSQL & " Record_ID"                'int
                    pSQL = pSQL & ",loc_code"                'char(6)
                    pSQL = pSQL & ",Ref_Date"                      'char(50)
                    pSQL = pSQL & ",ServerEntry_Date"               'char(50)
                    pSQL = pSQL & ",Ref_Time_Current"
                    pSQL = pSQL & ",Org_Doc_Ref_No     "
                    pSQL = pSQL & ",Cashier_ID"
                    pSQL = pSQL & ",Customer_ID"
                    pSQL = pSQL & ",Record_ID_FI_Cashier_ID"
                    pSQL = pSQL & ",Cashier_Name"
                    pSQL = pSQL & ",Amount"
                    pSQL = pSQL & ",Debit_Credit"
                    pSQL = pSQL & ",Caller_Type"
                    pSQL = pSQL & ",Ttype_cd"
                    pSQL = pSQL & ",Type"
                    pSQL = pSQL & ",System_Remark"
                    pSQL = pSQL & ",User_Remark"
                    pSQL = pSQL & ") values("

                    ' Values follow the column list above. Ref_Date and Ref_Time_Current both come
                    ' from the payload's Ref_date, as dd-MMM-yyyy and as hh:mm tt.
                    ' ServerEntry_Date uses the default text form of the server time.
                    pSQL = pSQL & pRecordID            'int
                    pSQL = pSQL & ",'" & dsXML.Tables(0).Rows(0).Item("loc_code").ToString.Trim & "'"            'char(6)
                    pSQL = pSQL & ",'" & Format(CDate(dsXML.Tables(0).Rows(0).Item("Ref_date")), "dd-MMM-yyyy") & "'"                      'char(50)
                    pSQL = pSQL & ",'" & M_Proc_Get_Server_Date_Time() & "'"            'char(50)
                    pSQL = pSQL & ",'" & Format(CDate(dsXML.Tables(0).Rows(0).Item("Ref_date")), "hh:mm tt") & "'"            'char(50)
                    pSQL = pSQL & "," & pInvoiceNo
                    pSQL = pSQL & "," & dsXML.Tables(0).Rows(0).Item("UserID").ToString.Trim
                    pSQL = pSQL & "," & dsXML.Tables(0).Rows(0).Item("CustomerID").ToString.Trim
                    ' Record_ID_FI_Cashier_ID is always 0 for these postings.
                    pSQL = pSQL & ",0"
                    pSQL = pSQL & ",'" & dsXML.Tables(0).Rows(0).Item("UserName").ToString.Trim & "'"      'Char(50)
                    pSQL = pSQL & "," & pAmount
                    ' Posted as a debit. The two 'S' values match the filter of the delete above,
                    ' which is how a later save finds and replaces this row.
                    pSQL = pSQL & ",'D'"
                    pSQL = pSQL & "," & pCallerType
                    pSQL = pSQL & ",'S'"
                    pSQL = pSQL & ",'S'"
                    ' The system remark names the invoice number and the user so the entry can be
                    ' traced back to its invoice.
                    pSQL = pSQL & ",'Sale Invoice : " & pInvoiceNo & " ,User : " & dsXML.Tables(0).Rows(0).Item("UserName").ToString.Trim & "'"


                    pSQL = pSQL & ",' '"


                    pSQL = pSQL & ")"

                    ExecuteSQL_Current_Session(pSQL, pErrMsg)
                    If pErrMsg.Trim <> "" Then
                        Throw New Exception(pErrMsg)
                    End If

                End If

            End If


        Catch ex As Exception
            ' The rollback undoes every write made in the Try: the header, both counters, the
            ' change log, the lines, the tax updates and the account rows. The shared command and
            ' connection are then released before the message and an invoice number of 0 are
            ' returned.
            mOleDBTransaction.Rollback()
            mOleDBCommand.Dispose()
            mOleDBCnn.Close()
            mOleDBCnn.Dispose()

            X_Return_String = ex.Message
            X_Invoice_no = 0
            Return False
        End Try


        ' Reached only when the Try finishes without an exception. Commit must come before the
        ' connection is closed.
        mOleDBTransaction.Commit()

        dsXML.Dispose()
        dsTemp.Dispose()

        mOleDBCommand.Dispose()
        mOleDBCnn.Close()
        mOleDBCnn.Dispose()

        ' Returned only after a successful commit.
        X_Return_String = "Successfully Save Invoice............!"
        Return True
    End Function


End Class
