<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSupplierMast_BACKOFFICE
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
        Me.Txt_Party_Cd = New System.Windows.Forms.TextBox()
        Me.Txt_off_phone = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_email_no = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_MOBILE_NO = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_GST_NO = New System.Windows.Forms.TextBox()
        Me.Txt_ADDL3 = New System.Windows.Forms.TextBox()
        Me.Txt_ADDL2 = New System.Windows.Forms.TextBox()
        Me.Txt_ADDL1 = New System.Windows.Forms.TextBox()
        Me.Txt_Party_Nm = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Reset = New System.Windows.Forms.Button()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Cmd_KB = New System.Windows.Forms.Button()
        Me.Cmd_List_Of_Customer = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Cbo_Gender = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Cbo_Gender)
        Me.Panel1.Controls.Add(Me.Txt_Party_Cd)
        Me.Panel1.Controls.Add(Me.Txt_off_phone)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Txt_email_no)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Txt_MOBILE_NO)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Txt_GST_NO)
        Me.Panel1.Controls.Add(Me.Txt_ADDL3)
        Me.Panel1.Controls.Add(Me.Txt_ADDL2)
        Me.Panel1.Controls.Add(Me.Txt_ADDL1)
        Me.Panel1.Controls.Add(Me.Txt_Party_Nm)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(367, 286)
        Me.Panel1.TabIndex = 0
        '
        'Txt_Party_Cd
        '
        Me.Txt_Party_Cd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Party_Cd.Location = New System.Drawing.Point(264, 261)
        Me.Txt_Party_Cd.Name = "Txt_Party_Cd"
        Me.Txt_Party_Cd.Size = New System.Drawing.Size(82, 22)
        Me.Txt_Party_Cd.TabIndex = 17
        Me.Txt_Party_Cd.Tag = "Mobile Number"
        Me.Txt_Party_Cd.Visible = False
        '
        'Txt_off_phone
        '
        Me.Txt_off_phone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_off_phone.Location = New System.Drawing.Point(110, 189)
        Me.Txt_off_phone.Name = "Txt_off_phone"
        Me.Txt_off_phone.Size = New System.Drawing.Size(245, 22)
        Me.Txt_off_phone.TabIndex = 16
        Me.Txt_off_phone.Tag = "Mobile Number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 16)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Office No"
        '
        'Txt_email_no
        '
        Me.Txt_email_no.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_email_no.Location = New System.Drawing.Point(110, 137)
        Me.Txt_email_no.Name = "Txt_email_no"
        Me.Txt_email_no.Size = New System.Drawing.Size(245, 22)
        Me.Txt_email_no.TabIndex = 14
        Me.Txt_email_no.Tag = "Email ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Email ID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "TRN No"
        '
        'Txt_MOBILE_NO
        '
        Me.Txt_MOBILE_NO.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MOBILE_NO.Location = New System.Drawing.Point(110, 111)
        Me.Txt_MOBILE_NO.Name = "Txt_MOBILE_NO"
        Me.Txt_MOBILE_NO.Size = New System.Drawing.Size(245, 22)
        Me.Txt_MOBILE_NO.TabIndex = 11
        Me.Txt_MOBILE_NO.Tag = "Mobile Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Mobile No"
        '
        'Txt_GST_NO
        '
        Me.Txt_GST_NO.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_GST_NO.Location = New System.Drawing.Point(110, 163)
        Me.Txt_GST_NO.Name = "Txt_GST_NO"
        Me.Txt_GST_NO.Size = New System.Drawing.Size(245, 22)
        Me.Txt_GST_NO.TabIndex = 9
        Me.Txt_GST_NO.Tag = "TRN (Tax Registration Number)"
        '
        'Txt_ADDL3
        '
        Me.Txt_ADDL3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ADDL3.Location = New System.Drawing.Point(110, 85)
        Me.Txt_ADDL3.Name = "Txt_ADDL3"
        Me.Txt_ADDL3.Size = New System.Drawing.Size(245, 22)
        Me.Txt_ADDL3.TabIndex = 8
        Me.Txt_ADDL3.Tag = "Address Line 3"
        '
        'Txt_ADDL2
        '
        Me.Txt_ADDL2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ADDL2.Location = New System.Drawing.Point(110, 59)
        Me.Txt_ADDL2.Name = "Txt_ADDL2"
        Me.Txt_ADDL2.Size = New System.Drawing.Size(245, 22)
        Me.Txt_ADDL2.TabIndex = 7
        Me.Txt_ADDL2.Tag = "Address Line 2"
        '
        'Txt_ADDL1
        '
        Me.Txt_ADDL1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ADDL1.Location = New System.Drawing.Point(110, 33)
        Me.Txt_ADDL1.Name = "Txt_ADDL1"
        Me.Txt_ADDL1.Size = New System.Drawing.Size(245, 22)
        Me.Txt_ADDL1.TabIndex = 6
        Me.Txt_ADDL1.Tag = "Address Line 1"
        '
        'Txt_Party_Nm
        '
        Me.Txt_Party_Nm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Party_Nm.Location = New System.Drawing.Point(110, 7)
        Me.Txt_Party_Nm.Name = "Txt_Party_Nm"
        Me.Txt_Party_Nm.Size = New System.Drawing.Size(245, 22)
        Me.Txt_Party_Nm.TabIndex = 0
        Me.Txt_Party_Nm.Tag = "Customer Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Address :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Party Name"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Reset)
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_Save)
        Me.Panel2.Location = New System.Drawing.Point(3, 308)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(478, 48)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_Reset
        '
        Me.Cmd_Reset.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Reset.Location = New System.Drawing.Point(189, 6)
        Me.Cmd_Reset.Name = "Cmd_Reset"
        Me.Cmd_Reset.Size = New System.Drawing.Size(100, 37)
        Me.Cmd_Reset.TabIndex = 2
        Me.Cmd_Reset.Text = "Clear"
        Me.Cmd_Reset.UseVisualStyleBackColor = True
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(3, 8)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(100, 37)
        Me.Cmd_Exit.TabIndex = 1
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(375, 3)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(100, 37)
        Me.Cmd_Save.TabIndex = 0
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Cmd_KB
        '
        Me.Cmd_KB.Location = New System.Drawing.Point(393, 106)
        Me.Cmd_KB.Name = "Cmd_KB"
        Me.Cmd_KB.Size = New System.Drawing.Size(88, 57)
        Me.Cmd_KB.TabIndex = 16
        Me.Cmd_KB.Text = "Key Board"
        Me.Cmd_KB.UseVisualStyleBackColor = True
        '
        'Cmd_List_Of_Customer
        '
        Me.Cmd_List_Of_Customer.Location = New System.Drawing.Point(393, 4)
        Me.Cmd_List_Of_Customer.Name = "Cmd_List_Of_Customer"
        Me.Cmd_List_Of_Customer.Size = New System.Drawing.Size(88, 57)
        Me.Cmd_List_Of_Customer.TabIndex = 17
        Me.Cmd_List_Of_Customer.Text = "List Of Supplier"
        Me.Cmd_List_Of_Customer.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(9, 219)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 16)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Gender"
        '
        'Cbo_Gender
        '
        Me.Cbo_Gender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Gender.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Gender.FormattingEnabled = True
        Me.Cbo_Gender.Location = New System.Drawing.Point(110, 213)
        Me.Cbo_Gender.Name = "Cbo_Gender"
        Me.Cbo_Gender.Size = New System.Drawing.Size(245, 26)
        Me.Cbo_Gender.TabIndex = 32
        '
        'FrmSupplierMast_BACKOFFICE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(529, 383)
        Me.Controls.Add(Me.Cmd_List_Of_Customer)
        Me.Controls.Add(Me.Cmd_KB)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmSupplierMast_BACKOFFICE"
        Me.Text = "Supplier Master (BACKOFFICE)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Party_Nm As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_ADDL3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ADDL2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ADDL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_GST_NO As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_MOBILE_NO As System.Windows.Forms.TextBox
    Friend WithEvents Txt_email_no As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cmd_KB As System.Windows.Forms.Button
    Friend WithEvents Txt_off_phone As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_Party_Cd As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Reset As System.Windows.Forms.Button
    Friend WithEvents Cmd_List_Of_Customer As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Gender As System.Windows.Forms.ComboBox
End Class
