''' <summary>
''' Displays setup help text for a topic chosen from a combo box. Load fills the combo with four
''' topic titles. Both a selection change and a click on the combo pass the combo's current text to
''' Change, which rewrites the rich text box. Change compares that text exactly with the same four
''' titles, so the strings added in Load and the strings tested in Change must stay identical, or
''' the chosen topic shows nothing. Exit disposes the form rather than hiding it, so this instance
''' cannot be shown again.
''' </summary>
Public Class Frm_Guide_Instruction

    Private Sub Cmd_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Exit.Click

        Me.Dispose()
    End Sub

    Private Sub Frm_Guide_Instruction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These titles also act as the keys Change tests against, so renaming one here without
        ' editing the matching If in Change leaves that topic blank.
        Cbo_Type.Items.Add("How to put image in TAB")
        Cbo_Type.Items.Add("Local Database Report configuration by Brightline dyndns")
        Cbo_Type.Items.Add("Cloud Report Database Configuraiton")
        Cbo_Type.Items.Add("Register Aggregator for OnLine Integration")


        ' The font is set after Main.Resize_Form, so if that call changes the combo's font, this
        ' 16 pt bold Arial replaces it.
        Call Main.Resize_Form(Me)
        Cbo_Type.Font = New Font("Arial", 16, FontStyle.Bold)
    End Sub

    Private Sub Cbo_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Type.SelectedIndexChanged

        ' The combo's text, not its index, is what selects the topic, so reordering the items in
        ' Load does not affect which text appears.
        Call Change(Cbo_Type.Text)
    End Sub

    ''' <summary>
    ''' Each topic is built in XX by appending lines and then assigned to the box in one step. The
    ''' four Ifs are independent, but each title matches only one of them, so at most one block
    ''' runs. Any other text, including an empty string, leaves the box empty.
    ''' </summary>
    Private Sub Change(ByVal X_String As String)

        Try
            ' Clearing first stops an unmatched title from leaving the previous topic on screen.
            Rct_Contains.Text = ""
            Dim XX As String = ""

            If X_String = "How to put image in TAB" Then
                XX = " Display Item Image in TAB" & vbNewLine
                XX += "==================================" & vbNewLine
                XX += "01) make one folder applicaiton folder\Pictures\Items\{item_cd}.jpg   or .jpeg" & vbNewLine
                XX += "02) update database from pos" & vbNewLine
                XX += "03) copy all images to {IIS Root folder}\Pcitures\Items" & vbNewLine

                Rct_Contains.Text = XX
            End If

            If X_String = "Local Database Report configuration by Brightline dyndns" Then
                XX = "Local Database Report configuration by Brightline dyndns" & vbNewLine
                XX += "================================================" & vbNewLine & vbNewLine
                ' This step ends without vbNewLine, so its text runs straight into the next
                ' appended sentence on the same line.
                XX += "01) Make fix static IP for POS server for example (192.168.1.254)"
                XX += "And last 3 digit should be 254 (Ensure pos server to be connected wired / NOT WIRELESS)" & vbNewLine & vbNewLine

                XX += "02) Do port forwarding port no : 1433 , TCP only against same abover server ip (ex. 192.168.1.254) " & vbNewLine & vbNewLine
                XX += "03) If Client has cloud router then we need to be done from etisalat person " & vbNewLine & vbNewLine
                XX += "04) you need to get our dns address from brightline and register in POS system " & vbNewLine & vbNewLine
                XX += "05) To Register DNS Address GOTO Setup Masters & Reports--> Utility---> Update our DNS Address in Local PC" & vbNewLine & vbNewLine
                Rct_Contains.Text = XX
            End If

            If X_String = "Cloud Report Database Configuraiton" Then
                XX = "Cloud Report Database Configuraiton" & vbNewLine
                XX += "================================================" & vbNewLine & vbNewLine
                XX += "01) Get Cloud Database Credentials (i.e. DB Server/DB Name...etc) from Brightline Representative" & vbNewLine & vbNewLine
                XX += "02) To Register GOTO Setup Masters & Reports  ==> Company Information ==>Cloud Server(in TAB Setting)" & vbNewLine & vbNewLine
                XX += "03) Get File : RestAutoUpdateCloud.exe from Brightline Representative and put in {Application Folder}" & vbNewLine & vbNewLine
                XX += "04) Install Smart Report Service Utility And confiugure the path of RestAutoUpdateCloud.exe in LoadEXE.txt file at Smart Report service root folder" & vbNewLine & vbNewLine

                Rct_Contains.Text = XX
            End If

            If X_String = "Register Aggregator for OnLine Integration" Then
                XX = "Register Aggregator for OnLine Integration" & vbNewLine
                XX += "================================================" & vbNewLine & vbNewLine
                XX += "01) Please get the Credentials(Registered Email ID,Store ID,Store Name) from Brightline Representative" & vbNewLine & vbNewLine
                XX += "02) To Register GOTO Utility--> Register Aggregator for OnLine Integration" & vbNewLine & vbNewLine
                XX += "03) Ensure the file {Application Folder}/OLI.EXE " & vbNewLine & vbNewLine

                Rct_Contains.Text = XX
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cbo_Type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Type.Click
        ' Clicking the combo also calls Change, so the current topic is redrawn even when the
        ' selection has not changed.
        Call Change(Cbo_Type.Text)
    End Sub
End Class
