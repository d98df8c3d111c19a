' Generates the next free account code for a new party and resolves a lookup code from either a
' code or a name in any table and column pair the caller names, as helpers of the partial
' Transactions class. The helpers build SQL text and run it through
' GetDataSet_FROM_CURRENT_SESSION_NEW, which reports failure through the ByRef error string that
' each helper checks or passes back to its own caller. The file also defines a menu translation
' row and a class whose constructor fills fixed Arabic and Gujarati lists of those rows. The lists
' exist in memory only, and callers read them through two read-only properties.
Imports VelriTia.DBCommon
Imports System.Math
Imports System.Configuration
Imports System.Runtime.CompilerServices
Partial Public Class Transactions
    ''' <summary>
    ''' Builds a party code from the first letter of the party name plus a number one higher than
    ''' the highest existing code for that letter. It then retries with GenerateNewRefNo until no
    ''' row in ACCCODEMAST has the candidate code, and returns the first unused one.
    ''' </summary>
    Private Function generate_party_cd(ByVal x_partyNm As String) As String

        Dim MyString, SqlStr, MyRefNoPrefix As String
        Dim x_Error As String = ""
        Dim z_Table_Name As String
        Dim r1, r2 As String
        Dim m1, m2, acc_group As String
        Dim mylen As Integer
        Dim DS As New DataSet

        ' LIKE on the trimmed first character finds every code in the same letter group, skipping
        ' rows whose ORIGINAL_SYSTEM_AC is set. DESC puts the highest code first, compared as
        ' text, so "A0100" sorts above "A0099" only while the codes keep the same width. The
        ' single quote is doubled so a name starting with an apostrophe still gives a valid
        ' literal.
        SqlStr = "SELECT ACC_CODE From ACCCODEMAST Where ACC_CODE Like '" & Mid(Trim(x_partyNm), 1, 1).Replace("'", "''") & "%' and ORIGINAL_SYSTEM_AC is null ORDER BY ACC_CODE DESC     "
        DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SqlStr, x_Error)
        ' A letter with no codes yet starts the group at 0001. For example, "Alpha Traders"
        ' returns "A0001". This branch takes the first character of the untrimmed name, unlike the
        ' query above.
        If DS.Tables(0).Rows.Count = 0 Then
            MyString = Mid(x_partyNm, 1, 1) & "0001"
            Return MyString
        End If

        For RNo As Int16 = 0 To DS.Tables(0).Rows.Count - 1
            MyString = DS.Tables(0).Rows(RNo)(0).ToString.Trim
        Next

        r1 = ""
        ' Row 0 is the highest code in the group because of the DESC ordering, for example
        ' "A0042".
        MyString = DS.Tables(0).Rows(0)(0).ToString.Trim
        m1 = Mid(MyString, 1, 1) ' Acc Group
        m2 = Mid(MyString, 2, 4)
        ' Val reads leading digits and stops at the first other character. "0042" gives 42, "12AB"
        ' gives 12, and text with no leading digit gives 0, so the next number is 1.
        mylen = Val(m2)

        mylen = mylen + 1
        ' The incremented number, 43 in the example, goes to Padding together with r1. The group
        ' letter from m1 is then put in front of r1 to form the first candidate.
        Call Padding(mylen, r1)
        r1 = m1 & r1

Back_SuppCode:
        ' This existence check has no ORIGINAL_SYSTEM_AC filter. A code held by a row that the
        ' first query skipped still counts as taken and forces another candidate.
        SqlStr = "select acc_code from acccodemast where acc_code = '" & r1.Replace("'", "''") & "'"
        DS = GetDataSet_FROM_CURRENT_SESSION_NEW(SqlStr, x_Error)
        If DS.Tables(0).Rows.Count > 0 Then
            ' Each pass hands the current candidate to GenerateNewRefNo and checks the result
            ' again. The loop ends only once a candidate has no matching row.
            r1 = GenerateNewRefNo(r1)
            GoTo Back_SuppCode
        End If

        Return r1
    End Function

    <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
    Private Function is_Code_Numeric_Found_Against_Code_Or_Name(ByVal code As Int16, ByVal name As String, ByVal table_field_name As String, ByVal table_field_code As String, ByVal table_name As String, ByRef X_Error As String) As Int16
        Dim sql As String = ""
        Dim ds As New DataSet
        Dim cd As Int16 = -1

        Try

            ' code is an Int16 value type, so it is never DBNull and its text is never blank. The
            ' lookup by code therefore runs on every call, including for 0. A hit returns the code
            ' unchanged.
            If Not IsDBNull(code) Then
                If code.ToString.Trim <> "" Then
                    sql = "select xCodex from xTABLEx where xCodex=" & code
                    sql = sql.Replace("xCodex", table_field_code)
                    sql = sql.Replace("xTABLEx", table_name)
                    ds = GetDataSet_FROM_CURRENT_SESSION_NEW(sql, X_Error)
                    ' A query error returns 0 with X_Error left filled in for the caller.
                    If X_Error.Trim <> "" Then Return 0
                    If ds.Tables(0).Rows.Count > 0 Then
                        ds.Dispose()
                        Return code
                    End If
                End If
            End If

            ' Falls back to the name only after the code was not found. For example, code 5 is
            ' missing but name "Spares" maps to 12, so 12 is returned.
            If Not IsDBNull(name) Then
                If name.Trim <> "" Then
                    sql = "select xCodex from xTABLEx where xNamex='" & name.Replace("'", "''") & "'"
                    sql = sql.Replace("xNamex", table_field_name)
                    sql = sql.Replace("xCodex", table_field_code)
                    sql = sql.Replace("xTABLEx", table_name)
                    ds = GetDataSet_FROM_CURRENT_SESSION_NEW(sql, X_Error)
                    If X_Error.Trim <> "" Then Return 0
                    If ds.Tables(0).Rows.Count = 0 Then
                        ' Raising here jumps to the Catch block below, so an unknown name ends
                        ' with X_Error set to this message.
                        Err.Raise(999, 999, "Sorry supplied  group name not found....!")
                    End If
                    ' CShort throws if the stored value is DBNull or outside -32768 to 32767. The
                    ' Catch block handles that failure like any other error. Only the first row is
                    ' used when several rows share the name.
                    code = CShort(ds.Tables(0).Rows(0)(0))
                    ds.Dispose()
                    Return code
                End If
            End If
            ' -1 means the code was not found and no name was given.
            Return cd

        Catch ex As Exception
            ' After the Catch the function reaches its end without a Return, so the Int16 default
            ' 0 comes back alongside the message in X_Error.
            X_Error = ex.Message.Trim
        End Try
    End Function

    <MethodImpl(MethodImplOptions.NoOptimization Or MethodImplOptions.NoInlining)>
    Private Function is_Code_String_Found_Against_Code_Or_Name(ByVal code As String, ByVal name As String, ByVal table_field_name As String, ByVal table_field_code As String, ByVal table_name As String, ByRef X_Error As String) As String
        Dim sql As String = ""
        Dim ds As New DataSet
        Dim cd As String = ""

        ' Turning Nothing into "" lets the Trim and Replace calls below run without a null
        ' reference.
        If code Is Nothing Then code = ""
        If name Is Nothing Then name = ""

        Try
            If Not IsDBNull(code) Then
                If code.ToString.Trim <> "" Then
                    ' Unlike the numeric version, the code is quoted as a text literal with
                    ' apostrophes doubled, so codes such as "A0001" or "O'B" compare correctly.
                    sql = "select xCodex from xTABLEx where xCodex='" & code.Replace("'", "''") & "'"
                    sql = sql.Replace("xCodex", table_field_code)
                    sql = sql.Replace("xTABLEx", table_name)
                    ds = GetDataSet_FROM_CURRENT_SESSION_NEW(sql, X_Error)
                    ' A query error returns "" with X_Error kept for the caller.
                    If X_Error.Trim <> "" Then Return ""
                    If ds.Tables(0).Rows.Count > 0 Then
                        ds.Dispose()
                        Return code
                    End If
                End If
            End If

            If Not IsDBNull(name) Then
                If name.Trim <> "" Then
                    sql = "select xCodex from xTABLEx where xNamex='" & name.Replace("'", "''") & "'"
                    sql = sql.Replace("xNamex", table_field_name)
                    sql = sql.Replace("xCodex", table_field_code)
                    sql = sql.Replace("xTABLEx", table_name)
                    ds = GetDataSet_FROM_CURRENT_SESSION_NEW(sql, X_Error)
                    If X_Error.Trim <> "" Then Return ""
                    If ds.Tables(0).Rows.Count = 0 Then
                        ' The message names the table so the caller can tell which lookup failed.
                        ' The raised error is caught below and copied into X_Error.
                        Err.Raise(999, 999, "Sorry supplied  group name not found at : " & table_name & " ....!")
                    End If
                    ' CStr throws on a DBNull code column. That failure lands in the Catch block
                    ' too.
                    code = CStr(ds.Tables(0).Rows(0)(0))
                    ds.Dispose()
                    Return code
                End If
            End If
            ' "" is returned when the code was not found and the name is blank. The same value
            ' comes back after a query error, so callers must check X_Error to tell the two apart.
            Return cd
        Catch ex As Exception
            ' Falling out of the Catch returns Nothing, not "", so callers comparing the result
            ' with "" should also allow for Nothing.
            X_Error = ex.Message.Trim
        End Try
    End Function
End Class
#Region "Menu Name Translation"
''' <summary>
''' One translation row for a menu item. It holds the language id, the menu_Name key that identifies
''' the item, the English caption, the translated caption and the translated tooltip.
''' </summary>
Public Class tbl_pr_menu_master_other_lng_model
    Public Property _lng_id As Int16
    Public Property _menu_Name As String
    Private _englishDescription As String
    Public Property _english_description As String
    Public Property _description As String
    Public Property _tool_Tip As String
    ''' <summary>
    ''' The parameter order, with menu name before the English text, differs from the property order
    ''' above. Every call in this file passes the arguments positionally in this order.
    ''' </summary>
    Public Sub New(ByVal lng_id As Int16,
                   ByVal menu_Name As String,
                   ByVal englishDescription As String,
                   ByVal description As String,
                   ByVal tool_tip As String)
        _lng_id = lng_id
        _english_description = englishDescription
        _description = description
        _menu_Name = menu_Name
        _tool_Tip = tool_tip
    End Sub
End Class
''' <summary>
''' Holds the fixed Arabic and Gujarati translation rows, which are built once when the object is
''' created.
''' </summary>
Public Class tbl_pr_menu_master_other_lng_modelArabicList
    ''' <summary>
    ''' Every row added to a list is stamped with its language's id, 2 for Arabic and 3 for
    ''' Gujarati.
    ''' </summary>
    Private _lng_Id_Arabic As Int16 = 2
    Private _lng_Id_Gujarati As Int16 = 3
    Public Property arabicList As List(Of tbl_pr_menu_master_other_lng_model)
    Public Property gujaratiList As List(Of tbl_pr_menu_master_other_lng_model)
    ''' <summary>
    ''' Both lists must exist before the generate calls run, because those methods only Add to them.
    ''' Reversing the order would throw a NullReferenceException.
    ''' </summary>
    Public Sub New()
        arabicList = New List(Of tbl_pr_menu_master_other_lng_model)
        gujaratiList = New List(Of tbl_pr_menu_master_other_lng_model)
        generateArbicMenu()
        generateGujaratiMenu()
    End Sub
    ''' <summary>
    ''' Each call passes the menu key, the English caption, and the same Arabic text twice, so the
    ''' description and tooltip of every Arabic row are identical.
    ''' </summary>
    Private Sub generateArbicMenu()
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Configurations", "Configurations", "التكوينات", "التكوينات"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Dashboard", "Dashboard", "لوحة القيادة", "لوحة القيادة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Enquiry", "Enquiry", "سؤال", "سؤال"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Master", "Master", "يتقن", "يتقن"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "POSFeature", "POSFeature", "ميزة نقاط البيع", "ميزة نقاط البيع"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Reports", "Reports", "التقارير", "التقارير"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Transactions", "Transactions", "المعاملات", "المعاملات"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "ExportItmmast", "Export Item Master", "تصدير العنصر الرئيسي", "تصدير العنصر الرئيسي"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "ExportItmmast_FOR_PDT", " Export Item Master FOR PDT (Portable Data Terminal)", " العنصر الرئيسي لـ PDT (محطة البيانات المحمولة)", " العنصر الرئيسي لـ PDT (محطة البيانات المحمولة)"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_FoodItems", "Restaurant Food Masters", "ماجستير طعام المطاعم", "ماجستير طعام المطاعم"))

        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_FoodItems_Consumption", "Restaurant Food Consumption", "استهلاك الطعام في المطاعم", "استهلاك الطعام في المطاعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Enqiry_Customer_Profit", "Customer Profit Analysis", "تحليل أرباح العملاء", "تحليل أرباح العملاء"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Enqiry_Invoice_Profit", "Invoice Profit Analysis", "تحليل أرباح الفاتورة", "تحليل أرباح الفاتورة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Enqiry_Min_Max_Level", "Minimum / Maximum Level Enquiry", "الحد الأدنى / الحد الأقصى للاستعلام عن المستوى", "الحد الأدنى / الحد الأقصى للاستعلام عن المستوى"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Enqiry_Min_Max_Level2", "Minimum / Maximum Level(Item Master) Enquiry", " عن الحد الأدنى/الأقصى (العنصر الرئيسي).", " عن الحد الأدنى/الأقصى (العنصر الرئيسي)."))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Enqiry_Statement_Of_Account", "Statement Of Account", "كشف حساب", "كشف حساب"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_About", "About IXBEVO", "حول تماتس", "حول تماتس"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_BuyGetScheme", "Buy And Get Configuration", "شراء والحصول على التكوين", "شراء والحصول على التكوين"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_Remove_Temp_Table", "Remove Temporary Table", "إزالة الجدول المؤقت", "إزالة الجدول المؤقت"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_Rongta_Scale_Utility", "Rongta Scale Utility", "فائدة مقياس رونغتا", "فائدة مقياس رونغتا"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_Smart_Email_Configuration", "Automated Email System", "نظام البريد الإلكتروني الآلي", "نظام البريد الإلكتروني الآلي"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_System_Parameters", "System Parameters", "معلمات النظام", "معلمات النظام"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_Test", "TEST", "امتحان", "امتحان"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_UnRegister_License", "UnRegister License", "إلغاء تسجيل الترخيص", "إلغاء تسجيل الترخيص"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_Update_Database", "Update Database", "تحديث قاعدة البيانات", "تحديث قاعدة البيانات"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Menu_User_Rights", "User Rights Defination", "تعريف حقوق المستخدم", "تعريف حقوق المستخدم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Account_Masters", "Account Masters", "ماجستير الحساب", "ماجستير الحساب"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Account_Reports", "Account Reports", "تقارير الحساب", "تقارير الحساب"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Define_Discount_scheme_POS", "Discount scheme for POS", "نظام الخصم لنقاط البيع", "نظام الخصم لنقاط البيع"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Documents_Format", "Documents Format", "تنسيق المستندات", "تنسيق المستندات"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Itmmast_Masters", "Inventory Items Masters", "ماجستير عناصر المخزون", "ماجستير عناصر المخزون"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Other_Reports", "Other Reports", "تقارير أخرى", "تقارير أخرى"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_POS_SM_Report", "POS Supermarket Report", "تقرير سوبر ماركت POS", "تقرير سوبر ماركت POS"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Restaurant_Report", "Restaurant Report", "تقرير المطعم", "تقرير المطعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Report_Sale", "Sale Report", "تقرير البيع", "تقرير البيع"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Stock_Report_001", "Stock Report", "تقرير الاسهم", "تقرير الاسهم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Stock_Report_Sale_Pur_Summary", "Sale / Purchase Summary", " ملخص البيع والشراء", " ملخص البيع والشراء"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Unit", "Unit Master", "سيد الوحدة", "سيد الوحدة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Collection_Wise_Break_Even", "Collection Wise Break Even", "جمع الحكيمة التعادل", "جمع الحكيمة التعادل"))

        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Company_Assets_Status", "Company Assets Status", "حالة أصول الشركة", "حالة أصول الشركة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_Convert_Sale_Invoice", "Generate Restaurant Food Invoice", "إنشاء فاتورة طعام المطعم", "إنشاء فاتورة طعام المطعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_FoodItems_Consumption_Process", "Restaurant Food Consumption Calculation", "حساب استهلاك الغذاء في المطاعم", "حساب استهلاك الغذاء في المطاعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_GrpMast", "Restaurant Item Group", "مجموعة عناصر المطعم", "مجموعة عناصر المطعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_Itmmast", "Restaurant Food Items", "المواد الغذائية للمطاعم", "المواد الغذائية للمطاعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_Location", "Restaurant Location", "موقع المطعم", "موقع المطعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "FI_POS_Configuration", "Restaurant POS Configuration", "تكوين نقاط البيع للمطعم", "تكوين نقاط البيع للمطعم"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_Quotaton_Format", "Quotation Format", "تنسيق الاقتباس", "تنسيق الاقتباس"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Frm_SaleInvoice_Format", "Sale Invoice Format", "صيغة فاتورة البيع", "صيغة فاتورة البيع"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Customer_Master", "Customer Master", "سيد العملاء", "سيد العملاء"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_General_Master", "General Master", "ماجستير عام", "ماجستير عام"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Itmmast", "Items Master", "العناصر الرئيسية", "العناصر الرئيسية"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Itmmast_UPDATE_BARCODE", "Update Bar Code In Items Master", "تحديث الرمز الشريطي في العناصر الرئيسية", "تحديث الرمز الشريطي في العناصر الرئيسية"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Itmmast_UPDATE_Loyalty_Points", "Update Loyalty Points In Items Master", "تحديث نقاط الولاء في العناصر الرئيسية", "تحديث نقاط الولاء في العناصر الرئيسية"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_POS_SM_Day_Summary", "Report(Day Summary)", "التقرير(ملخص اليوم)", "التقرير(ملخص اليوم)"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Report_Mature_Documents", "Mature Documents", "المستندات الناضجة", "المستندات الناضجة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Report_OnLineShareMarket_Value", "On Line Share Market Value", "القيمة السوقية للأسهم عبر الإنترنت", "القيمة السوقية للأسهم عبر الإنترنت"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Restaurant_Report_Day_Group_Summary", "Restaurant Report(Day Summary)", "تقرير المطعم(ملخص اليوم)", "تقرير المطعم(ملخص اليوم)"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Mnu_Supplier_Master", "Supplier Master", "سيد المورد", "سيد المورد"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Account_Payable", "Account Payable", "حساب المستحقAccount Payable", "حساب المستحق"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Account_Receivable", "Account Receivable", "حساب العميل", "حساب العميل"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Allocated_Detail", "Allocation Details", "تفاصيل التخصيص", "تفاصيل التخصيص"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Customer_Ledger", "Customer Ledger", "دفتر حسابات العملاء", "دفتر حسابات العملاء"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Discounted_Documents", "Discounted Documents", "وثائق مخفضة", "وثائق مخفضة"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_General_Ledger", "General Ledger", "دفتر الأستاذ العام", "دفتر الأستاذ العام"))
        arabicList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Arabic, "Rpt_Supplier_Ledger", "Supplier Ledger", "دفتر حسابات الموردين", "دفتر حسابات الموردين"))
    End Sub

    ''' <summary>
    ''' Seven menu keys get Gujarati rows, against many more on the Arabic side. A key with no row
    ''' here has no Gujarati text in this list.
    ''' </summary>
    Private Sub generateGujaratiMenu()
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "Configurations", "Configurations", "કોન ફિગાર", "કોન ફિગાર"))
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "Dashboard", "Dashboard", "ડેશબોર્ડ", "ડેશબોર્ડ"))
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "Enquiry", "Enquiry", "તપાસ", "તપાસ"))
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "Master", "Master", "માસ્ટર", "માસ્ટર"))
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "POSFeature", "POSFeature", "POS સુવિધા", "POS સુવિધા"))

        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "Transactions", "Transactions", "ટ્રાન્સએક્ટન", "ટ્રાન્સએક્ટન"))
        gujaratiList.Add(New tbl_pr_menu_master_other_lng_model(_lng_Id_Gujarati, "ExportItmmast", "Export Item Master", "નિકાસ આઇટમ માસ્ટર", "નિકાસ આઇટમ માસ્ટર"))

    End Sub
    ''' <summary>
    ''' Returns the list instance itself, not a copy, so anything a caller adds or removes changes
    ''' the list this object holds.
    ''' </summary>
    Public ReadOnly Property myArabilcList() As List(Of tbl_pr_menu_master_other_lng_model)
        Get
            Return arabicList
        End Get
    End Property
    ''' <summary>
    ''' Returns the Gujarati list instance itself, so changes made through this property are seen by
    ''' every other holder of the same object.
    ''' </summary>
    Public ReadOnly Property myGuraratiList() As List(Of tbl_pr_menu_master_other_lng_model)
        Get
            Return gujaratiList
        End Get
    End Property
End Class
#End Region
