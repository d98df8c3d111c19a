' Helpers for printing invoices and filling lookup combo boxes. M_Proc_Print_Invoice_02 and
' M_Proc_Print_Invoice_03 both read a bill-format design table, where each row is keyed by F_NAME.
' The first copies a field's font, colour, alignment and position into the caller's ByRef
' variables. The second works out the text to print for one design row, using the first row of the
' invoice DataSet. M_Proc_Fill_Combo_Box turns a keyword into a Code/NAME query or a fixed list
' and binds the result to a standard or C1 combo. Add_Trim builds the trimming expression used in
' those queries, switching syntax on M_MS_Access_Database.
Imports System.Drawing.Printing
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports System.Data.SqlClient
Imports VelriTia.VelriTiaClass
Imports DormeFenLib001.DormeFen_Special_Functions
Imports DormeFen_CrystalReports_Variables
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Design
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports C1.Win.C1List
Imports System.Data.SqlClient.SqlConnection

Partial Module Main

    ''' <summary>
    ''' Scans the first table of x_Ds for the row whose trimmed F_NAME equals X_Filed_Name, then
    ''' writes that row's caption, font, brush, alignment and coordinates back through the ByRef
    ''' arguments. If no row matches, none of the caller's variables are changed, so the caller
    ''' keeps whatever font and position it passed in.
    ''' </summary>
    Private Sub M_Proc_Print_Invoice_02(ByVal x_Ds As DataSet, ByVal X_Filed_Name As String, ByRef X_Font As Drawing.Font, ByRef X_top As Double, ByRef x_left As Double, ByRef X_Font_Color As Drawing.Brush, ByRef X_Font_Direction As StringFormat, Optional ByRef X_Text_Caption As String = "")
        Dim X_Font_name As String = "Arial"
        Dim X_Font_Size As Single = 11
        Dim X_Font_Style As FontStyle = FontStyle.Regular
        For X_loop As Int16 = 0 To x_Ds.Tables(0).Rows.Count - 1
            If x_Ds.Tables(0).Rows(X_loop).Item("F_NAME").ToString.Trim = X_Filed_Name.Trim Then
                X_Text_Caption = x_Ds.Tables(0).Rows(X_loop).Item("F_TEXT").ToString.Trim
                X_Font_name = x_Ds.Tables(0).Rows(X_loop).Item("F_FONT_NAME").ToString.Trim()
                ' The text is converted implicitly to Single, so "11.5" becomes 11.5; a blank or
                ' non-numeric size throws instead of falling back to 11.
                X_Font_Size = x_Ds.Tables(0).Rows(X_loop).Item("F_FONT_SIZE").ToString.Trim

                ' The comparison is exact and untrimmed, so only "Right" sets right-to-left. Any
                ' other value sets FormatFlags to 0, which also clears any other flags on the
                ' caller's StringFormat, because that object is changed in place.
                If x_Ds.Tables(0).Rows(X_loop).Item("F_FONT_ALIGN").ToString = "Right" Then
                    X_Font_Direction.FormatFlags = StringFormatFlags.DirectionRightToLeft
                Else
                    X_Font_Direction.FormatFlags = 0
                End If
                ' Matches the text form of a boolean column, such as "True" from a bit field;
                ' anything else gives regular weight.
                If x_Ds.Tables(0).Rows(X_loop).Item("F_FONT_BOLD_Y_N").ToString.Trim = "True" Then
                    X_Font_Style = FontStyle.Bold
                Else
                    X_Font_Style = FontStyle.Regular
                End If
                ' F_FONT_COLOR must be a colour name such as "Black" or "Red", because
                ' Color.FromName looks colours up by name rather than parsing numeric values.
                Dim X_SolidBrushColor As Brush = New SolidBrush(Drawing.Color.FromName(x_Ds.Tables(0).Rows(X_loop).Item("F_FONT_COLOR").ToString.Trim()))
                X_Font = New Font(X_Font_name, X_Font_Size, X_Font_Style)

                ' F_LEFT and F_TOP are stored as text and converted implicitly to Double, so a
                ' non-numeric value throws here.
                x_left = x_Ds.Tables(0).Rows(X_loop).Item("F_LEFT").ToString.Trim
                X_top = x_Ds.Tables(0).Rows(X_loop).Item("F_TOP").ToString.Trim

                X_Font_Color = X_SolidBrushColor
                ' The first matching row wins, and later rows with the same F_NAME are ignored.
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns the text to print for design row t. The checks are separate Ifs, not ElseIf, so a
    ''' later match overwrites an earlier one, and a name that matches nothing returns "". Every
    ''' invoice value comes from row 0, so the invoice table must contain at least one row.
    ''' </summary>
    Private Function M_Proc_Print_Invoice_03(ByVal X_DS_FI_BILL_FORMAT_DESIGN As DataSet, ByVal X_Ds_invoice As DataSet, ByVal t As Short) As String
        M_Proc_Print_Invoice_03 = ""
        Dim X_DS As New DataSet
        Dim X_SQL_Command As String = ""
        Dim X_ERROR As String = ""

        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_REMARK" Then
            M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("bill_note").ToString.Trim
        End If
        ' These are fixed labels, so the design row's own F_TEXT is printed rather than any
        ' invoice value.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_DATE" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE1" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE2" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE3" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE4" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_CO_LINE5" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_INVOICE_TITLE" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_NO" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_LINE1" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_MODE" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_KOT_NO" Then
            M_Proc_Print_Invoice_03 = X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_TEXT").ToString.Trim
        End If
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_BILL_DATE_VALUE" Or X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_Bill_No_Value" Then
            ' The pattern gives day, abbreviated month, four-digit year and 12-hour time with
            ' AM/PM. For Txt_Bill_No_Value this result is always replaced by the next block, so
            ' only TXT_BILL_DATE_VALUE keeps the date.
            M_Proc_Print_Invoice_03 = Format(X_Ds_invoice.Tables(0).Rows(0).Item("REF_DATE"), "dd-MMM-yyyy hh:mm tt")
        End If
        ' Bill number priority: REF_NO first, then ref_no_with_ps whenever it is non-blank.
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_Bill_No_Value" Then
            M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("REF_NO").ToString.Trim()
            If X_Ds_invoice.Tables(0).Rows(0).Item("ref_no_with_ps").ToString.Trim <> "" Then
                M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("ref_no_with_ps").ToString.Trim()
            End If
            ' When the company tag equals this literal, ref_no_with_ps is used even if it is
            ' blank, so the printed bill number can come out empty.
            If M_Company_Data.Tag = "PIND DA DHABA" Then
                M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("ref_no_with_ps").ToString.Trim()
            End If
        End If
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "Txt_KOT_No_Value" Then
            M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("KOTNO").ToString.Trim
        End If
        ' For OrderType 1 the mode value is built from the table number, its table group name in
        ' brackets and the PAX count when it is above 1. For example, D_C_P_REF_NO "T5", group
        ' "Garden" and PAX 4 give "T5 (Garden) PAX:4".
        If X_DS_FI_BILL_FORMAT_DESIGN.Tables(0).Rows(t).Item("F_NAME").ToString.Trim = "TXT_MODE_VALUE" Then

            If X_Ds_invoice.Tables(0).Rows(0).Item("OrderType") = 1 Then
                M_Proc_Print_Invoice_03 = X_Ds_invoice.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim
            End If
            If X_Ds_invoice.Tables(0).Rows(0).Item("OrderType") = 1 Then
                ' The table number is placed in the SQL literal with single quotes doubled, so a
                ' number containing a quote does not break the string.
                X_SQL_Command = "SELECT   (SELECT top 1 TABLE_GRP_NAME FROM FI_TABLE_GROUP_MASTER WHERE TABLE_GRP_CD=A.TABLE_GRP_CD)  FROM FI_Table_Master A WHERE Table_no='" & X_Ds_invoice.Tables(0).Rows(0).Item("D_C_P_REF_NO").ToString.Trim.Replace("'", "''") & "'"
                X_DS = GetDataSet(X_SQL_Command, X_ERROR, "", True)
                ' If X_ERROR comes back non-empty, or the table is not found, the result stays as
                ' the bare table number, with no group or PAX.
                If X_ERROR.Trim = "" Then
                    If X_DS.Tables(0).Rows.Count > 0 Then
                        M_Proc_Print_Invoice_03 = M_Proc_Print_Invoice_03 & " (" & X_DS.Tables(0).Rows(0).Item(0).ToString.Trim & ")"
                        ' Val turns blank or non-numeric PAX into 0, so the PAX suffix is left
                        ' off; a party of exactly 1 is also not shown.
                        If Val(X_Ds_invoice.Tables(0).Rows(0).Item("PAX").ToString.Trim) > 1 Then
                            M_Proc_Print_Invoice_03 = M_Proc_Print_Invoice_03 & " PAX:" & X_Ds_invoice.Tables(0).Rows(0).Item("PAX").ToString.Trim
                        End If
                    End If
                End If
            Else
                If M_Proc_Print_Invoice_03.Trim <> "" Then
                    M_Proc_Print_Invoice_03 = M_Proc_Print_Invoice_03 & "  " & M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0).Item("OrderType"))
                Else
                    ' For any other order type, the result is the text
                    ' M_Proc_Mode_Type_Select_String returns for OrderType.
                    M_Proc_Print_Invoice_03 = M_Proc_Print_Invoice_03 & M_Proc_Mode_Type_Select_String(X_Ds_invoice.Tables(0).Rows(0).Item("OrderType"))
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Fills a combo from a keyword, matched after trimming and upper-casing, so "fi_loc_master "
    ''' also works. Most keywords build a query returning Code then NAME. PRINTERS,
    ''' ACTIVE_INACTIVE_ALL, REPORT_FORMAT_OPTIONS and TYPE_OF_SEARCH load fixed lists instead. Any
    ''' unrecognised text is run as SQL unchanged. Query results are bound only to X_Combo, never to
    ''' X_Combo_C1.
    ''' </summary>
    Public Sub M_Proc_Fill_Combo_Box(ByVal X_Str_SQL As String _
                               , ByVal X_Combo As System.Windows.Forms.ComboBox _
                               , ByVal X_ComboBoxStyle As Integer _
                               , ByVal X_Combo_C1 As C1.Win.C1List.C1Combo)

        Dim X_DS As New DataSet
        Dim X_Data As String = ""
        Dim X_SQL_Command As String = ""
        Dim X_ERROR As String
        ' X_ComboBoxStyle is an Integer converted implicitly to ComboBoxStyle, so it must hold a
        ' valid enum value.
        If X_Combo IsNot Nothing Then X_Combo.DropDownStyle = X_ComboBoxStyle

        If X_Str_SQL.Trim.ToUpper = "REFNORECORD_DO" Then
            ' Document_Type selects which transaction types are listed; Type becomes the value and
            ' the trimmed Trancation_Type the display text.
            X_SQL_Command = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME]" _
                          & " from RefNoRecord where Document_Type='Delivery Order' ORDER BY Trancation_Type"
        End If
        If X_Str_SQL.Trim.ToUpper = "REFNORECORD_PURCHASE" Then
            X_SQL_Command = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME]" _
                          & " from RefNoRecord where Document_Type='Purchase' ORDER BY Trancation_Type"
        End If

        If X_Str_SQL.Trim.ToUpper = "REFNORECORD_PURCHASE_RETURN" Then
            X_SQL_Command = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME]" _
                          & " from RefNoRecord where Document_Type='Purchase Return' ORDER BY Trancation_Type"
        End If
        ' The UNION adds one 'NA' entry with Code '0', and UNION removes duplicate rows. The
        ' second SELECT only returns rows while at least one driver is not named NA, so an empty
        ' table, or one holding only NA, gets no NA entry.
        If X_Str_SQL.Trim.ToUpper = "FI_DRIVER_MASTER" Then
            X_SQL_Command = " select Code," & Add_Trim("Driver_Name") & " as [NAME]" _
                           & " from FI_Driver_Master where Active_InActive='Active' "

            X_SQL_Command = X_SQL_Command & " union "
            X_SQL_Command = X_SQL_Command & " SELECT '0' AS [Code],'NA' AS [NAME] "
            X_SQL_Command = X_SQL_Command & " FROM FI_Driver_Master "
            X_SQL_Command = X_SQL_Command & " WHERE Driver_Name<>'NA'"
            X_SQL_Command = X_SQL_Command & " ORDER BY [Name]"
        End If
        If X_Str_SQL.Trim.ToUpper = "FI_LOC_MASTER" Then
            ' GROUP_YN='N' keeps only leaf locations, leaving out group headings.
            X_SQL_Command = " select lOC_CODE AS [Code]," & Add_Trim("LOC_SNAME") & " as [NAME]" _
                           & " from FI_LOC_Master WHERE GROUP_YN='N' "

            X_SQL_Command = X_SQL_Command & " ORDER BY [NAME]"
        End If
        If X_Str_SQL.Trim.ToUpper = "FI_FOOD_DEPT" Then
            X_SQL_Command = " select Food_Dept_Code AS [Code]," & Add_Trim("Food_Dept_Name") & " as [NAME]" _
                           & " from FI_FOOD_DEPT WHERE Status='Active' "

            X_SQL_Command = X_SQL_Command & " ORDER BY [NAME]"
        End If
        If X_Str_SQL.Trim.ToUpper = "FI_ZONE_MASTER" Then
            ' Same NA-row pattern as the driver list, keyed on ZONE_NAME.
            X_SQL_Command = " select ZONE_CD as [Code]," & Add_Trim("ZONE_NAME") & " as [NAME]" _
                           & " from FI_ZONE_MASTER where Status='Active' "


            X_SQL_Command = X_SQL_Command & " union "
            X_SQL_Command = X_SQL_Command & " SELECT '0' AS [Code],'NA' AS [NAME] "
            X_SQL_Command = X_SQL_Command & " FROM FI_ZONE_MASTER "
            X_SQL_Command = X_SQL_Command & " WHERE ZONE_NAME<>'NA'"
            X_SQL_Command = X_SQL_Command & " ORDER BY [Name]"
        End If
        If X_Str_SQL.Trim.ToUpper = "REFNORECORD_SALE" Then
            X_SQL_Command = " select Type AS [Code]," & Add_Trim("Trancation_Type") & " as [NAME]" _
                          & " from RefNoRecord where Document_Type='Sale' ORDER BY Trancation_Type"
        End If
        If X_Str_SQL.Trim.ToUpper = "LOC_MASTER" Then
            ' Add_Trim trims its argument before wrapping it, so the leading space in " LOC_SNAME"
            ' is dropped from the expression.
            X_SQL_Command = " select " _
                          & Add_Trim("LOC_CODE") & " AS [Code]," & Add_Trim(" LOC_SNAME") & " as [NAME] "
            X_SQL_Command = X_SQL_Command & " from LOC_MASTER where GROUP_YN='N' ORDER BY LOC_SNAME"
        End If
        If X_Str_SQL.Trim.ToUpper = "PTMAST_DEBTOR" Then
            ' Active_InActive <> 'I' alone would drop NULL rows, because a comparison with NULL is
            ' not true; the IS NULL test keeps parties whose status was never set.
            X_SQL_Command = " select PARTY_CD AS [Code]," & Add_Trim("PARTY_NM") & " as [NAME] " _
                          & " from PTMAST where ACC_TYPE='DEBITOR' AND (Active_InActive <>'I' or Active_InActive is  null) ORDER BY PARTY_NM"
        End If

        If X_Str_SQL.Trim.ToUpper = "PTMAST_CREDITOR" Then
            X_SQL_Command = " select PARTY_CD AS [Code]," & Add_Trim("PARTY_NM") & " as [NAME] " _
                          & " from PTMAST where ACC_TYPE='CREDITOR' AND (Active_InActive <>'I' or Active_InActive is  null) ORDER BY PARTY_NM"
        End If

        If X_Str_SQL.Trim.ToUpper = "ZONE_MASTER" Then
            X_SQL_Command = " select ZONE_CD AS [Code]," & Add_Trim("ZONE_NAME") & " as [NAME] " _
                          & " from FI_ZONE_MASTER where Status='Active' ORDER BY ZONE_NAME"
        End If

        If X_Str_SQL.Trim.ToUpper = "PTMAST_SALE" Then
            ' Lists vendor-type accounts whose level_text contains 00030, leaving out any whose
            ' description contains RETURN.
            X_SQL_Command = "select B.ACC_CODE as [Code]," & Add_Trim("acc_code_desc") & " as [Name]" _
                          & " from acccoderela a, acccodemast b " _
                          & " where a.acc_code = b.acc_code and  " _
                          & " a.level_text like '%00030%'   and  " _
                          & " TYPE_GROUP_VENDOR='V'"
            X_SQL_Command = X_SQL_Command & " AND ACC_CODE_DESC NOT LIKE '%RETURN%'"
        End If

        If X_Str_SQL.Trim.ToUpper = "PURCHASE_DEBIT_TO" Then
            ' PURCHASE_DEBIT_TO and PURCHASE_CREDIT_TO share the 00032 level filter and differ
            ' only in the RETURN test. Debit takes accounts without RETURN in the description, and
            ' credit takes those with it.
            X_SQL_Command = "select B.ACC_CODE as [Code]," & Add_Trim("acc_code_desc") & " as [Name]" _
                          & " from acccoderela a, acccodemast b " _
                          & " where a.acc_code = b.acc_code and  " _
                          & " a.level_text like '%00032%'   and  " _
                          & " TYPE_GROUP_VENDOR='V'"
            X_SQL_Command = X_SQL_Command & " AND ACC_CODE_DESC NOT LIKE '%RETURN%'"
        End If
        If X_Str_SQL.Trim.ToUpper = "PURCHASE_CREDIT_TO" Then
            X_SQL_Command = "select B.ACC_CODE as [Code]," & Add_Trim("acc_code_desc") & " as [Name]" _
                          & " from acccoderela a, acccodemast b " _
                          & " where a.acc_code = b.acc_code and  " _
                          & " a.level_text like '%00032%'   and  " _
                          & " TYPE_GROUP_VENDOR='V'"
            X_SQL_Command = X_SQL_Command & " AND ACC_CODE_DESC LIKE '%RETURN%'"
        End If

        If X_Str_SQL.Trim.ToUpper = "CURRENCYMAST" Then
            ' Code is the conversion factor, not an identifier, so the combo's SelectedValue gives
            ' the rate directly.
            X_SQL_Command = "select Conv_Factor as [Code]," & Add_Trim("Currency_Short_Name") & " as [Name] " _
                          & " from CurrencyMast" _
                          & " order by Currency_Short_Name"
        End If
        If X_Str_SQL.Trim.ToUpper = "TBL_BRANCH_MASTER" Then
            X_SQL_Command = " select BRANCH_CODE as [Code]," & Add_Trim("BRANCH_SNAME") & " as [Name] " _
                          & " from TBL_BRANCH_MASTER where GROUP_YN<> 'Y'" _
                          & " order by BRANCH_SNAME"
        End If

        If X_Str_SQL.Trim.ToUpper = "COSTCENTER_MASTER" Then
            X_SQL_Command = " select COST_CODE as [Code]," & Add_Trim("COST_NAME") & " as [Name] " _
                          & " from COSTCENTER_MASTER where GROUP_YN<> 'Y'" _
                          & " order by COST_NAME"
        End If

        If X_Str_SQL.Trim.ToUpper = "CASH_AND_BANK_ACCOUNT" Then
            ' Cash and bank accounts are parties linked through ACCCODERELA to a level_text
            ' containing 00010, with the same active-status test as the party lists.
            X_SQL_Command = " select PARTY_CD AS [Code]," & Add_Trim("PARTY_NM") & " as [NAME] " _
                          & " from PTMAST A,ACCCODERELA B  where A.PARTY_CD=B.ACC_CODE AND B.LEVEL_TEXT LIKE '%00010%'  AND (Active_InActive <>'I' or Active_InActive is  null) ORDER BY PARTY_NM"
        End If
        ' Printer names are appended to X_Combo without clearing existing items. This path needs
        ' X_Combo to be non-Nothing, and it skips everything in the Else branch, including
        ' binding.
        If X_Str_SQL.Trim.ToUpper = "PRINTERS" Then
            For Each X_Str As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                X_Combo.Items.Add(X_Str)
            Next
        Else
            If X_Str_SQL.Trim.ToUpper = "FI_GRP_MASTER" Then
                X_SQL_Command = "SELECT " & Add_Trim("GRP_CD") & " AS [Code],"
                X_SQL_Command = X_SQL_Command & Add_Trim("GRP_SNAME") & " AS [NAME] "
                X_SQL_Command = X_SQL_Command & " FROM FI_GRP_MASTER "
                X_SQL_Command = X_SQL_Command & " ORDER BY GRP_SNAME"
            End If
            If X_Str_SQL.Trim.ToUpper = "FI_GRP_MASTER_WITH_NA" Then
                X_SQL_Command = "SELECT " & Add_Trim("GRP_CD") & " AS [Code],"
                X_SQL_Command = X_SQL_Command & Add_Trim("GRP_SNAME") & " AS [NAME] "
                X_SQL_Command = X_SQL_Command & " FROM FI_GRP_MASTER "
                ' GRP_CD '00001' is left out of the real rows. The second SELECT has no filter, so
                ' the NA row appears whenever FI_GRP_MASTER has any row at all.
                X_SQL_Command = X_SQL_Command & " where GRP_CD<>'00001' "

                X_SQL_Command = X_SQL_Command & " UNION "
                X_SQL_Command = X_SQL_Command & " SELECT '0' AS [Code],'NA' AS [NAME] "
                X_SQL_Command = X_SQL_Command & " FROM FI_GRP_MASTER "
                X_SQL_Command = X_SQL_Command & " ORDER BY NAME"
            End If
            If X_Str_SQL.Trim.ToUpper = "KITCHEN_MASTER" Then
                ' The value is kitchen_no and the display is Printer_Name, but the rows are
                ' ordered by Kitchen_Name.
                X_SQL_Command = "SELECT " & Add_Trim("kitchen_no") & " AS [Code],"
                X_SQL_Command = X_SQL_Command & Add_Trim("Printer_Name") & " AS [NAME] "
                X_SQL_Command = X_SQL_Command & " FROM Kitchen_Master "
                X_SQL_Command = X_SQL_Command & " ORDER BY Kitchen_Name"
            End If
            If X_Str_SQL.Trim.ToUpper = "KD_MASTER" Then
                ' X_SQL_Command is still empty here, because only one keyword can match, so the
                ' appended query stands alone; its columns are not passed through Add_Trim.
                X_SQL_Command = X_SQL_Command & " Select kd_no as [Code],kd_name as[Name] from FI_Android_KD order by kd_name"
            End If
            If X_Str_SQL.Trim.ToUpper = "KITCHEN_NAME" Then
                X_SQL_Command = "SELECT " & Add_Trim("kitchen_no") & " AS [Code],"
                X_SQL_Command = X_SQL_Command & Add_Trim("Kitchen_Name") & " AS [NAME] "
                X_SQL_Command = X_SQL_Command & " FROM Kitchen_Master "
                X_SQL_Command = X_SQL_Command & " ORDER BY Kitchen_Name"
            End If
            ' Because this keyword sits in the If half, the query branch below never runs for it.
            ' When X_Combo is Nothing, X_Combo_C1 must be supplied.
            If X_Str_SQL.Trim.ToUpper = "ACTIVE_INACTIVE_ALL" Then
                If X_Combo IsNot Nothing Then
                    X_Combo.Items.Add("Active")
                    X_Combo.Items.Add("InActive")
                    X_Combo.Items.Add("All")
                    X_Combo.Text = "Active"
                Else
                    ' The C1 combo is bound to a one-column DataTable whose single column serves
                    ' as both display and value.
                    X_Combo_C1.ClearItems()
                    Dim X_DT As New DataTable
                    X_DT.Columns.Add("para01")
                    X_DT.Rows.Add(New Object() {"Active"})
                    X_DT.Rows.Add(New Object() {"InActive"})
                    X_DT.Rows.Add(New Object() {"All"})
                    X_Combo_C1.DataSource = X_DT
                    X_Combo_C1.DisplayMember = "para01"
                    X_Combo_C1.ValueMember = "para01"
                    X_Combo_C1.DataMember = "para01"
                    X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                    X_Combo_C1.Text = "Active"
                End If
            Else
                If X_Str_SQL.Trim.ToUpper = "REPORT_FORMAT_OPTIONS" Then
                    If X_Combo IsNot Nothing Then
                        X_Combo.Items.Add("Grid")
                        X_Combo.Items.Add("Report")
                        X_Combo.Items.Add("Excel")
                        X_Combo.Items.Add("Word")
                        X_Combo.Items.Add("PDF")
                        X_Combo.Items.Add("HTML")
                        X_Combo.Items.Add("RichText")
                        X_Combo.Items.Add("Printer")
                        ' Without this exit, control would fall into the TYPE_OF_SEARCH Else
                        ' branch and run "REPORT_FORMAT_OPTIONS" as SQL. It also means a C1 combo
                        ' passed together with X_Combo is left empty.
                        Exit Sub
                    End If
                    If X_Combo_C1 IsNot Nothing Then
                        ' The C1 list differs from the standard one: it has "Print" second and no
                        ' "Printer", and it preselects "Grid".
                        X_Combo_C1.ClearItems()
                        Dim X_DT As New DataTable
                        X_DT.Columns.Add("para01")
                        X_DT.Rows.Add(New Object() {"Grid"})
                        X_DT.Rows.Add(New Object() {"Print"})
                        X_DT.Rows.Add(New Object() {"Report"})
                        X_DT.Rows.Add(New Object() {"Excel"})
                        X_DT.Rows.Add(New Object() {"Word"})
                        X_DT.Rows.Add(New Object() {"PDF"})
                        X_DT.Rows.Add(New Object() {"HTML"})
                        X_DT.Rows.Add(New Object() {"RichText"})
                        X_Combo_C1.DataSource = X_DT
                        X_Combo_C1.DisplayMember = "para01"
                        X_Combo_C1.ValueMember = "para01"
                        X_Combo_C1.DataMember = "para01"
                        X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                        X_Combo_C1.Text = "Grid"
                    End If
                End If

                If X_Str_SQL.Trim.ToUpper = "TYPE_OF_SEARCH" Then
                    ' If both combos are given, both are filled. The standard combo is forced to
                    ' DropDownList whatever X_ComboBoxStyle says.
                    If X_Combo IsNot Nothing Then
                        X_Combo.Items.Add("Straight")
                        X_Combo.Items.Add("Gloable")
                        X_Combo.SelectedIndex = 0
                        X_Combo.DropDownStyle = ComboBoxStyle.DropDownList
                    End If

                    If X_Combo_C1 IsNot Nothing Then
                        X_Combo_C1.ClearItems()
                        Dim X_DT As New DataTable
                        X_DT.Columns.Add("para01")
                        X_DT.Rows.Add(New Object() {"Straight"})
                        X_DT.Rows.Add(New Object() {"Gloable"})
                        X_Combo_C1.DataSource = X_DT
                        X_Combo_C1.DisplayMember = "para01"
                        X_Combo_C1.ValueMember = "para01"
                        X_Combo_C1.DataMember = "para01"
                        X_Combo_C1.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownList
                        X_Combo_C1.Text = "Straight"
                    End If
                Else
                    If X_Combo IsNot Nothing Then
                        ' When no keyword produced a query, the caller's text is treated as a
                        ' complete SQL statement.
                        If X_SQL_Command.Trim = "" Then X_SQL_Command = X_Str_SQL

                        ' X_Data receives any error text. On failure that message is inserted as
                        ' the first item, and nothing is bound.
                        X_DS = GetDataSet(X_SQL_Command, X_Data, "", True)
                        If X_Data.Trim <> "" Then
                            X_Combo.Items.Insert(0, X_Data)
                        Else
                            X_Combo.DropDownStyle = X_ComboBoxStyle
                            ' The query must return at least two columns: column 0 becomes the
                            ' value and column 1 the displayed text, whatever they are named.
                            X_Combo.DataSource = X_DS.Tables(0)
                            X_Combo.ValueMember = X_DS.Tables(0).Columns(0).ColumnName
                            X_Combo.DisplayMember = X_DS.Tables(0).Columns(1).ColumnName
                            X_DS.Dispose()

                        End If
                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Wraps a column name in a trimming expression that suits the database in use. On Access,
    ''' "PARTY_NM" becomes "Trim(PARTY_NM)"; otherwise it becomes "RTrim((ltrim(PARTY_NM)))". X_Para
    ''' is ByRef, so a variable passed in is rewritten too, and passing the same variable again
    ''' would nest the wrapping.
    ''' </summary>
    Function Add_Trim(ByRef X_Para As String) As String
        If M_MS_Access_Database = True Then
            X_Para = "Trim(" & X_Para.Trim & ")"
        Else
            X_Para = "RTrim((ltrim(" & X_Para.Trim & ")))"
        End If
        Return X_Para
    End Function


End Module
