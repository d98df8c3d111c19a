<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerifyCustomer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerifyCustomer))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lsbStatus = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.lblFPId = New System.Windows.Forms.Label()
        Me.lblEMailId = New System.Windows.Forms.Label()
        Me.lblMobileNo = New System.Windows.Forms.Label()
        Me.lblExperience = New System.Windows.Forms.Label()
        Me.lblMaritalStatus = New System.Windows.Forms.Label()
        Me.lblNationality = New System.Windows.Forms.Label()
        Me.lblDOB = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblGender = New System.Windows.Forms.Label()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.AxZKFPEngX1 = New AxZKFPEngXControl.AxZKFPEngX()
        Me.Cmd_Key_Pad = New System.Windows.Forms.Button()
        Me.Lbl_Caption = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.AxZKFPEngX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(294, 231)
        Me.Panel1.TabIndex = 11
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(19, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(253, 201)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lsbStatus
        '
        Me.lsbStatus.FormattingEnabled = True
        Me.lsbStatus.ItemHeight = 15
        Me.lsbStatus.Location = New System.Drawing.Point(12, 311)
        Me.lsbStatus.Name = "lsbStatus"
        Me.lsbStatus.Size = New System.Drawing.Size(294, 124)
        Me.lsbStatus.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblRemark)
        Me.Panel2.Controls.Add(Me.lblFPId)
        Me.Panel2.Controls.Add(Me.lblEMailId)
        Me.Panel2.Controls.Add(Me.lblMobileNo)
        Me.Panel2.Controls.Add(Me.lblExperience)
        Me.Panel2.Controls.Add(Me.lblMaritalStatus)
        Me.Panel2.Controls.Add(Me.lblNationality)
        Me.Panel2.Controls.Add(Me.lblDOB)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lblGender)
        Me.Panel2.Controls.Add(Me.lblCustomerName)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(326, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 361)
        Me.Panel2.TabIndex = 14
        Me.Panel2.Visible = False
        '
        'lblRemark
        '
        Me.lblRemark.BackColor = System.Drawing.Color.White
        Me.lblRemark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemark.Location = New System.Drawing.Point(118, 226)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(343, 122)
        Me.lblRemark.TabIndex = 29
        Me.lblRemark.Text = "Customer Name"
        '
        'lblFPId
        '
        Me.lblFPId.BackColor = System.Drawing.Color.White
        Me.lblFPId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFPId.Location = New System.Drawing.Point(118, 198)
        Me.lblFPId.Name = "lblFPId"
        Me.lblFPId.Size = New System.Drawing.Size(110, 20)
        Me.lblFPId.TabIndex = 28
        Me.lblFPId.Text = "Customer Name"
        Me.lblFPId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEMailId
        '
        Me.lblEMailId.BackColor = System.Drawing.Color.White
        Me.lblEMailId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEMailId.Location = New System.Drawing.Point(118, 171)
        Me.lblEMailId.Name = "lblEMailId"
        Me.lblEMailId.Size = New System.Drawing.Size(343, 20)
        Me.lblEMailId.TabIndex = 27
        Me.lblEMailId.Text = "Customer Name"
        Me.lblEMailId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMobileNo
        '
        Me.lblMobileNo.BackColor = System.Drawing.Color.White
        Me.lblMobileNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMobileNo.Location = New System.Drawing.Point(118, 145)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(343, 20)
        Me.lblMobileNo.TabIndex = 26
        Me.lblMobileNo.Text = "Customer Name"
        Me.lblMobileNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExperience
        '
        Me.lblExperience.BackColor = System.Drawing.Color.White
        Me.lblExperience.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExperience.Location = New System.Drawing.Point(118, 120)
        Me.lblExperience.Name = "lblExperience"
        Me.lblExperience.Size = New System.Drawing.Size(343, 20)
        Me.lblExperience.TabIndex = 25
        Me.lblExperience.Text = "Customer Name"
        Me.lblExperience.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaritalStatus
        '
        Me.lblMaritalStatus.BackColor = System.Drawing.Color.White
        Me.lblMaritalStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMaritalStatus.Location = New System.Drawing.Point(118, 95)
        Me.lblMaritalStatus.Name = "lblMaritalStatus"
        Me.lblMaritalStatus.Size = New System.Drawing.Size(343, 20)
        Me.lblMaritalStatus.TabIndex = 24
        Me.lblMaritalStatus.Text = "Customer Name"
        Me.lblMaritalStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNationality
        '
        Me.lblNationality.BackColor = System.Drawing.Color.White
        Me.lblNationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNationality.Location = New System.Drawing.Point(118, 68)
        Me.lblNationality.Name = "lblNationality"
        Me.lblNationality.Size = New System.Drawing.Size(343, 20)
        Me.lblNationality.TabIndex = 23
        Me.lblNationality.Text = "Customer Name"
        Me.lblNationality.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDOB
        '
        Me.lblDOB.BackColor = System.Drawing.Color.White
        Me.lblDOB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDOB.Location = New System.Drawing.Point(346, 41)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(115, 20)
        Me.lblDOB.TabIndex = 22
        Me.lblDOB.Text = "Customer Name"
        Me.lblDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(282, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 15)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Birth Date"
        '
        'lblGender
        '
        Me.lblGender.BackColor = System.Drawing.Color.White
        Me.lblGender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGender.Location = New System.Drawing.Point(118, 42)
        Me.lblGender.Name = "lblGender"
        Me.lblGender.Size = New System.Drawing.Size(145, 20)
        Me.lblGender.TabIndex = 20
        Me.lblGender.Text = "Customer Name"
        Me.lblGender.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCustomerName
        '
        Me.lblCustomerName.BackColor = System.Drawing.Color.White
        Me.lblCustomerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCustomerName.Location = New System.Drawing.Point(118, 17)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(343, 20)
        Me.lblCustomerName.TabIndex = 19
        Me.lblCustomerName.Text = "Customer Name"
        Me.lblCustomerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(56, 227)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 15)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Remarks"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 201)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Fingerprint ID"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(56, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 15)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "E-Mail ID"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(69, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Mobile"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(44, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 15)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Experience"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(34, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 15)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Marital Status"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 15)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Nationality"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Gender"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Customer Name"
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExit.Location = New System.Drawing.Point(105, 440)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(110, 50)
        Me.cmdExit.TabIndex = 15
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'AxZKFPEngX1
        '
        Me.AxZKFPEngX1.Enabled = True
        Me.AxZKFPEngX1.Location = New System.Drawing.Point(12, 445)
        Me.AxZKFPEngX1.Name = "AxZKFPEngX1"
        Me.AxZKFPEngX1.OcxState = CType(resources.GetObject("AxZKFPEngX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxZKFPEngX1.Size = New System.Drawing.Size(24, 24)
        Me.AxZKFPEngX1.TabIndex = 16
        '
        'Cmd_Key_Pad
        '
        Me.Cmd_Key_Pad.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Key_Pad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cmd_Key_Pad.Location = New System.Drawing.Point(272, 440)
        Me.Cmd_Key_Pad.Name = "Cmd_Key_Pad"
        Me.Cmd_Key_Pad.Size = New System.Drawing.Size(65, 50)
        Me.Cmd_Key_Pad.TabIndex = 17
        Me.Cmd_Key_Pad.Text = "Key Pad"
        Me.Cmd_Key_Pad.UseVisualStyleBackColor = True
        '
        'Lbl_Caption
        '
        Me.Lbl_Caption.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Caption.Location = New System.Drawing.Point(12, 9)
        Me.Lbl_Caption.Name = "Lbl_Caption"
        Me.Lbl_Caption.Size = New System.Drawing.Size(293, 60)
        Me.Lbl_Caption.TabIndex = 18
        Me.Lbl_Caption.Text = "Label3"
        Me.Lbl_Caption.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmVerifyCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 491)
        Me.Controls.Add(Me.Lbl_Caption)
        Me.Controls.Add(Me.Cmd_Key_Pad)
        Me.Controls.Add(Me.AxZKFPEngX1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lsbStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVerifyCustomer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verify User / Employee Fingerprint"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.AxZKFPEngX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lsbStatus As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents lblGender As System.Windows.Forms.Label
    Friend WithEvents lblDOB As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblNationality As System.Windows.Forms.Label
    Friend WithEvents lblMaritalStatus As System.Windows.Forms.Label
    Friend WithEvents lblExperience As System.Windows.Forms.Label
    Friend WithEvents lblFPId As System.Windows.Forms.Label
    Friend WithEvents lblEMailId As System.Windows.Forms.Label
    Friend WithEvents lblMobileNo As System.Windows.Forms.Label
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents AxZKFPEngX1 As AxZKFPEngXControl.AxZKFPEngX
    Friend WithEvents Cmd_Key_Pad As System.Windows.Forms.Button
    Friend WithEvents Lbl_Caption As System.Windows.Forms.Label
End Class
