' Builds and posts delivery order (DO) documents for the raw materials used by POS restaurant
' invoices, and saves invoice payments. Generate_DataSet reads the POS location link row, the
' location short name, the party name and each item's description and unit. It assembles a "DO"
' DataSet with a header table, a detail table and two copied consumption tables, and returns it as
' XML. Process_For_Update_POS_Data_In_DO posts that XML through a VelriTia.Transactions object and
' then updates average costs for the new document and for the consumption table.
' M_Proc_Settle_Invoice packs one tender into an FI_Payment row and saves it over a socket on TAB
' stations, or through PrisaTroTrans on other stations.
Imports ThinkSoftLib001
Imports System.Data
Imports ThinkSoftLib001.CLS_ThinkSoft_Connection
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Printing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Reflection
Imports System.Net.Sockets
Imports ThinkSoftLib001.ReportView
Imports PrisaTro.MsgboxThinkhp
Imports PrisaTro.PrisaTroUtility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports ThinkSoftLib001.Cls_ThinkSoft_Runtime_License
Imports ThinkSoftLib001.Cls_ThinkSoft_Runtime_License.ClsDeviceDetails
Imports System.Web
Imports Microsoft.Win32
Imports C1.Win.C1FlexGrid
Imports FPZK4500_Class.FPZKFP
Imports TorveVan.General_Variables
Imports C1.C1Excel
Imports System.Linq
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Module Main

    ''' <summary>
    ''' Returns True with the DO XML in X_Result_XML, or False with an error message in that same
    ''' ByRef string, so callers must check the Boolean before treating the text as XML. X_Table
    ''' must hold rows in its first table and must contain tables named DO_DETAIL, FI_GIISHEAD and
    ''' FI_GIISFTR_RM_CONSUMPTION. Only the first row of each lookup result is used.
    ''' </summary>
    Private Function Generate_DataSet(ByVal X_POS_Loc_Code As String, ByVal X_Ref_Date_ddMMMyyyy As Date, ByVal X_Table As DataSet _
                                                             , ByRef X_Result_XML As String, ByVal XX_Invoice_For As Int64) As Boolean
        Dim Z As String = ""
        Dim x_Description As String = ""
        Dim Temp_String As String = ""

        Dim Ds_DATA As New DataSet("DO")
        Dim Temp_DS As New DataSet
        Dim X_Query As String = ""
        Dim X_ERROR As String = ""
        Dim X_Loc_Snm As String = ""
        Dim X_Item_Desc As String = ""
        Dim X_Unit As String = ""

        Dim X_DS_new As New DataSet
        ' Single quotes are doubled so that a quote inside the POS code cannot end the SQL literal
        ' early. The link row supplies the Ixbevo location, sale template, party, currency and
        ' conversion factor used below.
        X_Query = "SELECT * FROM FI_POS_LOC_TO_IXBEVO_LOC_LINK WHERE Pos_Loc_Code='" & X_POS_Loc_Code.Trim.Replace("'", "''") & "'"
        ' In CLIENT mode lookups go to the server database, and in other modes to the local one.
        ' Each later lookup in this function repeats this split.
        If General_Variables.M_Company_Data.MCB = "CLIENT" Then
            X_DS_new = GetDataSet_SERVER(X_Query, X_ERROR, "", False)
            X_DS_new = GetDataSet_SERVER_NEW(X_Query, X_ERROR, "", False)
        Else
            X_DS_new = GetDataSet_NEW(X_Query, X_ERROR)
        End If
        ' Any error text from the data helper is checked before the row count, and is passed back
        ' to the caller unchanged.
        If X_ERROR.Trim <> "" Then
            X_Result_XML = X_ERROR
            Return False
        Else
            ' With no link row for the POS code, no DO can be built, so the function stops with a
            ' message that names the code.
            If X_DS_new.Tables(0).Rows.Count = 0 Then
                X_Result_XML = "For location Code : " & X_POS_Loc_Code.Trim + " Please check Trans. Template / Record not available at table POS_LOC_TO_IXBEVO_LOC_LINK For POS code: " & X_POS_Loc_Code
                Return False
            Else
                ''*************** Check For Raw Material issue  **************'
                If X_Table.Tables(0).Rows.Count = 0 Then
                    ' Reached when the first table of X_Table has no rows, meaning there is
                    ' nothing to consume, so no DO is produced.
                    X_Result_XML = "Record not available for Raw Material Items......!"
                    Return False
                End If
                '''************* Loc_Code Check ******************'
                X_Query = "select LOC_SNAME from loc_master where loc_code='" & X_DS_new.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim.Replace("'", "''") & "'"
                ' Turns the linked Ixbevo location code into its LOC_SNAME. That short name is
                ' written into every detail row later on.
                If General_Variables.M_Company_Data.MCB = "CLIENT" Then
                    Temp_DS = GetDataSet_SERVER_NEW(X_Query, X_ERROR, "", False)
                Else
                    Temp_DS = GetDataSet_NEW(X_Query, X_ERROR)
                End If
                If X_ERROR.Trim <> "" Then
                    X_Result_XML = X_ERROR
                    Return False
                Else
                    If Temp_DS.Tables(0).Rows.Count = 0 Then
                        X_Result_XML = "Ixbevo Loc Code : " & X_DS_new.Tables(0).Rows(0)("Ixbevo_Loc_Code").ToString.Trim & " not available......!"
                        Return False
                    Else
                        ' Takes the first column of the first row, which is LOC_SNAME because it
                        ' is the only column selected.
                        X_Loc_Snm = Temp_DS.Tables(0).Rows(0)(0).ToString.Trim
                    End If
                End If

                ' Column names become the XML element names produced by GetXml, so renaming a
                ' column changes the document that the posting routine receives. DUE_DATE is typed
                ' DateTime while REF_DATE is a string.
                Dim Dt_DO_Header As New DataTable("DO_HEADER")
                Dim DC As DataColumn
                DC = New DataColumn("DEVICE_ID", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("REQUEST", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("COST_SNAME", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TTYPE_CD", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TYPE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("REF_NO", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("REF_DATE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("DUE_DATE", GetType(System.DateTime))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("PARTY_NM", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("CURRENCY_SHORT_NAME", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("CURR_CONV_FAC", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("DISCOUNT", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("DISCOUNT_AMOUNT", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("REMARK", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("EXTR_RATE_MULTIPAL", GetType(System.Int32))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TOTAL_VALUE", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("SALEPER_NAME", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("SALE_EXE_COMM_PER", GetType(System.Int32))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("OTHER_REF", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("VESSEL_FLLIGHT_NO", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("PORT_OF_LOADING", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("PORT_OF_DISCHARGE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("FINAL_DESTINATION", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("COUNTRY_ORIGIN_GOODS", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("OTHER_CHARGE", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("BUYERPO_AND_DATE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("USER_NAME", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("CASH_PARTY_NM", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("POST", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("BRANCH_SNAME", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("OPTICAL_REGULAR", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TOTAL_VALUE_BASIC_CURRENCY", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("SALE_EXE_COMM_AMT", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("EXPORTER_REF", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TERMS_OF_PAYMENT", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("BUYERPO_DATE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("COURIER_CODE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("COURIER_CONSIGNEE_NO", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("PARTY_REF_DATE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("W_R", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("COUNTRY_FINAL_DESTINATION", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("BILL_OF_LAD_NO", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("GST_AMT", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("GST_AMT_SETTLE", GetType(System.Decimal))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("PRINT_DISCOUNT_Y_N", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("VAT_OPTION", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("Pay_Cash_Bank", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("Do_Delivered_Y_N", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("FOOD_DEPT_CODE", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("GST_AMT2", GetType(System.Double))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("TRN", GetType(System.String))
                Dt_DO_Header.Columns.Add(DC)

                DC = New DataColumn("LOYALITY_POINTS", GetType(System.Double))
                Dt_DO_Header.Columns.Add(DC)

                Dim DR As DataRow

                ' The DO has exactly one header row, and it is filled from the link row plus fixed
                ' defaults.
                DR = Dt_DO_Header.NewRow
                DR("DEVICE_ID") = "NA"
                ' The sale template code from the link row decides the transaction type of the DO.
                DR("TTYPE_CD") = X_DS_new.Tables(0).Rows(0)("Sale_Template_Code").ToString.Trim
                DR("COST_SNAME") = "MAIN"
                DR("REQUEST") = "DO"
                DR("TYPE") = "DO"
                DR("REF_NO") = ""
                ' REF_DATE stores the text itself, in 12-hour clock form with AM/PM and no
                ' seconds. DUE_DATE gets the same text, which its DateTime column parses back, so
                ' seconds are dropped there as well.
                DR("REF_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")
                DR("DUE_DATE") = Format(X_Ref_Date_ddMMMyyyy, "dd-MMM-yyyy hh:mm tt")

                ' Looks up the display name of the party linked to the POS location. A missing
                ' party ends the build with an error.
                X_Query = "select party_nm from ptmast where party_cd ='" & X_DS_new.Tables(0).Rows(0)("Party_Cd").ToString.Trim.Replace("'", "''") & "'"
                If General_Variables.M_Company_Data.MCB = "CLIENT" Then
                    Temp_DS = GetDataSet_SERVER_NEW(X_Query, X_ERROR, "", False)
                Else
                    Temp_DS = GetDataSet_NEW(X_Query, X_ERROR)
                End If
                If X_ERROR.Trim <> "" Then
                    X_Result_XML = X_ERROR
                    Return False
                End If
                If Temp_DS.Tables(0).Rows.Count = 0 Then
                    X_Result_XML = "Party Code : " & X_DS_new.Tables(0).Rows(0)("Party_Cd").ToString.Trim & " not available......!"
                    Return False
                Else
                    x_Description = Temp_DS.Tables(0).Rows(0)(0).ToString.Trim
                End If

                ' The same party name fills both PARTY_NM and CASH_PARTY_NM.
                DR("PARTY_NM") = x_Description
                DR("CURRENCY_SHORT_NAME") = X_DS_new.Tables(0).Rows(0)("curr_code").ToString.Trim
                ' Val reads the leading number of the text and gives 0 for blank or non-numeric
                ' text. An empty Conv_Fac therefore stores 0 and raises no error.
                DR("CURR_CONV_FAC") = Val(X_DS_new.Tables(0).Rows(0)("Conv_Fac").ToString.Trim)
                DR("DISCOUNT") = 0
                DR("DISCOUNT_AMOUNT") = 0
                ' The remark records the invoice number and POS location code, so a posted DO can
                ' be traced back to the sale that caused it.
                DR("REMARK") = "DO generated For Restaurant Inv. No. : " & XX_Invoice_For & " and LocCode: " & X_POS_Loc_Code
                DR("EXTR_RATE_MULTIPAL") = 1
                ' Every money field in the header is zero, and detail rates are zero too, so the
                ' document carries quantities only.
                DR("TOTAL_VALUE") = 0
                DR("TOTAL_VALUE_BASIC_CURRENCY") = 0
                DR("SALEPER_NAME") = "Default"
                DR("SALE_EXE_COMM_PER") = 0
                DR("SALE_EXE_COMM_AMT") = 0
                ' The logged-in user's name is stamped as the creator.
                DR("USER_NAME") = M_User_Name
                DR("CASH_PARTY_NM") = x_Description.Trim
                DR("POST") = "N"
                DR("BRANCH_SNAME") = "COMMON"
                DR("OPTICAL_REGULAR") = "Regular"
                DR("TOTAL_VALUE_BASIC_CURRENCY") = 0
                DR("EXPORTER_REF") = ""
                DR("OTHER_REF") = ""
                DR("VESSEL_FLLIGHT_NO") = "."
                DR("PORT_OF_LOADING") = ""
                DR("PORT_OF_DISCHARGE") = ""
                DR("FINAL_DESTINATION") = ""
                DR("COUNTRY_ORIGIN_GOODS") = ""
                DR("OTHER_CHARGE") = 0
                DR("OTHER_REF") = ""
                DR("BUYERPO_AND_DATE") = ""
                DR("TERMS_OF_PAYMENT") = ""
                ' These two dates come from the cashier login time, not from X_Ref_Date_ddMMMyyyy.
                DR("BUYERPO_DATE") = Format(M_Cashier_IN_Datetime, "dd-MMM-yyyy hh:mm tt")
                DR("COURIER_CODE") = "None"
                DR("COURIER_CONSIGNEE_NO") = ""
                DR("PARTY_REF_DATE") = Format(M_Cashier_IN_Datetime, "dd-MMM-yyyy hh:mm tt")
                DR("W_R") = "R"
                DR("GST_AMT") = 0
                DR("GST_AMT_SETTLE") = 0
                DR("COUNTRY_FINAL_DESTINATION") = ""
                DR("BILL_OF_LAD_NO") = ""
                DR("PRINT_DISCOUNT_Y_N") = "Y"
                DR("VAT_OPTION") = "ZERO VAT"
                DR("POST") = "N"
                DR("Pay_Cash_Bank") = "None"
                DR("Do_Delivered_Y_N") = "N"
                DR("FOOD_DEPT_CODE") = "1"
                DR("GST_AMT2") = 0
                DR("TRN") = ""
                DR("LOYALITY_POINTS") = 0

                ' The row must be added to its table before the table joins Ds_DATA, so that the
                ' header appears under the "DO" root element.
                Dt_DO_Header.Rows.Add(DR)
                Ds_DATA.Tables.Add(Dt_DO_Header)

                ' Detail schema: one row per consumed item. All price, VAT and tax columns are
                ' filled with zero below.
                Dim Dt_DO_Detail As New DataTable("DO_DETAIL")
                DC = New DataColumn("ITEM_CD", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("RECORD_NO", GetType(System.Int32))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("LOC_SNAME", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("ENTERED_QTY", GetType(System.Decimal))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("UNIT_CONV_FAC", GetType(System.Decimal))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("UNIT", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("CURRENCY_RATE", GetType(System.Decimal))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("ENTERED_RATE", GetType(System.Decimal))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("ITEM_DESC", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("REMARK_MEMO_GIISFTR", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("SALE_PRICE_WITHOUT_VAT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("VAT_PERCENTAGE", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("VAT_RATE", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("SP_INCLUSIVE_VAT", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("Type_Of_Item", GetType(System.String))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("Loyalty_Points_F", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)


                DC = New DataColumn("TAX02_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX02_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)


                DC = New DataColumn("TAX03_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX03_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)


                DC = New DataColumn("TAX04_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX04_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)


                DC = New DataColumn("TAX05_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX05_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX06_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX06_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX07_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX07_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)


                DC = New DataColumn("TAX08_PER", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                DC = New DataColumn("TAX08_AMT", GetType(System.Double))
                Dt_DO_Detail.Columns.Add(DC)

                ' One output row per input DO_DETAIL row, with RECORD_NO counting from 1. For
                ' example, three input rows get record numbers 1, 2 and 3.
                For I = 0 To X_Table.Tables("DO_DETAIL").Rows.Count - 1
                    Dim DR1 As DataRow
                    DR1 = Dt_DO_Detail.NewRow
                    DR1("ITEM_CD") = X_Table.Tables("DO_DETAIL").Rows(I)("item_cd").ToString.Trim
                    DR1("RECORD_NO") = I + 1
                    DR1("LOC_SNAME") = X_Loc_Snm
                    ' The tot_qty text is converted by the Decimal column, so it must hold a
                    ' number that can be parsed. Otherwise the assignment throws, and nothing in
                    ' this function catches it.
                    DR1("ENTERED_QTY") = X_Table.Tables("DO_DETAIL").Rows(I)("tot_qty").ToString
                    '************* get item desc and unit 
                    X_Query = "select item_desc,unit from itmmast where item_cd = '" & X_Table.Tables("DO_DETAIL").Rows(I)("item_cd").ToString.Trim.Replace("'", "''") & "'"
                    ' Each item is looked up on its own to get its description and unit, so
                    ' building the DO costs one query per detail row.
                    If General_Variables.M_Company_Data.MCB = "CLIENT" Then
                        Temp_DS = GetDataSet_SERVER_NEW(X_Query, X_ERROR, "", False)
                    Else
                        Temp_DS = GetDataSet_NEW(X_Query, X_ERROR)
                    End If
                    If X_ERROR.Trim <> "" Then
                        X_Result_XML = X_ERROR
                        Return False
                    End If
                    ' An unknown item code aborts the whole build. Rows already built are dropped,
                    ' because Ds_DATA is only returned on success.
                    If Temp_DS.Tables(0).Rows.Count = 0 Then
                        X_Result_XML = "Item Code : " & X_Table.Tables("DO_DETAIL").Rows(I)("item_cd").ToString.Trim & " not available......!"
                        Return False
                    End If
                    X_Item_Desc = Temp_DS.Tables(0).Rows(0)("item_desc").ToString.Trim
                    X_Unit = Temp_DS.Tables(0).Rows(0)("unit").ToString.Trim
                    ' The conversion factor and currency rate are both 1, so the quantity is taken
                    ' as given in the item master's unit.
                    DR1("UNIT_CONV_FAC") = 1
                    DR1("UNIT") = X_Unit
                    DR1("CURRENCY_RATE") = 1
                    DR1("ENTERED_RATE") = 0
                    DR1("ITEM_DESC") = X_Item_Desc
                    ' The item description is also reused as the line memo.
                    DR1("REMARK_MEMO_GIISFTR") = X_Item_Desc
                    DR1("SALE_PRICE_WITHOUT_VAT") = 0
                    DR1("VAT_PERCENTAGE") = 0
                    DR1("VAT_RATE") = 0
                    DR1("SP_INCLUSIVE_VAT") = "No"
                    DR1("Type_Of_Item") = "F"
                    DR1("Loyalty_Points_F") = 0
                    ' Tax slots 02 through 08 are all set to zero, both their percentages and
                    ' their amounts.
                    DR1("TAX02_PER") = 0
                    DR1("TAX02_AMT") = 0

                    DR1("TAX03_PER") = 0
                    DR1("TAX03_AMT") = 0

                    DR1("TAX04_PER") = 0
                    DR1("TAX04_AMT") = 0

                    DR1("TAX05_PER") = 0
                    DR1("TAX05_AMT") = 0

                    DR1("TAX06_PER") = 0
                    DR1("TAX06_AMT") = 0

                    DR1("TAX07_PER") = 0
                    DR1("TAX07_AMT") = 0

                    DR1("TAX08_PER") = 0
                    DR1("TAX08_AMT") = 0
                    Dt_DO_Detail.Rows.Add(DR1)
                Next
                Ds_DATA.Tables.Add(Dt_DO_Detail)
                ' A DataTable can belong to only one DataSet, so copies of the input tables are
                ' added here. Adding the originals would throw, because they already belong to
                ' X_Table.
                Ds_DATA.Tables.Add(X_Table.Tables("FI_GIISHEAD").Copy)
                Ds_DATA.Tables.Add(X_Table.Tables("FI_GIISFTR_RM_CONSUMPTION").Copy)
                ' GetXml writes the data without a schema. The root is "DO", and each row becomes
                ' an element named after its table.
                X_Result_XML = Ds_DATA.GetXml
                Return True
            End If

        End If

    End Function



    ''' <summary>
    ''' Posts DO XML and then refreshes average costs. Returns True only if the posting and both
    ''' cost updates succeed; otherwise it returns False with the message in X_Return_String. If the
    ''' SA user lookup fails, the message is shown in a dialog and X_Return_String is left
    ''' untouched.
    ''' </summary>
    Private Function Process_For_Update_POS_Data_In_DO(ByVal X_XML_DATA As String, ByVal x_pos_loc_code As String, ByRef X_Return_String As String) As Boolean

        Dim Temp_String As String = ""
        Dim Temp_DS As New DataSet
        Dim Result As Boolean
        Dim Process As String = ""
        Dim Temp_Str As String = ""
        Dim Table_Name As String = "testdata"
        Dim Schema_Name As String = "testschema"


        Dim Computer_Name As String
        Dim Valid_Key As String
        ' The local IP and MAC address are passed to the posting call along with the computer
        ' name.
        Dim Local_IP As String = M_Proc_Get_Local_IP()
        Dim Mobile_IMEINO As String = ""
        Dim MacAdd As String
        MacAdd = GetMacAddress()
        Dim X_Field_Value As String = ""
        Dim X_Temp_String As String = ""
        Try
            Process = "ADD"
            ' Reads the SA row from usermast; its name and password are used to open the
            ' transactions object below.
            Temp_Str = "select USER_NAME,pass_word from usermast where user_name = 'SA'"
            Temp_DS = GetDataSet(Temp_Str, Temp_String)
            ' A query error is shown to the user here instead of being returned to the caller.
            If Temp_String.Trim <> "" Then
                Dim X_MSGBOX As New MsgBoxThinkSoft(M_MsgBox_Title, Temp_String, "", True, False, True)
                X_MSGBOX.ShowDialog()
                X_MSGBOX.Dispose()
                Return False
            End If
            If Temp_DS.Tables(0).Rows.Count = 0 Then
                Dim X_MSGBOX As New MsgBoxThinkSoft(M_MsgBox_Title, "User not available.......!", "", True, False, True)
                X_MSGBOX.ShowDialog()
                X_MSGBOX.Dispose()
                Return False
            End If


            Dim X_SA_User As String = Temp_DS.Tables(0).Rows(0)("USER_NAME").ToString.Trim
            Dim X_SA_User_Pwd As String = Temp_DS.Tables(0).Rows(0)("pass_word").ToString.Trim

            Dim X_DBTYPE As String = ""
            Dim X_DB_PATH As String = ""
            Dim X_SQL_SERVER_NAME As String = ""
            ' CLIENT mode posts against the remote database settings stored in company data. Other
            ' modes use the local database globals.
            If General_Variables.M_Company_Data.MCB = "CLIENT" Then
                X_DBTYPE = General_Variables.M_Company_Data.RSDB_Type
                X_DB_PATH = General_Variables.M_Company_Data.RSDB_Name
                X_SQL_SERVER_NAME = General_Variables.M_Company_Data.RServer_Name
            Else
                X_DBTYPE = M_DB_TYPE
                X_DB_PATH = M_IXBEVO_DB_Path_For_access
                X_SQL_SERVER_NAME = M_IXBEVO_SQL_SERVER_NAME
            End If
            ' The SQL user global is passed as well, and the last argument is left empty.
            Dim X_clsTransactions As New VelriTia.Transactions(X_SA_User, X_SA_User_Pwd, X_DBTYPE, X_DB_PATH, X_SQL_SERVER_NAME, M_SQL_User, "")

            Dim X_Branch_Code As String = ""
            Dim X_Doc_No As String = ""

            ' Posts with the "ADD" action and the "POSRESTAURANT" source tag. The call fills
            ' X_Branch_Code and X_Doc_No by reference, and both cost updates below depend on them.
            Result = X_clsTransactions.M_Proc_Transactions_DO(Process, X_XML_DATA, M_ComputerName, Local_IP, MacAdd, "NA", "POSRESTAURANT", X_Return_String, X_Branch_Code, X_Doc_No)
            ' The global connection is reopened before the result is checked, so this happens
            ' after both successful and failed postings.
            M_Proc_Open_Connection_Gloablly()

            If Result = False Then
                ' Err.Raise turns the failure into an exception with the returned text as its
                ' message. The Catch below copies that message into X_Return_String.
                Err.Raise(999, "999", X_Return_String)
            Else '''''''Process for Update Avg cost in do
                Dim x_ok As Boolean = False
                Temp_String = ""
                ' The posted document's average cost is updated first. The consumption table for
                ' this POS location is updated only if that first step succeeds.
                x_ok = X_clsTransactions.Update_Avg_Cost_Against_Document(X_Branch_Code, X_Doc_No, Temp_String)
                If x_ok = False Then Err.Raise(999, "999", Temp_String)
                x_ok = X_clsTransactions.Update_Avg_Cost_At_FI_GIISFTR_RM_CONSUMPTION(X_Branch_Code, x_pos_loc_code, Temp_String)
                If x_ok = False Then Err.Raise(999, "999", Temp_String)

            End If
        Catch ex As Exception
            ' Every failure in the Try block ends here, whether it comes from a raised error or
            ' from an exception thrown by a call.
            X_Return_String = ex.Message
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Saves one payment for an invoice and returns True on success. x_Tag is pipe-separated: field
    ''' 0 is the payment code, field 3 is the conversion rate and field 4 is the foreign-currency
    ''' amount tendered. A tag with fewer than five fields throws when the row is filled. On
    ''' success, X_Return_Payment_ID receives the new payment's ID.
    ''' </summary>
    Public Function M_Proc_Settle_Invoice(ByVal x_Tag As String, ByVal XX_Invoice_No As Long, ByRef X_Return_String As String, ByVal X_Last_4Digit_Card_No As String _
                                          , ByVal X_Approval_Code As String, ByRef X_Return_Payment_ID As Integer) As Boolean
        ' The demo limit is checked only while the license registration button is visible on the
        ' main form.
        If M_Frm_Main_Entry.Cmd_MB_Register_License.Visible = True Then
            Dim X_Flag As Boolean = ISDemoOver(M_Application_Number, M_Product_Serial_Max_Limit, 1)
            If X_Flag = True Then
                ' Local users get a standard message box and the registration form. Remote-session
                ' users get only the custom dialog.
                If M_Window_User_IS_From_Remote_Session = False Then
                    MsgBox("Sorry The limit of demo version is over...", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, M_MsgBox_Title)
                    Dim X As New Frm_Register_License
                    X.ShowDialog()
                Else
                    Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry The limit of demo version is over.....!", "", True, False, True)
                    X_MsgBox.ShowDialog()
                    X_MsgBox.Dispose()
                End If
                ' Exit Function returns the Boolean default, False, and leaves X_Return_String
                ' unchanged.
                Exit Function
            End If
        End If
        ' A payment needs an open cashier log record, and a record ID of 0 means there is none.
        If M_Record_ID_FI_Cashier_IN_OUT_Log = 0 Then
            Dim X_MsgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry there is problem in Cashier Log-In", "", True, False, True)
            X_MsgBox.ShowDialog()
            X_MsgBox.Dispose()
            Exit Function
        End If

        Dim Z As String = ""

        Dim Price As String = ""
        Dim X_Amount As String = ""

        Dim X_Bill_No As String = ""

        Dim TAB_INFO As String = ""
        Dim X_Temp_Arr() As String = x_Tag.Split("|"c)

        Dim Temp_String As String = ""

        Dim X_MacAdd As String
        Dim X_IP_Address As String

        X_IP_Address = M_Proc_Get_Local_IP()
        X_MacAdd = GetMacAddress()
        Dim X_ServerDateTime As Date = M_Proc_Get_Server_Date_Time()

        Dim X_DS_Pay As New DataSet("FI_Payment")
        Dim X_DT_Pay As New DataTable("FI_Payment")

        ' The table layout comes from M_Proce_Create_Table_Receipt. Its columns must include every
        ' field set on the row below.
        X_DT_Pay = M_Proce_Create_Table_Receipt()
        Dim DR As DataRow = X_DT_Pay.NewRow

        DR("LOC_CODE") = M_Company_Data.LOC_CODE.Trim
        ' Payment_ID 0 marks a new payment. The real ID comes back through X_Return_Payment_ID.
        DR("Payment_ID") = 0
        ' The payment is dated at the cashier login time, not at the current server time.
        DR("Payment_Date") = M_Cashier_IN_Datetime
        DR("Cashier_log_ID") = M_Cashier_ID
        DR("Record_ID_FI_Cashier_IN_OUT_Log") = M_Record_ID_FI_Cashier_IN_OUT_Log
        DR("Invoice_ID") = XX_Invoice_No
        DR("Payment_Code") = X_Temp_Arr(0)
        DR("FC_Amount_Tendered") = X_Temp_Arr(4)
        DR("Currency_Conversion") = X_Temp_Arr(3)

        ' The base-currency amount is rate times tendered amount. For example, rate 3.67 with 100
        ' tendered gives 367.
        DR("BC_Amount_Tendered") = CDbl(X_Temp_Arr(3)) * CDbl(X_Temp_Arr(4))
        ' BC_AmountPaid starts at 0 for the new payment.
        DR("BC_AmountPaid") = 0
        DR("Last_4Digit_Card_No") = X_Last_4Digit_Card_No
        DR("Approval_Code") = X_Approval_Code
        X_DT_Pay.Rows.Add(DR)
        X_DS_Pay.Tables.Add(X_DT_Pay)
        ' This XML is used only by the direct save on non-TAB stations. The TAB path sends
        ' X_DS_Pay itself.
        TAB_INFO = X_DS_Pay.GetXml

        ' TAB stations do not write to the database themselves; they send the payment to the
        ' server with the RQ_FI_SAVE_RECEIPT socket request.
        If M_FI_StationMaster.StationType = "TAB" Then
            Dim X_DS_Information As New DataSet("SocketDetail")
            X_DS_Information = GetTabInformation()
            Dim X_SOCKET_XML As String = GetDataFromSocket_NEW("RQ_FI_SAVE_RECEIPT", X_DS_Information, X_DS_Pay, 60, 4, "", "Saving Receipt", Nothing)
            ' An empty reply means the server did not answer, so the payment is treated as not
            ' saved.
            If X_SOCKET_XML.Trim = "" Then
                Dim X_MSGbox As New MsgBoxThinkSoft(M_MsgBox_Title, "Error not generate from Server", "", True, False, True)
                X_MSGbox.ShowDialog()
                X_MSGbox.Dispose()
                Return False
            End If
            ' The socket start and end markers are removed so that the rest can be parsed as XML.
            X_SOCKET_XML = X_SOCKET_XML.Replace(gSocketStart, "")
            X_SOCKET_XML = X_SOCKET_XML.Replace(gSocketEnd, "")
            Dim X_DS As New DataSet
            X_DS = M_Proc_XML_TO_DataSet(X_SOCKET_XML)
            ' Result "1" means success. In that case ResultString and Ref_No give the message and
            ' the new payment ID; any other value shows ResultString to the user and returns
            ' False.
            If X_DS.Tables(0).Rows(0)("Result") = "1" Then
                X_Return_String = X_DS.Tables(0).Rows(0)("ResultString").ToString.Trim
                X_Return_Payment_ID = X_DS.Tables(0).Rows(0)("Ref_No")
                Return True
            Else
                Dim X_MSGBOX As New MsgBoxThinkSoft(M_MsgBox_Title, X_DS.Tables(0).Rows(0)("ResultString").ToString.Trim, "", True, False, True)
                X_MSGBOX.ShowDialog()
                X_MSGBOX.Dispose()
                Return False
            End If
        Else
            ' Other stations save directly, using the logged-in user's credentials and the local
            ' database settings. The Boolean, message and payment ID all come from
            ' M_Proc_Save_FI_Payment.
            Dim X_Temp As New PrisaTro.PrisaTroTrans(True, General_Variables.M_User_First_Name, General_Variables.M_User_PassWord, M_DB_TYPE, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, M_SQL_User, "")
            Return X_Temp.M_Proc_Save_FI_Payment("ADD", M_Company_Data.LOC_CODE, TAB_INFO, M_ComputerName, X_IP_Address, X_MacAdd, Temp_String, X_Return_String, X_Return_Payment_ID)
        End If
    End Function



End Module
