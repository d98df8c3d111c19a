<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Item_Desc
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
        Me.Txt_Item_Desc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmd_MN_Ok = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_OSK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Txt_Item_Desc
        '
        Me.Txt_Item_Desc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Item_Desc.Location = New System.Drawing.Point(12, 71)
        Me.Txt_Item_Desc.Name = "Txt_Item_Desc"
        Me.Txt_Item_Desc.Size = New System.Drawing.Size(480, 26)
        Me.Txt_Item_Desc.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter Item Description"
        '
        'Cmd_MN_Ok
        '
        Me.Cmd_MN_Ok.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Solid
        Me.Cmd_MN_Ok.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MN_Ok.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MN_Ok.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MN_Ok.FlatAppearance.BorderSize = 0
        Me.Cmd_MN_Ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MN_Ok.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MN_Ok.GlowingingSpeed = 5000
        Me.Cmd_MN_Ok.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MN_Ok.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MN_Ok.Location = New System.Drawing.Point(167, 132)
        Me.Cmd_MN_Ok.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MN_Ok.Name = "Cmd_MN_Ok"
        Me.Cmd_MN_Ok.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MN_Ok.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MN_Ok.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Ok.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MN_Ok.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Gradient
        Me.Cmd_MN_Ok.Size = New System.Drawing.Size(170, 35)
        Me.Cmd_MN_Ok.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MN_Ok.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MN_Ok.TabIndex = 2
        Me.Cmd_MN_Ok.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Solid
        Me.Cmd_MN_Ok.Text = "OK"
        Me.Cmd_MN_Ok.UseVisualStyleBackColor = True
        '
        'Cmd_OSK
        '
        Me.Cmd_OSK.BackColor = System.Drawing.Color.LightGray
        Me.Cmd_OSK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_OSK.Location = New System.Drawing.Point(240, 41)
        Me.Cmd_OSK.Name = "Cmd_OSK"
        Me.Cmd_OSK.Size = New System.Drawing.Size(50, 29)
        Me.Cmd_OSK.TabIndex = 9
        Me.Cmd_OSK.Text = "K/B"
        Me.Cmd_OSK.UseVisualStyleBackColor = False
        '
        'Frm_Item_Desc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 209)
        Me.Controls.Add(Me.Cmd_OSK)
        Me.Controls.Add(Me.Cmd_MN_Ok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Item_Desc)
        Me.Name = "Frm_Item_Desc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Enter Item Description"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Item_Desc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MN_Ok As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_OSK As System.Windows.Forms.Button
End Class
