' Builds the location-information form, loads settings with PrisaTroTrans.SystemCfg_FromPOSINI,
' then stores the login, database, server, location and local-POS arguments in the X_ variables.
' It fills the option combo boxes with fixed choices, giving most a default text, and attaches a
' pointer handler to Cmd_Mb_Button.
Imports System.Data.SqlClient
Imports System.Windows.Forms.MessageBox
Imports System.Security.Cryptography
Imports System.Data.OleDb



Imports DormeFenLib001
Imports PrisaTro.PrisaTro_General_Variables
Imports PrisaTro.Frm_Data_Entry_Rapid_New_New

Partial Public Class Frm_Location_Information
    Inherits System.Windows.Forms.Form

    Dim X_Default_Button_Color As Color = Color.Indigo
    Dim X_Button_Color As Color = Color.Indigo
    ''' <summary>
    ''' Starts at "NA", which is also the first item and the default text of Cbo_TAX_Country.
    ''' </summary>
    Dim XX_TAX_Country As String = "NA"
    Dim x_Temp_MCB_Message_FirstTime As Boolean = False
    Dim x_Temp_MCB_Message_FirstTime_StartUp As Boolean = True

    Public Sub New(Y_Local_POS As Boolean, Y_IXBEVO_User_Name As String, Y_IXBEVO_User_Password As String, Y_Db_Type As String, Y_DB_Name As String, Y_SQL_SERVER_NM As String, Y_Loc_Code As String)
        MyBase.New()

        InitializeComponent()

        ' This runs after InitializeComponent, which creates the combo boxes filled below.
        ' SystemCfg_FromPOSINI runs before the assignments, so the arguments replace anything it leaves in
        ' these X_ values.
        PrisaTroTrans.SystemCfg_FromPOSINI()
        X_IXBEVO_User_Name = Y_IXBEVO_User_Name
        X_IXBEVO_User_Password = Y_IXBEVO_User_Password
        X_Db_Type = Y_Db_Type
        X_DB_Name = Y_DB_Name
        X_SQL_SERVER_NM = Y_SQL_SERVER_NM
        X_loc_code = Y_Loc_Code
        X_Local_POS = Y_Local_POS

        ' The three MCB modes get no default text here, unlike the other combo boxes.
        CBO_MCB.Items.Add("LOCAL")
        CBO_MCB.Items.Add("CLIENT")
        CBO_MCB.Items.Add("SERVER")

        '-- Add Active Language
        Cbo_Second_Language.Items.Add("Arabic")
        Cbo_Second_Language.Items.Add("Chinese")
        Cbo_Second_Language.Items.Add("Gujarati")
        Cbo_Second_Language.Items.Add("Hindi")
        Cbo_Second_Language.Items.Add("Turkish")
        Cbo_Second_Language.Items.Add("Russian")
        Cbo_Second_Language.Text = "Arabic"

        '--Add Tax Country
        Cbo_TAX_Country.Items.Add("NA")
        Cbo_TAX_Country.Items.Add("INDIA")
        Cbo_TAX_Country.Items.Add("U.A.E.")
        Cbo_TAX_Country.Items.Add("OTHER")
        Cbo_TAX_Country.Text = "NA"

        '--Add Kot Print On THE SPOT 02-SEPT-2022
        Cbo_KOT_Print_ONTHESPOT.Items.Add("Yes")
        Cbo_KOT_Print_ONTHESPOT.Items.Add("No")
        Cbo_KOT_Print_ONTHESPOT.Text = "Yes"


        ' The handler is attached to MouseMove, so it runs on every pointer movement over the
        ' button, not once per hover.
        AddHandler Cmd_Mb_Button.MouseMove, AddressOf X_Cmd_Mb_Button_MouseHover


        '----03-Oct-2022--
        Cbo_Credit_Card_Approve_Code_Required.Items.Add("Yes")
        ' Both credit-card requirement boxes default to "No", while KOT on-the-spot printing
        ' defaults to "Yes".
        Cbo_Credit_Card_Approve_Code_Required.Items.Add("No")
        Cbo_Credit_Card_Approve_Code_Required.Text = "No"

        Cbo_Credit_Card_Detail_Required.Items.Add("Yes")
        Cbo_Credit_Card_Detail_Required.Items.Add("No")
        Cbo_Credit_Card_Detail_Required.Text = "No"

    End Sub

End Class
