''' <summary>
''' Shows one appointment, found by the ID given to the constructor, in read-only text fields. On
''' load, Load_Data runs one query on FI_App_Sch with subqueries that fetch the customer, service
''' and service-provider names, then fills the fields from the first row returned. Neither button
''' closes or deletes anything: each only hides the form, so the instance and its public
''' XX_Action_Deleted flag can still be read afterwards, and only Delete sets the flag.
''' </summary>
Public Class Frm_View_Appointment

    Private XX_App_ID As Long

    Sub New(ByVal X_App_ID As Long)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        XX_App_ID = X_App_ID

    End Sub

    Private X_Str As String = ""
    Private X_Error As String = ""
    Private X_DS As DataSet
    Public XX_Action_Deleted As Boolean = False

    Private Sub Frm_View_Appointment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Load_Data()
        Resize_Form(Me)
    End Sub
    Private Sub Load_Data()
        X_Str = "select "
        X_Str &= " App_ID"
        X_Str &= ",App_DateTime"
        X_Str &= ",Cust_ID"
        X_Str &= ",ITEM_CD"
        X_Str &= ",User_ID_Attended"
        X_Str &= ",ItemID"
        X_Str &= ",UserID"
        X_Str &= ",UserName"
        X_Str &= ",StationID"
        X_Str &= ",StationName"
        X_Str &= ",Attended_UserID"
        X_Str &= ",Attended_UserName"
        X_Str &= ",Attended_StationID"
        X_Str &= ",Attended_StationName"
        X_Str &= ",SP_ID"
        X_Str &= ",Created_Date"
        X_Str &= ",Attended_Date"
        X_Str &= ",Notes"
        X_Str &= ",ComboID"
        X_Str &= ",(select FName from FI_Caller_Master where CallerIDNumber=a.Cust_ID) as [CustomerName]"
        X_Str &= ",(select CallerID from FI_Caller_Master where CallerIDNumber=a.Cust_ID) as [CustomerMobileNo]"
        X_Str &= ",(select item_desc from fi_itmmast where itemID = a.ItemID ) as [ServiceName]"
        X_Str &= ",(select First_name from FI_Service_Provider where Service_Provider_ID = a.SP_ID ) as [ServicePName]"
        X_Str &= " from FI_App_Sch a"
        ' The filter is on App_ID_COMBO, so several rows can match, but only row 0 is shown.
        X_Str &= " where App_ID_COMBO=" & XX_App_ID
        X_DS = GetDataSet(X_Str, X_Error, "", True)
        ' Any error text reported through X_Error leaves every field blank, and so does an empty
        ' result.
        If X_Error.Trim() = "" Then
            If X_DS.Tables(0).Rows.Count > 0 Then
                Txt_App_ID.Text = XX_App_ID
                ' Shows a two-digit day, short month name and four-digit year, then 12-hour time
                ' with AM or PM.
                Txt_Date_And_Time.Text = Format(X_DS.Tables(0).Rows(0)("App_DateTime"), "dd-MMM-yyyy hh:mm tt")
                Txt_Customer_Detail.Text = X_DS.Tables(0).Rows(0)("CustomerName").ToString().Trim() & ",M:" & X_DS.Tables(0).Rows(0)("CustomerMobileNo").ToString().Trim()
                Txt_Service.Text = X_DS.Tables(0).Rows(0)("ServiceName").ToString().Trim()
                Txt_ServiceP.Text = X_DS.Tables(0).Rows(0)("ServicePName").ToString().Trim()
                Txt_Notes.Text = X_DS.Tables(0).Rows(0)("Notes").ToString().Trim()

                ' Val turns an empty or non-numeric ComboID into 0, which shows as Single.
                If Val(X_DS.Tables(0).Rows(0)("ComboID").ToString()) > 0 Then
                    Txt_Combo_Single.Text = "Combo"
                Else
                    Txt_Combo_Single.Text = "Single"
                End If


            End If
        End If

    End Sub

    Private Sub Cmd_MB_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Delete.Click
        XX_Action_Deleted = True
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Done_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Done.Click
        ' Done leaves XX_Action_Deleted False, so it can be told apart from Delete.
        Me.Hide()
    End Sub
End Class
