<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Discount_By_Percentage_OR_By_Amount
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
        Me.Cmd_MB_ItemWise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Amount = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Percentage = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_ItemWise)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Amount)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Percentage)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 281)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_MB_ItemWise
        '
        Me.Cmd_MB_ItemWise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_ItemWise.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_ItemWise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ItemWise.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_ItemWise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_ItemWise.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_ItemWise.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_ItemWise.GlowingingSpeed = 5000
        Me.Cmd_MB_ItemWise.ImageSize = New System.Drawing.Size(100, 30)
        Me.Cmd_MB_ItemWise.Location = New System.Drawing.Point(153, 115)
        Me.Cmd_MB_ItemWise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_ItemWise.Name = "Cmd_MB_ItemWise"
        Me.Cmd_MB_ItemWise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_ItemWise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_ItemWise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ItemWise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_ItemWise.Radius = 35
        Me.Cmd_MB_ItemWise.Size = New System.Drawing.Size(179, 59)
        Me.Cmd_MB_ItemWise.TabIndex = 4
        Me.Cmd_MB_ItemWise.Tag = "10059"
        Me.Cmd_MB_ItemWise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Mn
        Me.Cmd_MB_ItemWise.Text = "By Item wise"
        Me.Cmd_MB_ItemWise.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(100, 30)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(147, 212)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 35
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(179, 59)
        Me.Cmd_MB_Exit.TabIndex = 3
        Me.Cmd_MB_Exit.Tag = "10011"
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Mn
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Amount
        '
        Me.Cmd_MB_Amount.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Amount.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Amount.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Amount.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Amount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Amount.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Amount.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Amount.GlowingingSpeed = 5000
        Me.Cmd_MB_Amount.ImageSize = New System.Drawing.Size(100, 30)
        Me.Cmd_MB_Amount.Location = New System.Drawing.Point(267, 26)
        Me.Cmd_MB_Amount.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Amount.Name = "Cmd_MB_Amount"
        Me.Cmd_MB_Amount.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Amount.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Amount.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Amount.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Amount.Radius = 35
        Me.Cmd_MB_Amount.Size = New System.Drawing.Size(179, 59)
        Me.Cmd_MB_Amount.TabIndex = 2
        Me.Cmd_MB_Amount.Tag = "10058"
        Me.Cmd_MB_Amount.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Mn
        Me.Cmd_MB_Amount.Text = "By Amount"
        Me.Cmd_MB_Amount.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Percentage
        '
        Me.Cmd_MB_Percentage.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Percentage.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Percentage.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Percentage.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Percentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Percentage.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Percentage.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Percentage.GlowingingSpeed = 5000
        Me.Cmd_MB_Percentage.ImageSize = New System.Drawing.Size(100, 30)
        Me.Cmd_MB_Percentage.Location = New System.Drawing.Point(36, 26)
        Me.Cmd_MB_Percentage.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Percentage.Name = "Cmd_MB_Percentage"
        Me.Cmd_MB_Percentage.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Percentage.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Percentage.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Percentage.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Percentage.Radius = 35
        Me.Cmd_MB_Percentage.Size = New System.Drawing.Size(179, 59)
        Me.Cmd_MB_Percentage.TabIndex = 1
        Me.Cmd_MB_Percentage.Tag = "10057"
        Me.Cmd_MB_Percentage.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Mn
        Me.Cmd_MB_Percentage.Text = "By Percentage"
        Me.Cmd_MB_Percentage.UseVisualStyleBackColor = False
        '
        'Frm_Discount_By_Percentage_OR_By_Amount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(508, 305)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Discount_By_Percentage_OR_By_Amount"
        Me.Text = "Discount By Percentage OR By Amount"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Amount As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Percentage As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_ItemWise As ThinkSoftLib001.ThinkSoftLib001
End Class
