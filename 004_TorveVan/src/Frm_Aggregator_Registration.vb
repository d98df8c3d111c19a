''' <summary>
''' Edits three aggregator store details (reference ID, email ID and restaurant name) that persist
''' in the per-user Visual Basic application settings under one application name and one section.
''' Load reads each key into its text box, and Save writes the boxes back to the same keys. The two
''' methods share state only through those stored settings, so the application, section and key
''' strings must match exactly in both.
''' </summary>
Public Class Frm_Aggregator_Registration

    Public X_Default_Settings As String


    Private Sub Frm_Aggregator_Registration_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim X_UP_APIStores_Email_ID As String = ""
        Dim X_UP_APIStores_Ref_Id As String = ""
        Dim X_UP_APIStores_Name As String = ""


        ' GetSetting returns the empty default when a key has never been saved, so a first run
        ' shows blank boxes.
        X_UP_APIStores_Email_ID = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Email_ID", "")
        X_UP_APIStores_Ref_Id = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Ref_Id", "")
        X_UP_APIStores_Name = GetSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Name", "")

        Txt_UP_APIStores_Ref_Id.Text = X_UP_APIStores_Ref_Id
        Txt_UP_APIStores_Email_ID.Text = X_UP_APIStores_Email_ID
        Txt_UP_APIStores_Name.Text = X_UP_APIStores_Name
    End Sub

    Private Sub Cmd_Save_Click(sender As System.Object, e As System.EventArgs) Handles Cmd_Save.Click

        ' The checks run in the order reference ID, email, then name, and the first blank field
        ' stops the save; whitespace-only input counts as blank.
        If Txt_UP_APIStores_Ref_Id.Text.Trim = "" Then
            MsgBox("Please enter Reference ID...........!", vbInformation)
            Exit Sub
        End If

        If Txt_UP_APIStores_Email_ID.Text.Trim = "" Then
            MsgBox("Please enter Reference Email ID...........!", vbInformation)
            Exit Sub
        End If

        If Txt_UP_APIStores_Name.Text.Trim = "" Then
            MsgBox("Please enter POS Restaurant Name...........!", vbInformation)
            Exit Sub
        End If

        Dim MsgBox_Ans As Int16

        ' vbDefaultButton2 makes No the default button, so pressing Enter does not save.
        MsgBox_Ans = MsgBox("Are you sure to update Aggregator Details......?", vbQuestion + vbYesNo + vbDefaultButton2)
        If MsgBox_Ans = vbYes Then
            ' Values are stored trimmed, so the next Load shows them without surrounding spaces.
            SaveSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Ref_Id", Txt_UP_APIStores_Ref_Id.Text.Trim)
            SaveSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Email_ID", Txt_UP_APIStores_Email_ID.Text.Trim)
            SaveSetting("IXBEVO-POS hospitality", "Aggregator_Details", "UP_APIStores_Name", Txt_UP_APIStores_Name.Text.Trim)
            MsgBox("SuccessFully Saved.........!", vbInformation)
        End If


    End Sub
End Class
