Imports C1.Win.C1FlexGrid
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Threading.Thread
Partial Public Class Frm_FI_StationMaster
    Inherits System.Windows.Forms.Form

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every list is filled and given its default before LoadScreen runs, so any value LoadScreen
    ''' assigns replaces these defaults.
    ''' </summary>
    Private Sub Frm_FI_StationMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cbo_MESS_RPB.Items.Add("No")
        Cbo_MESS_RPB.Items.Add("Yes")
        Cbo_MESS_RPB.Text = "No"

        Cbo_Code_Req_With_Name.Items.Add("No")
        Cbo_Code_Req_With_Name.Items.Add("Yes")
        Cbo_Code_Req_With_Name.Text = "No"

        Cbo_Customer_Default_Blank_Screen.Items.Add("No")
        Cbo_Customer_Default_Blank_Screen.Items.Add("Yes")
        Cbo_Customer_Default_Blank_Screen.Text = "No"

        Cbo_KOT_Monitor_Print_Req.Items.Add("No")
        Cbo_KOT_Monitor_Print_Req.Items.Add("Yes")
        Cbo_KOT_Monitor_Print_Req.Text = "No"

        ' No default text is set for the brand list, so it stays blank unless LoadScreen assigns
        ' one.
        Cbo_WS_Brand_Name.Items.Add("ENDEL")
        Cbo_WS_Brand_Name.Items.Add("RONGTA")
        Cbo_WS_Brand_Name.Items.Add("OHAUS")
        Cbo_WS_Brand_Name.Items.Add("EAGLE")
        Cbo_WS_Brand_Name.Items.Add("RONGTA(External)")


        Cbo_Bill_Details_Position.Items.Add("Right")
        Cbo_Bill_Details_Position.Items.Add("Left")
        Cbo_Bill_Details_Position.Text = "Right"

        CkhList_Station_For.Items.Add("Dine In")
        CkhList_Station_For.Items.Add("Take away")
        CkhList_Station_For.Items.Add("Delivery")
        CkhList_Station_For.Items.Add("Corporate")
        CkhList_Station_For.Items.Add("Drive Through")
        CkhList_Station_For.Items.Add("Staff")
        CkhList_Station_For.Items.Add("CashierInOut")
        CkhList_Station_For.Items.Add("Open Item Rate/Name allow to chage after Save")
        CkhList_Station_For.Items.Add("BillPrint")


        ' The direct e-mail list holds only the first six order types of the station list, in the
        ' same order, without CashierInOut, the open item option or BillPrint.
        CkhList_Direct_Email_Required.Items.Add("Dine In")
        CkhList_Direct_Email_Required.Items.Add("Take away")
        CkhList_Direct_Email_Required.Items.Add("Delivery")
        CkhList_Direct_Email_Required.Items.Add("Corporate")
        CkhList_Direct_Email_Required.Items.Add("Drive Through")
        CkhList_Direct_Email_Required.Items.Add("Staff")


        ' Only the group names reach the checked list; table_grp_cd is read but not kept, so items
        ' are matched by name text.
        X_Str = "select table_grp_cd"
        X_Str = X_Str + ",table_grp_name "
        X_Str = X_Str + " from FI_TABLE_GROUP_MASTER "
        X_Str = X_Str + " order by table_grp_name "
        X_Ds = Main.GetDataSet(X_Str, X_Error, "", True)

        ' On a query error or an empty result the table group list stays empty and no message is
        ' shown.
        If X_Error.Trim = "" Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                ' The Int16 counter limits this loop to 32,767 rows; a larger result raises an
                ' overflow.
                For X_RowCount As Int16 = 0 To X_Ds.Tables(0).Rows.Count - 1
                    Chk_TableGroup.Items.Add(X_Ds.Tables(0).Rows(X_RowCount).Item("table_grp_name").ToString.Trim)
                Next
            End If
        End If

        ' Unlike the other Yes/No lists, this one lists Yes first and defaults to Yes.
        Cbo_KOT_Printing_Pending_Alert_Required.Items.Add("Yes")
        Cbo_KOT_Printing_Pending_Alert_Required.Items.Add("No")
        Cbo_KOT_Printing_Pending_Alert_Required.Text = "Yes"

        LoadScreen()
        Main.Resize_Form(Me)

        ' These fixed 14-point Arial fonts are set after Main.Resize_Form, so any font that call
        ' gives these combos is replaced.
        Cbo_Send_Cashier_Closing.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Item_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Deleted_Items.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Service_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_Send_Consolidated_Sale_Summary.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_StockDisplay_BO.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        Cbo_WS_Auto_Com_Port.Font = New Font("Arial", 14, System.Drawing.FontStyle.Regular)
        ' The tabs are found by their control Name, so renaming either tab stops its removal in
        ' the cloud edition. Removal happens after LoadScreen, so their controls are still loaded
        ' first.
        If General_Variables.XXX_Is_Cloud_Restaurant_Sofware = True Then
            Tab_Main.TabPages.Remove(Tab_Main.TabPages.Item("Tab_SMS"))
            Tab_Main.TabPages.Remove(Tab_Main.TabPages.Item("Tab02_EmailSettings"))
        End If
    End Sub

End Class
