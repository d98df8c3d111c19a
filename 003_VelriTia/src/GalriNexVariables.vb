Imports ADODB
''' <summary>
''' A VB Module's members are shared for the whole process, so every field here is one global copy
''' readable and writable from anywhere without qualification.
''' </summary>
Module GalriNexVariables
    Public M_Type_Of_DataBase As String = String.Empty
    Public M_ACCESS_Password As String = "ACCESS_PASSWORD_PLACEHOLDER"
    Public M_SQL_User As String = "sa"
    Public M_SQL_Password As String = "SQL_PASSWORD_PLACEHOLDER"

    ''' <summary>
    ''' These three flags are independent; nothing in this module ties them to one another or to
    ''' M_Type_Of_DataBase, so code that sets one must keep the others consistent.
    ''' </summary>
    Public M_MS_Access_Database As Boolean
    Public M_MS_Sql_Database As Boolean
    Public M_Oracal_Database As Boolean
    Public M_Total_Without_Other_Exp As Double
    Public M_Total_With_Other_Exp As Double

    Public M_MsgBox_Title As String = "IXBEVO MULTI LOCATION"
    ''' <summary>
    ''' The pattern puts the day before the month, each as two digits, followed by a four-digit
    ''' year.
    ''' </summary>
    Public M_Date_Format As String = "dd/MM/yyyy"

    ''' <summary>
    ''' Starting at 1 makes each ratio neutral: a size multiplied by it stays unchanged until
    ''' another ratio is assigned.
    ''' </summary>
    Public M_Form_Ratio_Height As Double = 1
    Public M_Form_Ratio_Width As Double = 1
    Public M_Form_Ratio_Font_Size As Single = 1


    ''' <summary>
    ''' Both arrays are declared without bounds, so they are Nothing until allocated with ReDim or
    ''' assignment; reading Length or an element before then throws.
    ''' </summary>
    Public M_Pass_Crystal_Parameter_Name() As String
    Public M_Pass_Crystal_Parameter_Value() As String
    Public M_Dt_S As String

    Public M_IXBEVO_Main_DB_Path_For_access As String
    Public M_IXBEVO_DB_Path_For_access As String
    Public M_IXBEVO_SQL_SERVER_NAME As String
    Public M_IXBEVO_SQL_DB_NAME As String
    Public M_IXBEVO_SQL_MAIN_DB_NAME As String
    Public M_IXBEVO_User_Name As String
    Public M_IXBEVO_User_Password As String

    ''' <summary>
    ''' An unassigned DateTime field holds DateTime.MinValue rather than Nothing, unlike the String
    ''' fields around it.
    ''' </summary>
    Public M_User_Login_Date_Time As DateTime
    Public M_Sql_String As String

    Public M_Frm_CrViewer_SQl As String
    Public M_Frm_CrViewer_Report_Name As String
    Public M_Report_Path As String

    Public M_Comp_From_Dt As DateTime

    Public M_Selected_Company_Code As String
    Public M_Selected_Company_Year As String

    Public m_Party_cd As String
    Public m_DEBIT_CREDIT_TO As String
    Public m_SalePer_Id As Short
    Public m_COST_CODE As String
    Public m_BRANCH_CODE As String
    Public m_Pay_Cash_Bank_Code As String

    Public M_User_Name As String
    Public M_User_PassWord As String
    Public M_User_Login_Status_Succeed As Boolean
    Public M_User_Login_Status_Message As String

    Public M_ThinkReportEngine_Error As String = ""

    Public M_Action_Tranactions As String
    ''' <summary>
    ''' Like the parameter arrays above, this is Nothing until allocated.
    ''' </summary>
    Public M_Error_Number() As String

    Public M_CLIENT_ComputerName As String
    Public M_CLIENT_Computer_IP As String
    Public M_CLIENT_MAC_ADDRESS As String
    Public M_CLIENT_Computer_User_Name As String

    Public M_User_Discount_Password_Required As Boolean
    Public M_User_Sale_Price_Right As Boolean

    ''' <summary>
    ''' Company_Data is a value type, so copying M_Company_Data into a local variable gives an
    ''' independent copy whose changes do not reach the module field.
    ''' </summary>
    Public Structure Company_Data
        Public name As String
        Public Add1 As String
        Public Add2 As String
        Public Add3 As String
        Public ph_no As String
        Public Email_No As String
        Public Country As String
        Public POB_No As String
        Public Tran_Fr_Dt As String
        Public Tran_To_Dt As String
        Public Status As String
        Public Company_Year As String
        Public Curr_Code As String
        Public Curr_Name As String
        Public Company_Start_Date As String
        Public Remark As String
        Public Heading_String1 As String
        Public Heading_String2 As String
        Public Code_Year As String
        Public Tag As String
        Public Sale_Sale_Return_Date_From As String
        Public Sale_Sale_Return_Date_To As String
        Public Date_Format As String
        Public ODBC_Data_Link As String
        Public Fax_No As String
        Public City As String

        Public Help_Fr_Dt As DateTime
        Public Help_To_Dt As DateTime

    End Structure

    Public M_Company_Data As Company_Data
    ''' <summary>
    ''' As an Int16, this value cannot exceed 32767.
    ''' </summary>
    Public M_Think_Chat_User_Time_out As Int16 = 60 '60 seconds

    Public gShouldLogEvent As Boolean = True


End Module
