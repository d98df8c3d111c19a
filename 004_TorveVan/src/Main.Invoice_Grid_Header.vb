' Lays out the columns of an invoice item-detail grid. The grid is cut back to column 0, then
' named, typed, read-only columns are appended one at a time. The three IMEI columns are hidden
' when a global flag is off, and the entered-name column is moved next to column 0. After that the
' data rows are cleared, shared styling is applied through M_Proc_Fg_Beautification, and number
' formats are set from the company's decimal settings. The formatting steps find columns by name
' through Cols.IndexOf, so renaming a column here means renaming it in those lookups too. Option
' Strict Off is what lets those lookups assign a String to a Short.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid.Util
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Management

Partial Module Main

    ''' <summary>
    ''' Rebuilds the whole layout of fg1 each time it runs, so any columns and rows already in the
    ''' grid are thrown away. fg1 must be a live grid, because every statement in the With block
    ''' goes through it.
    ''' </summary>
    Public Sub Define_Grid_Header_Invoice_Item_Detail(ByVal fg1 As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Reused at the end as the index of each column that gets the five-decimal format.
        Dim I As Short


        With fg1
            ' Setting the count to 1 keeps only column 0, so a second call rebuilds the columns
            ' instead of adding duplicates.
            .Cols.Count = 1
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .Cols.Count = 1
            ' Each block grows the count by one and then sets up the new last column at Cols.Count
            ' - 1. After this line the count is 2, so the block below sets up column 1.
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Name"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Name"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            ' Only Name, Qty, Rate, Amount and Name_Display get an explicit width; every other
            ' column keeps the grid's default width.
            .Cols(.Cols.Count - 1).Width = 90
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Qty"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Qty"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            .Cols(.Cols.Count - 1).Width = 42
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Rate"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Rate"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            .Cols(.Cols.Count - 1).Width = 42
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Amount"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Amount"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            .Cols(.Cols.Count - 1).Width = 50
            .Cols.Count += 1
            ' KOTNO has no width set, and from the next column on AllowSorting is no longer turned
            ' off, so those columns keep the grid's default sorting setting.
            .Cols(.Cols.Count - 1).Name = "KOTNO"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "KOTNO"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False


            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Punch D.Time"
            .Cols(.Cols.Count - 1).DataType = GetType(System.DateTime)
            .Cols(.Cols.Count - 1).Caption = "Punch D.T."
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            ' Shows day, abbreviated month, four-digit year and a 12-hour time with seconds and an
            ' AM/PM marker.
            .Cols(.Cols.Count - 1).Style.Format = "dd-MMM-yyyy hh:mm:ss tt"

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Code"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Code"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "userID"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "User ID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "UserName"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "UserName"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "StationID"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "Station ID"
            .Cols(.Cols.Count - 1).AllowEditing = False


            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "StationNAME"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Station NAME"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "BAR_CODE_NON_BAR_CODE"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Item Type"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "SERVICE_PROVIDER_NAME"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Service Provider Name"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "SERVICE_PROVIDER_ID"
            .Cols(.Cols.Count - 1).DataType = GetType(Integer)
            .Cols(.Cols.Count - 1).Caption = "Service Provider ID"
            .Cols(.Cols.Count - 1).AllowEditing = False


            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Service_Provider_Require"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Service Provider Require"
            .Cols(.Cols.Count - 1).AllowEditing = False


            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "ItemID"
            .Cols(.Cols.Count - 1).DataType = GetType(Integer)
            .Cols(.Cols.Count - 1).Caption = "ItemID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "StepNo"
            .Cols(.Cols.Count - 1).DataType = GetType(Long)
            .Cols(.Cols.Count - 1).Caption = "StepNo"
            .Cols(.Cols.Count - 1).AllowEditing = False
            ' StepNo is the only column that is always hidden.
            .Cols(.Cols.Count - 1).Visible = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "ComboID"
            .Cols(.Cols.Count - 1).DataType = GetType(Long)
            .Cols(.Cols.Count - 1).Caption = "ComboID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "IMEI_Req"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "IMEI Req."
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "IMEI1_NO"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "IMEI 1"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "IMEI2_NO"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "IMEI 2"
            .Cols(.Cols.Count - 1).AllowEditing = False


            ' The IMEI columns are created even when the flag is off and are only hidden, so name
            ' lookups and row layouts that include them still work either way.
            If General_Variables.M_IMEI_REQUIRED = False Then
                .Cols(.Cols.IndexOf("IMEI_Req")).Visible = False
                .Cols(.Cols.IndexOf("IMEI1_NO")).Visible = False
                .Cols(.Cols.IndexOf("IMEI2_NO")).Visible = False
            End If
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Item_Return_Remark"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Item Return Remark"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Unique_ID"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Unique_ID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Rate_WOT"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Rate W/O Tax"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            ' TAX1_RAmt and TAX2_RAmt share the caption "TAX Rate", so code can tell them apart
            ' only by Name.
            .Cols(.Cols.Count - 1).Name = "TAX1_RAmt"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "TAX Rate"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "TAX2_RAmt"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "TAX Rate"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Rate_WTT"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Rate W/T Tax"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "TAX_Price_Mode"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "TAX Calc Mode"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "TAX1_Per"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Tax1_Per%"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "TAX2_Per"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "Tax2_Per%"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "MC_Per"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "MC_Per%"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "MC_AMT"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "MC_Amt"
            .Cols(.Cols.Count - 1).AllowEditing = False


            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "SC_Per"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "SC_Per%"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "SC_AMT"
            .Cols(.Cols.Count - 1).DataType = GetType(Double)
            .Cols(.Cols.Count - 1).Caption = "SC_Amt"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "PackageRecordID"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "PackageRecordID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "PackageID"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "PackageID"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Name_Display"
            .Cols(.Cols.Count - 1).DataType = GetType(String)
            .Cols(.Cols.Count - 1).Caption = "Entered Name"
            .Cols(.Cols.Count - 1).AllowEditing = False
            .Cols(.Cols.Count - 1).AllowSorting = False
            .Cols(.Cols.Count - 1).Width = 90
            ' Move(1) puts Name_Display at index 1 and pushes Name and every later column one
            ' place right. For example, Name_Display is created at index 37 and ends at 1, Name
            ' goes from 1 to 2, and PackageID goes from 36 to 37. Because of this shift, the
            ' lookups below use names rather than fixed indexes.
            .Cols(.Cols.Count - 1).Move(1)


            ' Record_No and App_ID are added after the move, so they stay at the end as indexes 38
            ' and 39, for 40 columns in all.
            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "Record_No"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "Record_No"
            .Cols(.Cols.Count - 1).AllowEditing = False

            .Cols.Count += 1
            .Cols(.Cols.Count - 1).Name = "App_ID"
            .Cols(.Cols.Count - 1).DataType = GetType(Short)
            .Cols(.Cols.Count - 1).Caption = "AppointmentID"
            .Cols(.Cols.Count - 1).AllowEditing = False


            ' Leaves only row 0, so no data rows remain after the rebuild.
            .Rows.Count = 1

            ' The format assignments below come after this call, so they apply on top of any
            ' format this call may set on the same columns.
            M_Proc_Fg_Beautification(fg1, True)

            ' Only quantity settings of 3 or 4 change the Qty format; any other value leaves Qty
            ' as the previous steps left it.
            If General_Variables.M_Company_Data.Qty_Decimal = 3 Then
                Dim qty_col As Short
                ' IndexOf returns an Integer, which is turned into text and then converted back to
                ' Short. For example, Qty sits at index 3 after the move, giving "3" and then 3.
                qty_col = .Cols.IndexOf("Qty").ToString.Trim
                ' Removes ".00" from the shared group-digit pattern and then appends a
                ' three-decimal ending. If the pattern were "#,##.00", the result would be "#,##"
                ' plus "0.000", giving "#,##0.000".
                Dim StrTmp1 As String = General_Variables.M_Format_Style_Group_Digit.Replace(".00", "")
                .Cols(qty_col).Style.Format = StrTmp1 & "0.000"
            End If
            ' Same as the branch above but with four decimals; the two conditions cannot both be
            ' true, so at most one format is applied.
            If General_Variables.M_Company_Data.Qty_Decimal = 4 Then
                Dim qty_col As Short
                qty_col = .Cols.IndexOf("Qty").ToString.Trim
                Dim StrTmp1 As String = General_Variables.M_Format_Style_Group_Digit.Replace(".00", "")
                .Cols(qty_col).Style.Format = StrTmp1 & "0.0000"
            End If
            ' With three rate decimals, Rate and Amount get the plain "0.000" pattern. Unlike Qty,
            ' this pattern has no group-digit part, so those columns show no thousands separators.
            If General_Variables.M_Company_Data.Rate_Decimal = 3 Then
                Dim rate_col As Short
                Dim amount_col As Short
                rate_col = .Cols.IndexOf("Rate").ToString.Trim
                .Cols(rate_col).Style.Format = "0.000"
                amount_col = .Cols.IndexOf("Amount").ToString.Trim
                .Cols(amount_col).Style.Format = "0.000"
            End If

            ' These four columns always show five decimals, whatever the company settings are.
            I = .Cols.IndexOf("Rate_WOT").ToString.Trim
            .Cols(I).Style.Format = "0.00000"
            I = .Cols.IndexOf("Rate_WTT").ToString.Trim
            .Cols(I).Style.Format = "0.00000"
            I = .Cols.IndexOf("TAX1_RAmt").ToString.Trim
            .Cols(I).Style.Format = "0.00000"
            I = .Cols.IndexOf("TAX2_RAmt").ToString.Trim
            .Cols(I).Style.Format = "0.00000"
        End With

    End Sub

End Module
