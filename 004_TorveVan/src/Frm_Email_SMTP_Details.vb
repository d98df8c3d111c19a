''' <summary>
''' Builds a fixed text sheet of SMTP host, port and SSL settings for four mail providers when the
''' form loads, and shows it in RichTextBox1. All values are literals; nothing comes from settings
''' or user input.
''' </summary>
Public Class Frm_Email_SMTP_Details

    Private Sub Frm_Email_SMTP_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' q1 holds the whole sheet. Each block adds a title, an s1 underline, three "label :
        ' value" lines and an s2 separator.
        Dim q1 As String = ""
        Dim s1 As String = "------------------------------------------------------------------"
        Dim s2 As String = "~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~"


        q1 = "Gmail Mail Server Detail" & vbNewLine
        q1 = q1 & s1 & vbNewLine

        ' Each label is padded to 16 characters before its colon, so the values line up only when
        ' the box uses a fixed-width font.
        q1 = q1 + ("SMTP Address    :  " & "smtp.gmail.com" & "  " & vbNewLine)
        q1 = q1 + ("Port No         :  " & "587" & "  " & vbNewLine)
        q1 = q1 + ("SSL Certificate :  " & "True" & "  " & vbNewLine)

        q1 = q1 & s2 & vbNewLine

        q1 = q1 & "Emirates Mail Server Detail" & vbNewLine
        q1 = q1 & s1 & vbNewLine

        q1 = q1 + ("SMTP Address    :  " & "mail.emirates.net.ae" & "  " & vbNewLine)
        q1 = q1 + ("Port No         :  " & "25" & "  " & vbNewLine)
        q1 = q1 + ("SSL Certificate :  " & "False" & "  " & vbNewLine)

        q1 = q1 & s2 & vbNewLine
        q1 = q1 & "Yahoo Mail Server Detail" & vbNewLine
        q1 = q1 & s1 & vbNewLine

        q1 = q1 + ("SMTP Address    :  " & "smtp.mail.yahoo.com" & "  " & vbNewLine)
        ' The port field is free text, so alternatives like "25  OR 587" appear exactly as typed.
        q1 = q1 + ("Port No         :  " & "25  OR 587" & "  " & vbNewLine)
        q1 = q1 + ("SSL Certificate :  " & "True" & "  " & vbNewLine)

        q1 = q1 & s2 & vbNewLine

        q1 = q1 & "Hot Mail Server Detail" & vbNewLine
        q1 = q1 & s1 & vbNewLine

        q1 = q1 + ("SMTP Address    :  " & "smtp.live.com" & "  " & vbNewLine)
        q1 = q1 + ("Port No         :  " & "25  OR 465" & "  " & vbNewLine)
        q1 = q1 + ("SSL Certificate :  " & "True" & "  " & vbNewLine)

        q1 = q1 & s2 & vbNewLine
        ' Setting Text replaces anything already in the box, so each load rebuilds the sheet in
        ' full.
        RichTextBox1.Text = q1

    End Sub
End Class
