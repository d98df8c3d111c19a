' Reads today's dashboard figures from the database, each function running its own SQL through
' GetDataSet and returning a number, a string or XML. Most functions first ask the server for
' getdate(), cut it to a dd-MMM-yyyy string, and use that day and the next as a half-open range on
' a date column, so "today" is the server's day, not the client's. Callers get failures through a
' ByRef error string, together with a False, zero, 9.99 or empty result, depending on the
' function. The last three functions have no Try block, so their exceptions propagate. Option
' Strict Off lets strings from Format and ToString convert implicitly into Date, Double and Long.
Option Strict Off
Imports Microsoft.VisualBasic
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports VelriTia



Partial Public Class Reports


#Region "   Dashboard - ToDayCashierINOutDetails   "
    ''' <summary>
    ''' Builds XML from the three newest cashier log rows by record_id, each with the user's
    ''' First_Name taken from fi_usermast and both times converted with SQL Server style 113;
    ''' returns True with that XML in X_ResuldXMLData, or False with the error message in it
    ''' instead.
    ''' </summary>
    Public Function ToDayCashierINOutDetails(ByRef X_ResuldXMLData As String) As Boolean
        Dim X_Error As String = ""
        Dim X_Str As String
        Dim X_DS As New DataSet
        Try
            X_Str = ""
            X_Str = "select top 3 (select First_Name from fi_usermast where user_id=a.user_id) as [UserName]"
            X_Str = X_Str & ",convert(varchar(25),Cashier_IN_Datetime,113) as [Cashier_IN_Datetime]"
            X_Str = X_Str & ",convert(varchar(25),Cashier_OUT_Datetime,113) as [Cashier_OUT_Datetime]"
            X_Str = X_Str & " from FI_Cashier_IN_OUT_Log a "
            X_Str = X_Str & " order by record_id desc"
            X_DS = GetDataSet(X_Str, X_Error, "", False)
            ' GetDataSet reports failure through X_Error rather than throwing, so the text is
            ' rethrown to reach the shared Catch.
            If X_Error.Trim <> "" Then Throw New Exception(X_Error)
        Catch ex As Exception
            X_ResuldXMLData = ex.Message

            Return (False)
        End Try
        X_ResuldXMLData = X_DS.GetXml
        X_DS.Dispose()
        Return (True)
    End Function
#End Region

#Region "   ToDayRunningSaleAmount   "
    ''' <summary>
    ''' Sums INV_Amount_WT_TAX over fi_giishead rows whose ref_date falls on the server's current
    ''' day; returns 0 when nothing matches, and 9.99 with x_Error set when anything fails.
    ''' </summary>
    Public Function ToDayRunningSaleAmount(ByRef x_Error As String) As Double
        Dim x_Amount As Double = 0
        Dim X_DS As New DataSet
        Dim X_Date As Date = Nothing
        Try
            X_Str = "select getdate()"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            ' Formatting to dd-MMM-yyyy and converting back to Date drops the time, so a server
            ' time of 14:35 becomes midnight of the same day, and the WHERE below covers from that
            ' midnight up to, but not including, the next one.
            X_Date = (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy"))
            X_Str = "select sum(INV_Amount_WT_TAX) from fi_giishead"
            X_Str = X_Str & " where ref_date >='" & Format(X_Date, "dd-MMM-yyyy") & "'"
            X_Str = X_Str & "  and  ref_date <'" & Format(X_Date.AddDays(1), "dd-MMM-yyyy") & "'"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            If x_Error.Trim <> "" Then Throw New Exception(x_Error)
            If X_DS Is Nothing Then
                x_Amount = 0
            Else
                If X_DS.Tables(0).Rows.Count > 0 Then
                    ' SUM over no rows returns a single NULL row, so this check keeps the amount
                    ' at 0 instead of converting a null value.
                    If IsDBNull(X_DS.Tables(0).Rows(0)(0)) = False Then
                        x_Amount = X_DS.Tables(0).Rows(0)(0).ToString.Trim
                    End If
                Else
                End If
            End If
            X_DS.Dispose()
        Catch ex As Exception
            x_Error = ex.Message.Trim
            Return (9.99)
        End Try
        Return (x_Amount)
    End Function
    ''' <summary>
    ''' Computes the same daily total as ToDayRunningSaleAmount but grouped by OrderType, writing
    ''' each group's sum into one of five ByRef amounts chosen by the codes "1" to "5".
    ''' </summary>
    Public Function ToDayRunningSaleAmount_BreakUp(ByRef x_DineIN_Amount As Double, ByRef X_Take_Away_Amount As Double, ByRef X_Delivery_Amt As Double, ByRef X_Corporate_Amt As Double, ByRef X_Drive_Through_Amt As Double, ByRef x_Error As String) As Boolean
        Dim X_DS As New DataSet
        Dim x_Amount As Double
        Dim X_Date As Date = Nothing
        ' All five outputs are zeroed first, so an order type with no sales today, or an early
        ' False return, leaves 0 rather than the caller's previous value.
        x_DineIN_Amount = 0
        X_Take_Away_Amount = 0
        X_Delivery_Amt = 0
        X_Corporate_Amt = 0
        X_Drive_Through_Amt = 0
        Try
            X_Str = "select getdate()"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            X_Date = (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy"))

            X_Str = "select OrderType as [Mode],sum(INV_Amount_WT_TAX) as [ModeAmount] from fi_giishead"
            X_Str = X_Str & " where ref_date >='" & Format(X_Date, "dd-MMM-yyyy") & "'"
            X_Str = X_Str & "  and  ref_date <'" & Format(X_Date.AddDays(1), "dd-MMM-yyyy") & "'"
            X_Str = X_Str & " group by OrderType"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            ' Unlike the other failure paths here, this one returns False directly instead of
            ' throwing, leaving the message in x_Error.
            If x_Error.Trim <> "" Then Return (False)
            x_Amount = 0
            Dim x_mode As String = ""
            If X_DS Is Nothing = False Then
                If X_DS.Tables(0).Rows.Count > 0 Then
                    For i = 0 To X_DS.Tables(0).Rows.Count - 1
                        x_Amount = 0
                        If IsDBNull(X_DS.Tables(0).Rows(i)("ModeAmount")) = False Then
                            x_Amount = Val(X_DS.Tables(0).Rows(i)("ModeAmount").ToString.Trim)
                        End If
                        x_mode = X_DS.Tables(0).Rows(i)("Mode").ToString.Trim
                        ' An OrderType outside "1" to "5" matches no Case and its amount is
                        ' dropped; for example, rows (1, 250) and (3, 80) give dine-in 250,
                        ' delivery 80 and 0 for the other three.
                        Select Case x_mode
                            Case "1"
                                x_DineIN_Amount = x_Amount
                            Case "2"
                                X_Take_Away_Amount = x_Amount
                            Case "3"
                                X_Delivery_Amt = x_Amount
                            Case "4"
                                X_Corporate_Amt = x_Amount
                            Case "5"
                                X_Drive_Through_Amt = x_Amount
                        End Select
                    Next
                End If
            End If
            X_DS.Dispose()
        Catch ex As Exception
            x_Error = ex.Message.Trim
            Return (False)
        End Try
        Return (True)
    End Function
#End Region

#Region"   ToDayLastInvoiceDetail "
    ''' <summary>
    ''' Finds the highest ref_no across fi_giishead and fi_giishead_settled and returns it with its
    ''' ref_date as dd-MMM-yyyy hh:mm; the outputs stay 0 and empty when neither table has rows.
    ''' </summary>
    Public Function ToDayLastInvoiceDetail(ByRef X_LastInvNo As Long, ByRef X_Last_Inv_date_dd_MMM_yyyy As String, ByRef x_Error As String) As Boolean
        Dim X_DS As New DataSet
        X_LastInvNo = 0
        X_Last_Inv_date_dd_MMM_yyyy = ""
        Try
            X_Str = "select top 1 ref_no,ref_date from fi_giishead order by ref_no desc"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            If x_Error.Trim <> "" Then Throw New Exception(x_Error)
            If X_DS Is Nothing = False Then
                If X_DS.Tables(0).Rows.Count > 0 Then
                    X_LastInvNo = X_DS.Tables(0).Rows(0)("ref_no").ToString.Trim
                    X_Last_Inv_date_dd_MMM_yyyy = Format(X_DS.Tables(0).Rows(0)("ref_date"), "dd-MMM-yyyy hh:mm")
                    X_DS.Dispose()
                End If
            End If
            X_Str = "select top 1 ref_no,ref_date from fi_giishead_settled order by ref_no desc"
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            If x_Error.Trim <> "" Then Throw New Exception(x_Error)
            If X_DS Is Nothing = False Then
                If X_DS.Tables(0).Rows.Count > 0 Then
                    ' The settled table wins only when its number is strictly higher: head 1050
                    ' and settled 1062 give 1062 with the settled date, while equal numbers keep
                    ' the head's date.
                    If Val(X_DS.Tables(0).Rows(0)("ref_no").ToString.Trim) > X_LastInvNo Then
                        X_LastInvNo = X_DS.Tables(0).Rows(0)("ref_no").ToString.Trim
                        X_Last_Inv_date_dd_MMM_yyyy = Format(X_DS.Tables(0).Rows(0)("ref_date"), "dd-MMM-yyyy hh:mm")
                    End If
                    X_DS.Dispose()
                    Return (True)
                End If
            End If
        Catch ex As Exception
            x_Error = ex.Message.Trim
            Return (False)
        End Try
        Return (True)
    End Function
#End Region
#Region"   ToDayLast_Sync_DT "
    ''' <summary>
    ''' Returns the first EntryDT in Last_Sync_DT formatted as dd-MMM-yyyy hh:mm, or an empty string
    ''' when the table is empty or any step fails; the Catch discards exceptions, though x_Error
    ''' keeps any message GetDataSet set.
    ''' </summary>
    Public Function ToDayLast_Sync_DT(ByRef x_Error As String) As String
        Dim X_DS As New DataSet
        X_Str = "select EntryDT from Last_Sync_DT "
        Try
            X_DS = GetDataSet(X_Str, x_Error, "", False)
            If x_Error.Trim <> "" Then Throw New Exception(x_Error)
            If X_DS Is Nothing = False Then
                If X_DS.Tables(0).Rows.Count > 0 Then
                    Return (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy hh:mm"))
                End If
            End If
        Catch ex As Exception
        End Try
        Return ("")
    End Function
#End Region

#Region"   To Day Total Expense Amount "
    ''' <summary>
    ''' Totals today's zero-or-negative Amount rows in FI_PAY_REC_OTHERS by Cashier_Process_date and
    ''' returns the magnitude, so rows of -120 and -30 give 150.
    ''' </summary>
    Public Function ToDayTotalExpenseAmount(ByRef x_Error As String) As Double
        Dim X_Amount As Double = 0
        Dim X_Date As Date = Nothing
        Dim X_DS As New DataSet
        X_Str = "select getdate()"
        X_DS = GetDataSet(X_Str, x_Error, "", False)
        X_Date = (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy"))
        X_Str = "select sum(Amount) from FI_PAY_REC_OTHERS"
        X_Str = X_Str & " where Cashier_Process_date >='" & Format(X_Date, "dd-MMM-yyyy") & "'"
        X_Str = X_Str & "  and  Cashier_Process_date <'" & Format(X_Date.AddDays(1), "dd-MMM-yyyy") & "'"
        X_Str = X_Str & "  and  Amount < = 0"
        X_DS = GetDataSet(X_Str, x_Error, "", True)
        If X_DS Is Nothing Then
            X_Amount = 0
        Else
            If X_DS.Tables(0).Rows.Count > 0 Then
                If IsDBNull(X_DS.Tables(0).Rows(0)(0)) = False Then
                    ' Val reads the summed text, and Math.Abs turns the negative total positive; a
                    ' NULL sum over no rows is skipped and leaves 0.
                    X_Amount = Math.Abs(Val(X_DS.Tables(0).Rows(0)(0).ToString.Trim))
                End If
            Else
            End If
        End If
        X_DS.Dispose()
        Return (X_Amount)
    End Function
#End Region
#Region"   To Day Total Orders "
    ''' <summary>
    ''' Counts fi_giishead_settled rows whose Cashier_Settled_Date is today; the count comes back as
    ''' text and is converted implicitly to the Double result.
    ''' </summary>
    Public Function ToDayTotalOrders(ByRef x_Error As String) As Double
        Dim X_Amount As Double = 0
        Dim X_Date As Date = Nothing
        Dim X_DS As New DataSet
        X_Str = "select getdate()"
        X_DS = GetDataSet(X_Str, x_Error, "", False)
        X_Date = (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy"))
        X_Str = "select Count(*) from fi_giishead_settled"
        X_Str = X_Str & " where Cashier_Settled_Date >='" & Format(X_Date, "dd-MMM-yyyy") & "'"
        X_Str = X_Str & "  and  Cashier_Settled_Date <'" & Format(X_Date.AddDays(1), "dd-MMM-yyyy") & "'"
        X_DS = GetDataSet(X_Str, x_Error, "", False)
        If X_DS Is Nothing Then
            X_Amount = 0
        Else
            If X_DS.Tables(0).Rows.Count > 0 Then
                If IsDBNull(X_DS.Tables(0).Rows(0)(0)) = False Then
                    X_Amount = X_DS.Tables(0).Rows(0)(0).ToString.Trim
                End If
            Else
            End If
        End If
        X_DS.Dispose()
        Return (X_Amount)
    End Function
#End Region
#Region"   To Day Void Items Cnt "
    ''' <summary>
    ''' Counts today's settled detail lines with qty of zero or less, joining fi_giisftr_settled to
    ''' fi_giishead_settled on loc_code and ref_no and filtering on ref_Date.
    ''' </summary>
    Public Function ToDayVoidItems(ByRef x_Error As String) As Double
        Dim X_Amount As Double = 0
        Dim X_DS As New DataSet
        Dim X_Date As Date = Nothing
        X_Str = "select getdate()"
        X_DS = GetDataSet(X_Str, x_Error, "", False)
        X_Date = (Format(X_DS.Tables(0).Rows(0)(0), "dd-MMM-yyyy"))
        X_Str = "select sum(cnt) from (select Count(*) as cnt from "
        X_Str = X_Str & " fi_giishead_settled a, fi_giisftr_settled b"
        X_Str = X_Str & " where a.loc_code = b.loc_code"
        X_Str = X_Str & " and a.ref_no = b.ref_no"
        X_Str = X_Str & " and b.qty < =0 "
        X_Str = X_Str & " and ref_Date >='" & Format(X_Date, "dd-MMM-yyyy") & "'"
        X_Str = X_Str & " and  ref_Date <'" & Format(X_Date.AddDays(1), "dd-MMM-yyyy") & "'"
        ' Grouping by itemID and then summing the per-item counts gives the same total as counting
        ' every matching line, so three such lines on two items yield 3; no matches gives NULL and
        ' hence 0.
        X_Str = X_Str & " group by itemID) t"
        X_DS = GetDataSet(X_Str, x_Error, "", True)
        If X_DS Is Nothing Then
            X_Amount = 0
        Else
            If X_DS.Tables(0).Rows.Count > 0 Then
                If IsDBNull(X_DS.Tables(0).Rows(0)(0)) = False Then
                    X_Amount = X_DS.Tables(0).Rows(0)(0).ToString.Trim
                End If
            Else
            End If
        End If
        X_DS.Dispose()
        Return (X_Amount)
    End Function
#End Region
End Class
