' Acts as a launcher menu for card setup: each button opens a child dialog modally, disposes it
' once it closes, then recolors its own button. Connection and location settings arrive through
' the constructor and are kept in fields. The child dialogs receive the stored database type and
' location code, together with the shared global user name, password, database path and server
' name. The card-issue button first has the user pick an active customer from a help list, then
' passes that customer's identity to the issue dialog.
Imports ThinkSoftLib001
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices

Public Class Frm_FI_Card_Type_Master
    Dim XX_POS_Local As Boolean
    Dim XX_Loc_Code As String
    Dim XX_IXBEVO_User_Name As String
    Dim XX_IXBEVO_User_Password As String
    Dim XX_Db_Type As String
    Dim XX_DB_Name As String
    Dim XX_SQL_SERVER_NM As String
    Dim XX_Action_Tag As String
    ''' <summary>
    ''' Only stores the session and connection values; nothing is read from the database here.
    ''' </summary>
    Public Sub New(ByVal x_pos_local As Boolean, ByVal X_IXBEVO_User_Name As String, ByVal X_IXBEVO_User_Password As String, ByVal X_Db_Type As String, ByVal X_DB_Name As String, ByVal X_SQL_SERVER_NM As String, ByVal X_Loc_Code As String)
        InitializeComponent()
        XX_POS_Local = x_pos_local
        XX_Loc_Code = X_Loc_Code
        XX_IXBEVO_User_Name = X_IXBEVO_User_Name
        XX_IXBEVO_User_Password = X_IXBEVO_User_Password
        XX_Db_Type = X_Db_Type
        XX_DB_Name = X_DB_Name
        XX_SQL_SERVER_NM = X_SQL_SERVER_NM
    End Sub
    ''' <summary>
    ''' Hides the debit, third-party and loyalty buttons, so their click handlers run only if
    ''' something else makes those buttons visible again.
    ''' </summary>
    Private Sub FI_Card_Master_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cmd_MB_Discount_Card.Visible = True
        Cmd_MB_Debit_TOPUP_Card.Visible = False
        Cmd_MB_Third_Party_Card.Visible = False
        Cmd_Mb_Loylaty_Card.Visible = False
        '******************Screen Resize********************
        Call PrisaTro_General_Variables.Resize_Form(Me)
    End Sub

    ''' <summary>
    ''' Disposing the form closes it with no save or confirmation step.
    ''' </summary>
    Private Sub ThinkSoftLib0013_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThinkSoftLib0013.Click
        Me.Dispose()
    End Sub

    Private Sub Cmd_Mb_Loylaty_Card_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Loylaty_Card.Click


        Dim f1 As New Frm_FI_Card_Type_Master_Loyalty(True, M_User_Name, M_User_PassWord, XX_Db_Type, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, XX_Loc_Code)
        f1.ShowDialog()
        f1.Dispose()
        ' Recoloring after the dialog closes marks this button as already visited.
        Cmd_Mb_Loylaty_Card.BaseColor = Color.Indigo
    End Sub

    Private Sub Cmd_MB_Discount_Card_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Discount_Card.Click
        Dim f1 As New Frm_FI_Card_Type_Master_Discount(True, M_User_Name, M_User_PassWord, XX_Db_Type, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, XX_Loc_Code)
        f1.ShowDialog()
        f1.Dispose()
        Cmd_MB_Discount_Card.BaseColor = Color.Indigo
    End Sub

    Private Sub Cmd_MB_Debit_TOPUP_Card_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Debit_TOPUP_Card.Click
        ' No dialog is opened for debit top-up cards; the user only sees this message.
        Dim msgBox As New MsgBoxThinkSoft(M_MsgBox_Title, "Sorry ........ Under Development.....", "", True)
        msgBox.ShowDialog()
        msgBox.Dispose()
        Cmd_MB_Debit_TOPUP_Card.BaseColor = Color.Indigo
    End Sub

    Private Sub Cmd_MB_Issue_Card_Creation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Issue_Card_Creation.Click
        Dim msg As String
        ' Lists only active callers (Status=1) of caller type 0 or 1; type 0 is labelled Local and
        ' any other type Corporate, and each row's zone name comes from a subquery on
        ' FI_ZONE_MASTER.
        msg = "select FName,CallerID,MName,LName,EmailID,Gender,Nationality,Addl1,Addl2,Addl3,Addl4,Addl5,City,Country,TRN,Fix_Per_Discount,Notes,Type,CallerIDNumber,(case Caller_Type when 0 then 'Local' else 'Corporate' end) as [Caller Type],(case Status when 1 then 'Active' else 'In-Active' end) as [Status],(select zone_name from FI_ZONE_MASTER WHERE zone_cd=a.zone_cd) as [ZoneName],Access_Card_No as  [AccessCardNo]  from FI_Caller_Master a where Status=1 and Caller_Type in(0,1) order by  FName,CallerID "
        Dim frmHlp As New Frm_Help("Customer List", msg, Date.MinValue, Date.MinValue, Me.Name, Nothing)
        frmHlp.ShowDialog()
        Dim X_Customer_No As Long = 0
        Dim X_Customer_contact_no As String = ""
        Dim X_Customer_Name As String = ""
        Dim X_Customer_LName As String = ""
        ' Values are read from the grid's current row by column name, so renaming FName, CallerID,
        ' CallerIDNumber or LName in the query breaks these lookups.
        If frmHlp.X_Selected = True Then
            X_Customer_Name = frmHlp.fg1(frmHlp.fg1.Row, frmHlp.fg1.Cols.IndexOf("FName"))
            X_Customer_contact_no = frmHlp.fg1(frmHlp.fg1.Row, frmHlp.fg1.Cols.IndexOf("CallerID"))
            X_Customer_No = frmHlp.fg1(frmHlp.fg1.Row, frmHlp.fg1.Cols.IndexOf("CallerIDNumber"))
            X_Customer_LName = frmHlp.fg1(frmHlp.fg1.Row, frmHlp.fg1.Cols.IndexOf("LName"))
        Else
            ' If the list is closed without a selection, the help form is disposed and no issue
            ' dialog opens.
            frmHlp.Dispose()
            Exit Sub
        End If
        frmHlp.Dispose()
        Dim f1 As New Frm_FI_Card_Master_ISSUE(True, M_User_Name, M_User_PassWord, XX_Db_Type, M_IXBEVO_DB_Path_For_access, M_IXBEVO_SQL_SERVER_NAME, XX_Loc_Code, X_Customer_No, X_Customer_contact_no, X_Customer_Name, X_Customer_LName)
        f1.ShowDialog()
        f1.Dispose()
        ' Uses Blue rather than the Indigo that the other buttons get after their dialogs close.
        Cmd_MB_Issue_Card_Creation.BaseColor = Color.Blue
    End Sub

    Private Sub Cmd_MB_Third_Party_Card_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Third_Party_Card.Click

    End Sub
End Class
