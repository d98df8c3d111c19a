<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FeedBackSuggestion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RTxt_Complaint = New System.Windows.Forms.RichTextBox()
        Me.lbl_FeedBack = New System.Windows.Forms.Label()
        Me.RTxt_Company_Details = New System.Windows.Forms.RichTextBox()
        Me.lbl_Company_Detail = New System.Windows.Forms.Label()
        Me.RTxt_Dealer = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Mb_Button_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Button_Send_Email = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RTxt_Mobile_No = New System.Windows.Forms.RichTextBox()
        Me.RTxt_EmailID = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RTxt_EmailID)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.RTxt_Mobile_No)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.RTxt_Complaint)
        Me.Panel1.Controls.Add(Me.lbl_FeedBack)
        Me.Panel1.Controls.Add(Me.RTxt_Company_Details)
        Me.Panel1.Controls.Add(Me.lbl_Company_Detail)
        Me.Panel1.Controls.Add(Me.RTxt_Dealer)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(517, 363)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mobile No"
        '
        'RTxt_Complaint
        '
        Me.RTxt_Complaint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTxt_Complaint.Location = New System.Drawing.Point(182, 160)
        Me.RTxt_Complaint.Name = "RTxt_Complaint"
        Me.RTxt_Complaint.Size = New System.Drawing.Size(329, 188)
        Me.RTxt_Complaint.TabIndex = 5
        Me.RTxt_Complaint.Text = ""
        '
        'lbl_FeedBack
        '
        Me.lbl_FeedBack.AutoSize = True
        Me.lbl_FeedBack.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FeedBack.ForeColor = System.Drawing.Color.Black
        Me.lbl_FeedBack.Location = New System.Drawing.Point(3, 162)
        Me.lbl_FeedBack.Name = "lbl_FeedBack"
        Me.lbl_FeedBack.Size = New System.Drawing.Size(164, 18)
        Me.lbl_FeedBack.TabIndex = 4
        Me.lbl_FeedBack.Text = "Feedback / Complaint "
        '
        'RTxt_Company_Details
        '
        Me.RTxt_Company_Details.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTxt_Company_Details.Location = New System.Drawing.Point(182, 87)
        Me.RTxt_Company_Details.Name = "RTxt_Company_Details"
        Me.RTxt_Company_Details.Size = New System.Drawing.Size(329, 20)
        Me.RTxt_Company_Details.TabIndex = 3
        Me.RTxt_Company_Details.Text = ""
        '
        'lbl_Company_Detail
        '
        Me.lbl_Company_Detail.AutoSize = True
        Me.lbl_Company_Detail.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Company_Detail.ForeColor = System.Drawing.Color.Black
        Me.lbl_Company_Detail.Location = New System.Drawing.Point(3, 89)
        Me.lbl_Company_Detail.Name = "lbl_Company_Detail"
        Me.lbl_Company_Detail.Size = New System.Drawing.Size(164, 18)
        Me.lbl_Company_Detail.TabIndex = 2
        Me.lbl_Company_Detail.Text = "Your Company Details"
        '
        'RTxt_Dealer
        '
        Me.RTxt_Dealer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTxt_Dealer.Location = New System.Drawing.Point(182, 13)
        Me.RTxt_Dealer.Name = "RTxt_Dealer"
        Me.RTxt_Dealer.Size = New System.Drawing.Size(329, 68)
        Me.RTxt_Dealer.TabIndex = 1
        Me.RTxt_Dealer.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dealer/Agent Reference"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Button_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Button_Send_Email)
        Me.Panel2.Location = New System.Drawing.Point(12, 428)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(517, 69)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_Mb_Button_Exit
        '
        Me.Cmd_Mb_Button_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default_Image
        Me.Cmd_Mb_Button_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Button_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Button_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Button_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Button_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Button_Exit.GlowingingSpeed = 50
        Me.Cmd_Mb_Button_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.One
        Me.Cmd_Mb_Button_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Button_Exit.Location = New System.Drawing.Point(3, 6)
        Me.Cmd_Mb_Button_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Button_Exit.Name = "Cmd_Mb_Button_Exit"
        Me.Cmd_Mb_Button_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Exit.Radius = 30
        Me.Cmd_Mb_Button_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show__WhenHover
        Me.Cmd_Mb_Button_Exit.Size = New System.Drawing.Size(122, 60)
        Me.Cmd_Mb_Button_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.One
        Me.Cmd_Mb_Button_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_Mb_Button_Exit.TabIndex = 37
        Me.Cmd_Mb_Button_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.One
        Me.Cmd_Mb_Button_Exit.Text = "Exit"
        Me.Cmd_Mb_Button_Exit.UseVisualStyleBackColor = False
        '
        'Cmd_Mb_Button_Send_Email
        '
        Me.Cmd_Mb_Button_Send_Email.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Default_Image
        Me.Cmd_Mb_Button_Send_Email.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Button_Send_Email.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Button_Send_Email.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Button_Send_Email.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Button_Send_Email.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Button_Send_Email.GlowingingSpeed = 50
        Me.Cmd_Mb_Button_Send_Email.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.One
        Me.Cmd_Mb_Button_Send_Email.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Button_Send_Email.Location = New System.Drawing.Point(385, 6)
        Me.Cmd_Mb_Button_Send_Email.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Button_Send_Email.Name = "Cmd_Mb_Button_Send_Email"
        Me.Cmd_Mb_Button_Send_Email.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Send_Email.Radius = 30
        Me.Cmd_Mb_Button_Send_Email.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show__WhenHover
        Me.Cmd_Mb_Button_Send_Email.Size = New System.Drawing.Size(122, 60)
        Me.Cmd_Mb_Button_Send_Email.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.One
        Me.Cmd_Mb_Button_Send_Email.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_Mb_Button_Send_Email.TabIndex = 36
        Me.Cmd_Mb_Button_Send_Email.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.One
        Me.Cmd_Mb_Button_Send_Email.Text = "Send Email"
        Me.Cmd_Mb_Button_Send_Email.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Yellow
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(527, 47)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "As This Complaint Is Going Through E-Mail, Hence Please Ensure The Internet Connec" & _
    "tion ON Before You Send."
        '
        'RTxt_Mobile_No
        '
        Me.RTxt_Mobile_No.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTxt_Mobile_No.Location = New System.Drawing.Point(182, 109)
        Me.RTxt_Mobile_No.Name = "RTxt_Mobile_No"
        Me.RTxt_Mobile_No.Size = New System.Drawing.Size(329, 20)
        Me.RTxt_Mobile_No.TabIndex = 7
        Me.RTxt_Mobile_No.Text = ""
        '
        'RTxt_EmailID
        '
        Me.RTxt_EmailID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTxt_EmailID.Location = New System.Drawing.Point(182, 133)
        Me.RTxt_EmailID.Name = "RTxt_EmailID"
        Me.RTxt_EmailID.Size = New System.Drawing.Size(329, 20)
        Me.RTxt_EmailID.TabIndex = 9
        Me.RTxt_EmailID.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(4, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Email ID"
        '
        'Frm_FeedBackSuggestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(531, 521)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Red
        Me.Name = "Frm_FeedBackSuggestion"
        Me.Text = "Feedback / Complaint Form"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Mb_Button_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Button_Send_Email As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RTxt_Complaint As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl_FeedBack As System.Windows.Forms.Label
    Friend WithEvents RTxt_Company_Details As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl_Company_Detail As System.Windows.Forms.Label
    Friend WithEvents RTxt_Dealer As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RTxt_Mobile_No As System.Windows.Forms.RichTextBox
    Friend WithEvents RTxt_EmailID As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
