''' <summary>
''' Shows a fixed, step-by-step guide to creating OAuth client credentials and obtaining a refresh
''' token for contact synchronisation, in a text box. The load handler builds the whole guide as one
''' string, puts it into Txt_MessageBox, then resizes the form, and the Exit button disposes the
''' form.
''' </summary>
Public Class Frm_Gmail_Sync_Procedures

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click
        ' Disposing closes the form; nothing typed into the text box is kept.
        Me.Dispose()
    End Sub

    Private Sub Frm_Gmail_Sync_Procedures_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each step is appended as its own line ending in vbCrLf, so the text box shows one
        ' instruction per line. The final line has no break, so no empty line trails the text.
        Dim X_Text As String = ""
        ' The first group of steps covers creating the account and project and setting up the
        ' consent screen.
        X_Text = " create email - anyemail@gmail.com" & vbCrLf
        X_Text = X_Text & " go to google cloud plaform console" & vbCrLf
        X_Text = X_Text & " then login in google clud plateform " & vbCrLf
        X_Text = X_Text & " api services " & vbCrLf
        X_Text = X_Text & " dashbaord" & vbCrLf
        X_Text = X_Text & " create project " & vbCrLf
        X_Text = X_Text & " project Name - any name then click on create. " & vbCrLf
        X_Text = X_Text & " Select Case project " & vbCrLf
        X_Text = X_Text & " Click on credintional " & vbCrLf
        X_Text = X_Text & " create credintional " & vbCrLf
        X_Text = X_Text & " clcik on -OAuth clint ID " & vbCrLf
        X_Text = X_Text & " configure consent screen " & vbCrLf
        X_Text = X_Text & " Select Case extranel " & vbCrLf
        X_Text = X_Text & " publishing status - testing: Click n(PUBLISH APP) THEN CONFIRM." & vbCrLf
        X_Text = X_Text & " app Name - whatsp, user suppport email-clint email, developer contact information-clint email then save And contiune " & vbCrLf
        X_Text = X_Text & " scop =just skip " & vbCrLf
        X_Text = X_Text & " then summary just skip And save And contiune" & vbCrLf
        ' Next, a web-application client is created with an allowed origin and redirect entry,
        ' which produces the client ID and secret used later.
        X_Text = X_Text & " create credentional" & vbCrLf
        X_Text = X_Text & " OAuth client id" & vbCrLf
        X_Text = X_Text & " then appliacation type=WEB APPLICATION." & vbCrLf
        X_Text = X_Text & " THEN -AUTROIZED JAVA SCRIPT ORGIINS-https://localhost." & vbCrLf
        X_Text = X_Text & " THEN - Authorized redirect URIs-https://developers.google.com/oauthplayground." & vbCrLf
        X_Text = X_Text & " then create" & vbCrLf
        X_Text = X_Text & " Now api created done(Then we will have clint id, clint secret key)" & vbCrLf
        ' The playground is then set to use the client ID and secret just created instead of its
        ' own defaults.
        X_Text = X_Text & " then open New tab type:https : //developers.google.com/oauthplayground/" & vbCrLf
        X_Text = X_Text & " then go to setting" & vbCrLf
        X_Text = X_Text & " then click down (Use your own OAuth credentials)" & vbCrLf
        X_Text = X_Text & " then OAuth Client ID" & vbCrLf
        X_Text = X_Text & " OAuth Client secret" & vbCrLf
        X_Text = X_Text & " please fill then close it must be saved" & vbCrLf
        ' Next, the contacts scope is selected and authorised, and the contacts API is enabled for
        ' the project.
        X_Text = X_Text & " then go to step 1" & vbCrLf
        X_Text = X_Text & " clik on people Api v 1" & vbCrLf
        X_Text = X_Text & " then select-https://www.googleapis.com/auth/contacts" & vbCrLf
        X_Text = X_Text & " then Click authrized AIP. " & vbCrLf
        X_Text = X_Text & " THEN GO TO DASHBAROD-ENABLE API And SERVIES" & vbCrLf
        X_Text = X_Text & " THEN TYPE IN SEACH- PEOPLE" & vbCrLf
        X_Text = X_Text & " THEN Select Case GOOGLE PEOPLE API" & vbCrLf
        X_Text = X_Text & " THEN DO IT (ENABLE)" & vbCrLf
        X_Text = X_Text & " JUST WAIT IT WILL BE DONE." & vbCrLf
        X_Text = X_Text & " THEN Log IN EMAIL " & vbCrLf
        X_Text = X_Text & " it WILL COME (GOODLE HASNOT VERIFED THIS APP)-HIDE ADVACED THEN CLICK ON GO TO PROJECT NAME " & vbCrLf
        X_Text = X_Text & " Continue Do" & vbCrLf
        ' Step 2 exchanges the authorisation code for tokens; the refresh token is the value the
        ' user is told to copy.
        X_Text = X_Text & " STEP-2" & vbCrLf
        X_Text = X_Text & " OAUTH 2.0 PLAYGROUND" & vbCrLf
        X_Text = X_Text & " CLOCK exchange authrozation code for token" & vbCrLf
        X_Text = X_Text & " then copy Refresh token" & vbCrLf
        X_Text = X_Text & " final done"
        ' The text is assigned once after it is fully built, rather than line by line.
        Txt_MessageBox.Text = X_Text
        ' Resizing runs after the text is set, so it acts on the filled text box.
        Call Resize_Form(Me)
    End Sub
End Class
