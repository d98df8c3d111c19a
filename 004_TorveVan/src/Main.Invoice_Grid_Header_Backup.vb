' Builds the read-only column layout of an invoice item detail grid on a C1FlexGrid passed in by
' the caller. The grid is first cut back to a single column. Each column is then appended by
' raising Cols.Count and configuring the new last column at index Count - 1, so the order of the
' blocks is the order on screen. Once all columns exist, the data rows are cleared, a shared
' styling routine runs, and number formats are chosen from the company's quantity and rate decimal
' settings. Later steps find columns through Cols.IndexOf by Name, so those name strings must
' match exactly.
Imports C1.Win.C1FlexGrid
Imports System
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Module Main
    ''' <summary>
    ''' Every column is created with AllowEditing off, so the grid only displays values. Rows.Count
    ''' is reset to 1 near the end, so any data rows filled before this call are dropped.
    ''' </summary>
    Public Sub Define_Grid_Header_Invoice_Item_Detail_Backup02June21(ByVal fg1 As C1FlexGrid)

        ' Dropping to one column discards every previously defined column and its settings.
        ' Calling this again on the same grid therefore rebuilds the layout from scratch instead
        ' of appending a second set.
        fg1.Cols.Count = 1
        ' This stops the user from dragging columns or rows to new positions, which keeps the
        ' visual order matching the order of the blocks below.
        fg1.AllowDragging = AllowDraggingEnum.None

        fg1.Cols.Count = 1

        ' Every column uses the same pattern: raising Count appends one column, and Count - 1 is
        ' then its index. For this first one, Count goes from 1 to 2 and the settings land on
        ' index 1.
        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Name"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Name"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        ' Sorting is switched off only on the first six columns added, Name through Punch D.Time.
        ' The later columns leave AllowSorting at the grid's default.
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False
        ' Only Name, Qty, Rate and Amount get explicit widths (90, 42, 42 and 50). All later
        ' columns keep the grid's default width.
        fg1.Cols(fg1.Cols.Count - 1).Width = 90

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Qty"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Qty"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False
        fg1.Cols(fg1.Cols.Count - 1).Width = 42

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Rate"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Rate"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False
        fg1.Cols(fg1.Cols.Count - 1).Width = 42

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Amount"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Amount"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False
        fg1.Cols(fg1.Cols.Count - 1).Width = 50

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "KOTNO"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "KOTNO"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False


        fg1.Cols.Count += 1
        ' The Name keeps its space and dot and differs from the caption, so an IndexOf lookup must
        ' use "Punch D.Time", not "Punch D.T.".
        fg1.Cols(fg1.Cols.Count - 1).Name = "Punch D.Time"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Date)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Punch D.T."
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        fg1.Cols(fg1.Cols.Count - 1).AllowSorting = False
        ' Shows the day, a three-letter month, a four-digit year and a 24-hour time down to
        ' seconds.
        fg1.Cols(fg1.Cols.Count - 1).Style.Format = "dd-MMM-yyyy HH:mm:ss"

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Code"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Code"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "userID"
        ' Int16 holds values from -32768 to 32767. The same type is used for StationID,
        ' PackageRecordID and PackageID, while SERVICE_PROVIDER_ID and ItemID use Integer and
        ' StepNo and ComboID use Long.
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Int16)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "User ID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "UserName"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "UserName"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "StationID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Int16)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Station ID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "StationNAME"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Station NAME"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False


        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "BAR_CODE_NON_BAR_CODE"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Item Type"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False


        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "SERVICE_PROVIDER_NAME"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Service Provider Name"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "SERVICE_PROVIDER_ID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Integer)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Service Provider ID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Service_Provider_Require"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Service Provider Require"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False


        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "ItemID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Integer)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "ItemID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "StepNo"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Long)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "StepNo"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False
        ' StepNo is the only column hidden unconditionally. It still exists and can be found by
        ' name, so its cells can carry values that are never shown.
        fg1.Cols(fg1.Cols.Count - 1).Visible = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "ComboID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Long)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "ComboID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "IMEI_Req"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "IMEI Req."
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "IMEI1_NO"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "IMEI 1"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "IMEI2_NO"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "IMEI 2"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        ' This check has to come after the three IMEI columns are added, because IndexOf only
        ' finds columns that already exist. When M_IMEI_REQUIRED is True, the columns keep their
        ' default visibility.
        If M_IMEI_REQUIRED = False Then
            fg1.Cols(fg1.Cols.IndexOf("IMEI_Req")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("IMEI1_NO")).Visible = False
            fg1.Cols(fg1.Cols.IndexOf("IMEI2_NO")).Visible = False
        End If


        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Item_Return_Remark"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Item Return Remark"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Unique_ID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Unique_ID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Rate_WOT"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Rate W/O Tax"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "TAX1_RAmt"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "TAX Rate"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        ' TAX1_RAmt and this column share the caption "TAX Rate", so on screen only their position
        ' tells them apart. Code has to distinguish them by Name.
        fg1.Cols(fg1.Cols.Count - 1).Name = "TAX2_RAmt"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "TAX Rate"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False


        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "Rate_WTT"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Rate W/T Tax"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "TAX_Price_Mode"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(String)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "TAX Calc Mode"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "TAX1_Per"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Tax1_Per%"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "TAX2_Per"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "Tax2_Per%"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "MC_Per"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "MC_Per%"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "MC_AMT"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "MC_Amt"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "SC_Per"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "SC_Per%"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "SC_AMT"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(System.Double)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "SC_Amt"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "PackageRecordID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Int16)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "PackageRecordID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        fg1.Cols.Count += 1
        fg1.Cols(fg1.Cols.Count - 1).Name = "PackageID"
        fg1.Cols(fg1.Cols.Count - 1).DataType = GetType(Int16)
        fg1.Cols(fg1.Cols.Count - 1).Caption = "PackageID"
        fg1.Cols(fg1.Cols.Count - 1).AllowEditing() = False

        ' Leaves only row 0, the header row that shows the captions. Any data rows left from an
        ' earlier use of the grid are removed.
        fg1.Rows.Count = 1

        ' Called after all columns exist and before the format assignments below. Any Style.Format
        ' set afterwards replaces what this call may have put on the same column.
        M_Proc_Fg_Beautification(fg1, True)

        ' Qty keeps its earlier format unless Qty_Decimal is exactly 3 or 4, and the two checks
        ' cannot both be true. Every ".00" is stripped from the group-digit pattern before the
        ' decimal part is appended. If the pattern were "#,##.00", it would become "#,##", and the
        ' final format would be "#,##0.000".
        If M_Company_Data.Qty_Decimal = 3 Then
            ' IndexOf returns an Integer. The ToString.Trim round trip produces a String that is
            ' implicitly converted back to Int16, leaving the same index: Qty is at 2, which
            ' becomes "2" and then 2 again.
            Dim Qty_col As Int16 = fg1.Cols.IndexOf("Qty").ToString.Trim
            Dim str_Dec As String = M_Format_Style_Group_Digit.Replace(".00", "")
            fg1.Cols(Qty_col).Style.Format = str_Dec & "0.000"
        End If
        If M_Company_Data.Qty_Decimal = 4 Then
            Dim Qty_col As Int16 = fg1.Cols.IndexOf("Qty").ToString.Trim
            Dim str_Dec As String = M_Format_Style_Group_Digit.Replace(".00", "")
            fg1.Cols(Qty_col).Style.Format = str_Dec & "0.0000"
        End If
        ' Rate and Amount, at indexes 3 and 4, get a plain three-decimal format without the
        ' group-digit prefix used for Qty. For example, 1234.5 shows as 1234.500. For any other
        ' Rate_Decimal value they keep their earlier format.
        If M_Company_Data.Rate_Decimal = 3 Then
            Dim Rate_col As Int16 = fg1.Cols.IndexOf("Rate").ToString.Trim
            fg1.Cols(Rate_col).Style.Format = "0.000"
            Dim Amount_col As Int16 = fg1.Cols.IndexOf("Amount").ToString.Trim
            fg1.Cols(Amount_col).Style.Format = "0.000"
        End If
        ' These four columns always get five decimals, regardless of the company settings. Because
        ' each "0" placeholder keeps trailing zeros, 18.25 shows as 18.25000.
        Dim Rate_WOT_Col As Int16 = fg1.Cols.IndexOf("Rate_WOT").ToString.Trim
        fg1.Cols(Rate_WOT_Col).Style.Format = "0.00000"
        Dim Rate_WTT_Col As Int16 = fg1.Cols.IndexOf("Rate_WTT").ToString.Trim
        fg1.Cols(Rate_WTT_Col).Style.Format = "0.00000"
        Dim TAX1_RAmt_Col As Int16 = fg1.Cols.IndexOf("TAX1_RAmt").ToString.Trim
        fg1.Cols(TAX1_RAmt_Col).Style.Format = "0.00000"
        Dim TAX2_RAmt_Col As Int16 = fg1.Cols.IndexOf("TAX2_RAmt").ToString.Trim
        fg1.Cols(TAX2_RAmt_Col).Style.Format = "0.00000"


    End Sub

End Module
