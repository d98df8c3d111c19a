<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Aggregator_Registration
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
        Me.Cmd_Save = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Txt_UP_APIStores_Ref_Id = New System.Windows.Forms.TextBox()
        Me.Txt_UP_APIStores_Email_ID = New System.Windows.Forms.TextBox()
        Me.Txt_UP_APIStores_Name = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Cmd_Save)
        Me.Panel1.Location = New System.Drawing.Point(22, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(911, 445)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Save.Location = New System.Drawing.Point(385, 367)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(166, 60)
        Me.Cmd_Save.TabIndex = 0
        Me.Cmd_Save.Text = "Save"
        Me.Cmd_Save.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Txt_UP_APIStores_Name)
        Me.Panel2.Controls.Add(Me.Txt_UP_APIStores_Email_ID)
        Me.Panel2.Controls.Add(Me.Txt_UP_APIStores_Ref_Id)
        Me.Panel2.Location = New System.Drawing.Point(52, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(817, 314)
        Me.Panel2.TabIndex = 1
        '
        'Txt_UP_APIStores_Ref_Id
        '
        Me.Txt_UP_APIStores_Ref_Id.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_UP_APIStores_Ref_Id.Location = New System.Drawing.Point(358, 36)
        Me.Txt_UP_APIStores_Ref_Id.Name = "Txt_UP_APIStores_Ref_Id"
        Me.Txt_UP_APIStores_Ref_Id.Size = New System.Drawing.Size(332, 32)
        Me.Txt_UP_APIStores_Ref_Id.TabIndex = 0
        '
        'Txt_UP_APIStores_Email_ID
        '
        Me.Txt_UP_APIStores_Email_ID.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_UP_APIStores_Email_ID.Location = New System.Drawing.Point(358, 127)
        Me.Txt_UP_APIStores_Email_ID.Name = "Txt_UP_APIStores_Email_ID"
        Me.Txt_UP_APIStores_Email_ID.Size = New System.Drawing.Size(332, 32)
        Me.Txt_UP_APIStores_Email_ID.TabIndex = 1
        '
        'Txt_UP_APIStores_Name
        '
        Me.Txt_UP_APIStores_Name.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_UP_APIStores_Name.Location = New System.Drawing.Point(358, 228)
        Me.Txt_UP_APIStores_Name.Name = "Txt_UP_APIStores_Name"
        Me.Txt_UP_APIStores_Name.Size = New System.Drawing.Size(332, 32)
        Me.Txt_UP_APIStores_Name.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(84, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 32)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Reference ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(84, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 32)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Email ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(84, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(242, 32)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Restaurant Name"
        '
        'Frm_Aggregator_Registration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(945, 469)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Aggregator_Registration"
        Me.Text = "Frm_Aggregator_Registration"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Save As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Txt_UP_APIStores_Name As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UP_APIStores_Email_ID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_UP_APIStores_Ref_Id As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
