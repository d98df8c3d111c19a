<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Update_Gmail_ID_At_Evvotia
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
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Txt_Refresh_Token = New System.Windows.Forms.TextBox()
        Me.Txt_Client_Secret = New System.Windows.Forms.TextBox()
        Me.Txt_Client_ID = New System.Windows.Forms.TextBox()
        Me.Txt_Gmail_Id = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmd_Show_Procedure = New System.Windows.Forms.Button()
        Me.Lbl_Validity = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Lbl_Validity)
        Me.Panel1.Controls.Add(Me.Cmd_Show_Procedure)
        Me.Panel1.Controls.Add(Me.Cmd_Exit)
        Me.Panel1.Controls.Add(Me.Txt_Refresh_Token)
        Me.Panel1.Controls.Add(Me.Txt_Client_Secret)
        Me.Panel1.Controls.Add(Me.Txt_Client_ID)
        Me.Panel1.Controls.Add(Me.Txt_Gmail_Id)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(765, 523)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.ForeColor = System.Drawing.Color.Red
        Me.Cmd_Exit.Location = New System.Drawing.Point(13, 439)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(185, 67)
        Me.Cmd_Exit.TabIndex = 9
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Txt_Refresh_Token
        '
        Me.Txt_Refresh_Token.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Refresh_Token.Location = New System.Drawing.Point(13, 348)
        Me.Txt_Refresh_Token.Name = "Txt_Refresh_Token"
        Me.Txt_Refresh_Token.Size = New System.Drawing.Size(739, 32)
        Me.Txt_Refresh_Token.TabIndex = 8
        '
        'Txt_Client_Secret
        '
        Me.Txt_Client_Secret.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Client_Secret.Location = New System.Drawing.Point(13, 246)
        Me.Txt_Client_Secret.Name = "Txt_Client_Secret"
        Me.Txt_Client_Secret.Size = New System.Drawing.Size(739, 32)
        Me.Txt_Client_Secret.TabIndex = 7
        '
        'Txt_Client_ID
        '
        Me.Txt_Client_ID.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Client_ID.Location = New System.Drawing.Point(13, 144)
        Me.Txt_Client_ID.Name = "Txt_Client_ID"
        Me.Txt_Client_ID.Size = New System.Drawing.Size(739, 32)
        Me.Txt_Client_ID.TabIndex = 6
        '
        'Txt_Gmail_Id
        '
        Me.Txt_Gmail_Id.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Gmail_Id.Location = New System.Drawing.Point(13, 47)
        Me.Txt_Gmail_Id.Name = "Txt_Gmail_Id"
        Me.Txt_Gmail_Id.Size = New System.Drawing.Size(739, 32)
        Me.Txt_Gmail_Id.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(261, 313)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(242, 32)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Refresh Token"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(567, 439)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(185, 67)
        Me.Cmd_Save.TabIndex = 3
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(261, 214)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(242, 32)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Client Secret"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(261, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(242, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Client ID"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(261, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(242, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gmail ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmd_Show_Procedure
        '
        Me.Cmd_Show_Procedure.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Show_Procedure.Location = New System.Drawing.Point(290, 439)
        Me.Cmd_Show_Procedure.Name = "Cmd_Show_Procedure"
        Me.Cmd_Show_Procedure.Size = New System.Drawing.Size(185, 67)
        Me.Cmd_Show_Procedure.TabIndex = 10
        Me.Cmd_Show_Procedure.Text = "Show Procedure"
        Me.Cmd_Show_Procedure.UseVisualStyleBackColor = True
        '
        'Lbl_Validity
        '
        Me.Lbl_Validity.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Validity.Location = New System.Drawing.Point(13, 393)
        Me.Lbl_Validity.Name = "Lbl_Validity"
        Me.Lbl_Validity.Size = New System.Drawing.Size(737, 32)
        Me.Lbl_Validity.TabIndex = 11
        Me.Lbl_Validity.Text = "Validity"
        Me.Lbl_Validity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm_Update_Gmail_ID_At_Evvotia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Update_Gmail_ID_At_Evvotia"
        Me.Text = "Frm_Update_Gmail_ID_At_Evvotia"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Txt_Refresh_Token As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Client_Secret As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Client_ID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Gmail_Id As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Show_Procedure As System.Windows.Forms.Button
    Friend WithEvents Lbl_Validity As Label
End Class
