''' <summary>
''' Shows the active service providers for one item as pages of buttons and records which one the
''' user clicks. The constructor stores the item ID. Load builds and runs the query, creates the
''' button panels through Fill_Buttons, then labels each button and wires it to
''' MB_Main_Group_Action. A click stores the button's "name::id" tag in XX_Selected_ServiceID and
''' hides the form, while Cancel clears it. Next and Previous move Pnl_Main_Group_Array_POSITION,
''' and Show_Group makes only that panel visible.
''' </summary>
Public Class Frm_FI_Service_Provider_SELECTION
    Private Cmd_MB_Main_Group_Name() As ThinkSoftLib001.ThinkSoftLib001
    Private Pnl_Main_Group_Array() As Panel
    ''' <summary>
    ''' Index of the panel being shown. Show_Group and the paging handlers treat index 1 as the
    ''' first page.
    ''' </summary>
    Private Pnl_Main_Group_Array_POSITION As Int16 = 0

    Dim X_Str As String = ""
    Dim X_Error As String = ""
    Dim X_Ds As New DataSet
    ''' <summary>
    ''' Holds "name::id" from the clicked button's tag, or empty after Cancel.
    ''' </summary>
    Public XX_Selected_ServiceID As String = ""
    Dim XX_Item_Cd As String
    Dim XX_ItemID As Integer
    Public Sub New(ByVal X_Item_Cd As String, ByVal X_Item_Desc As String, ByVal xItemID As Integer)


        InitializeComponent()
        Call Resize_Form(Me)
        XX_Item_Cd = X_Item_Cd.Trim
        XX_ItemID = xItemID
        Me.Text = "Please Select the Service Provider for : " & X_Item_Desc


    End Sub

    Private Sub Frm_FI_Service_Provider_SELECTION_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The first SELECT returns providers linked to this item. The second returns providers
        ' with no item links at all. The combined rows are sorted by First_Name.
        X_Str = " SELECT a.Service_Provider_ID"
        X_Str = X_Str & ",First_name  "
        X_Str = X_Str & " FROM FI_ServiceP_ItemS a ,FI_Service_Provider b  "
        X_Str = X_Str & " WHERE a.Service_Provider_ID=b.Service_Provider_ID "
        X_Str = X_Str & " and  ITEMID=" & 99999 & " "
        X_Str = X_Str & " and Active_InActive='Active' "
        X_Str = X_Str & " UNION all"
        X_Str = X_Str & " SELECT "
        X_Str = X_Str & " Service_Provider_ID"
        X_Str = X_Str & ",First_Name "
        X_Str = X_Str & " FROM FI_Service_Provider "
        ' Any provider with even one FI_ServiceP_ItemS row is excluded here, so providers with no
        ' item rows are offered for every item.
        X_Str = X_Str & " WHERE Service_Provider_ID not in (SELECT Service_Provider_ID FROM FI_ServiceP_ItemS group by  Service_Provider_ID having count(*) > 0)"
        X_Str = X_Str & " and Active_InActive='Active' "
        X_Str = X_Str & " order by First_Name"
        ' The 99999 marker is swapped for the item ID, so item 42 gives "ITEMID=42". Replace
        ' changes every "99999" in the text, not only the marker.
        X_Str = X_Str.Replace("99999", XX_ItemID)

        X_Ds = GetDataSet(X_Str, X_Error, "", True)

        ' On a query error the message is shown and no buttons are labelled or wired.
        If X_Error.Trim <> "" Then
            Dim Msg_From_CommandA As New MsgBoxThinkSoft(M_MsgBox_Title, X_Error, "", True, 0, True)
            Msg_From_CommandA.ShowDialog()
            Msg_From_CommandA.Dispose()
        Else


            Call Fill_Buttons(X_Ds, Me, Pnl_Service_Provider, _
                              Pnl_Main_Group_Array, Cmd_MB_Main_Group_Name, _
                              Cmd_MB_Main_Group, Cmd_Group_PREVIOUS, Cmd_Group_NEXT, _
                              Pnl_Main_Group_Array_POSITION, 4, 28)

            For i As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1

                ' Row i fills button i+1, because the button array is used from index 1. A row
                ' with name Ann and ID 7 gives the text "Ann (ID-7)" and the tag "Ann::7".
                Cmd_MB_Main_Group_Name(i + 1).Text = X_Ds.Tables(0).Rows(i).Item("First_name").ToString.Trim & " " & "(ID-" & X_Ds.Tables(0).Rows(i).Item("Service_Provider_ID").ToString.Trim & ")"
                Cmd_MB_Main_Group_Name(i + 1).Tag = X_Ds.Tables(0).Rows(i).Item("First_name").ToString.Trim & "::" & X_Ds.Tables(0).Rows(i).Item("Service_Provider_ID").ToString.Trim

                AddHandler Cmd_MB_Main_Group_Name(i + 1).Click, AddressOf MB_Main_Group_Action
            Next
        End If

    End Sub

    Private Sub Pnl_Service_Provider_Paint(sender As Object, e As PaintEventArgs) Handles Pnl_Service_Provider.Paint

    End Sub
    Private Sub MB_Main_Group_Action(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim btn As ThinkSoftLib001.ThinkSoftLib001 = CType(sender, ThinkSoftLib001.ThinkSoftLib001)
        XX_Selected_ServiceID = btn.Tag

        ' Hide rather than Close keeps the instance, so XX_Selected_ServiceID can still be read.
        Me.Hide()

    End Sub

    Private Sub Cmd_MB_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Cancel.Click
        XX_Selected_ServiceID = ""
        Me.Hide()

    End Sub

    Private Sub Cmd_MB_Main_Group_Click(sender As Object, e As EventArgs) Handles Cmd_MB_Main_Group.Click

    End Sub

    Private Sub Cmd_Group_NEXT_Click(sender As Object, e As EventArgs) Handles Cmd_Group_NEXT.Click

        Cmd_Group_PREVIOUS.Enabled = True
        Cmd_Group_PREVIOUS.ForeColor = Color.Black

        ' With UBound 3 and the position at 2, this gives 2+1=3, so Next is disabled just before
        ' moving to the last panel.
        If Pnl_Main_Group_Array_POSITION + 1 = UBound(Pnl_Main_Group_Array) Then
            Cmd_Group_NEXT.Enabled = False
            Cmd_Group_NEXT.ForeColor = Color.Gray
        End If
        Pnl_Main_Group_Array_POSITION = Pnl_Main_Group_Array_POSITION + 1
        Show_Group(Pnl_Main_Group_Array_POSITION)

    End Sub
    Private Sub Show_Group(ByVal X_Array_No As Int16)

        ' Next is made visible only on page 1 and only when UBound is at least 3.
        If X_Array_No = 1 Then If UBound(Pnl_Main_Group_Array) - 1 > 1 Then Cmd_Group_NEXT.Visible = True

        For i As Int16 = 1 To UBound(Pnl_Main_Group_Array)

            If i = X_Array_No Then
                Pnl_Main_Group_Array(i).Visible = True
            Else
                Pnl_Main_Group_Array(i).Visible = False
            End If

        Next

    End Sub

    Private Sub Cmd_Group_PREVIOUS_Click(sender As Object, e As EventArgs) Handles Cmd_Group_PREVIOUS.Click

        Pnl_Main_Group_Array_POSITION = Pnl_Main_Group_Array_POSITION - 1

        ' Stepping back always leaves a later page, so Next is enabled whenever there is more than
        ' one panel.
        If UBound(Pnl_Main_Group_Array) > 1 Then
            Cmd_Group_NEXT.Enabled = True
            Cmd_Group_NEXT.ForeColor = Color.Black
        Else
            Cmd_Group_NEXT.Enabled = False
            Cmd_Group_NEXT.ForeColor = Color.Gray
        End If

        Show_Group(Pnl_Main_Group_Array_POSITION)

        ' Previous is greyed out once the first page is reached again.
        If Pnl_Main_Group_Array_POSITION = 1 Then
            Cmd_Group_PREVIOUS.Enabled = False
            Cmd_Group_PREVIOUS.ForeColor = Color.Gray
        Else

        End If

    End Sub
End Class
