<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Item_Detail_View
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DB_Rate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Proceed_To_Order = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Change_Qty = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Txt_Qty = New System.Windows.Forms.TextBox()
        Me.Lbl_Qty = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RTxt_Ingridents = New System.Windows.Forms.RichTextBox()
        Me.lbl_Item_Desc_SL = New System.Windows.Forms.Label()
        Me.lbl_Item_Desc = New System.Windows.Forms.Label()
        Me.lbl_Picture_Available = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_Picture_Available)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(2, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(788, 344)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.feedbackcomplaint
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(788, 344)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DB_Rate)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Proceed_To_Order)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Change_Qty)
        Me.Panel2.Controls.Add(Me.Txt_Qty)
        Me.Panel2.Controls.Add(Me.Lbl_Qty)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Location = New System.Drawing.Point(3, 431)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(786, 56)
        Me.Panel2.TabIndex = 1
        '
        'DB_Rate
        '
        Me.DB_Rate.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DB_Rate.Location = New System.Drawing.Point(401, 8)
        Me.DB_Rate.Name = "DB_Rate"
        Me.DB_Rate.ReadOnly = True
        Me.DB_Rate.Size = New System.Drawing.Size(93, 32)
        Me.DB_Rate.TabIndex = 47
        Me.DB_Rate.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(320, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 32)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Rate"
        '
        'Cmd_MB_Proceed_To_Order
        '
        Me.Cmd_MB_Proceed_To_Order.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.All
        Me.Cmd_MB_Proceed_To_Order.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Proceed_To_Order.BaseColor = System.Drawing.Color.MediumBlue
        Me.Cmd_MB_Proceed_To_Order.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.Cmd_MB_Proceed_To_Order.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Proceed_To_Order.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Proceed_To_Order.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Proceed_To_Order.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Proceed_To_Order.GlowingingSpeed = 5000
        Me.Cmd_MB_Proceed_To_Order.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Normal
        Me.Cmd_MB_Proceed_To_Order.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Proceed_To_Order.Location = New System.Drawing.Point(501, 7)
        Me.Cmd_MB_Proceed_To_Order.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Proceed_To_Order.Name = "Cmd_MB_Proceed_To_Order"
        Me.Cmd_MB_Proceed_To_Order.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Proceed_To_Order.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Proceed_To_Order.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Proceed_To_Order.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Proceed_To_Order.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_MB_Proceed_To_Order.Size = New System.Drawing.Size(184, 37)
        Me.Cmd_MB_Proceed_To_Order.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Proceed_To_Order.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.AutoCustom
        Me.Cmd_MB_Proceed_To_Order.TabIndex = 45
        Me.Cmd_MB_Proceed_To_Order.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Proceed_To_Order.Text = "Proceed To Order"
        Me.Cmd_MB_Proceed_To_Order.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Change_Qty
        '
        Me.Cmd_MB_Change_Qty.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.All
        Me.Cmd_MB_Change_Qty.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Change_Qty.BaseColor = System.Drawing.Color.DarkOrange
        Me.Cmd_MB_Change_Qty.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Change_Qty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Change_Qty.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Change_Qty.GlowingingSpeed = 5000
        Me.Cmd_MB_Change_Qty.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Normal
        Me.Cmd_MB_Change_Qty.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Change_Qty.Location = New System.Drawing.Point(194, 7)
        Me.Cmd_MB_Change_Qty.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Change_Qty.Name = "Cmd_MB_Change_Qty"
        Me.Cmd_MB_Change_Qty.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Change_Qty.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Change_Qty.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Change_Qty.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_MB_Change_Qty.Size = New System.Drawing.Size(110, 37)
        Me.Cmd_MB_Change_Qty.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Change_Qty.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.AutoCustom
        Me.Cmd_MB_Change_Qty.TabIndex = 44
        Me.Cmd_MB_Change_Qty.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Change_Qty.Text = "Change Qty"
        Me.Cmd_MB_Change_Qty.UseVisualStyleBackColor = True
        '
        'Txt_Qty
        '
        Me.Txt_Qty.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Qty.Location = New System.Drawing.Point(95, 9)
        Me.Txt_Qty.Name = "Txt_Qty"
        Me.Txt_Qty.ReadOnly = True
        Me.Txt_Qty.Size = New System.Drawing.Size(93, 32)
        Me.Txt_Qty.TabIndex = 43
        Me.Txt_Qty.Text = "1"
        '
        'Lbl_Qty
        '
        Me.Lbl_Qty.AutoSize = True
        Me.Lbl_Qty.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Qty.Location = New System.Drawing.Point(18, 7)
        Me.Lbl_Qty.Name = "Lbl_Qty"
        Me.Lbl_Qty.Size = New System.Drawing.Size(60, 32)
        Me.Lbl_Qty.TabIndex = 42
        Me.Lbl_Qty.Text = "Qty"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.All
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Red
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Normal
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(691, 8)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(92, 44)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.AutoCustom
        Me.Cmd_MB_Exit.TabIndex = 41
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RTxt_Ingridents)
        Me.Panel3.Controls.Add(Me.lbl_Item_Desc_SL)
        Me.Panel3.Controls.Add(Me.lbl_Item_Desc)
        Me.Panel3.Location = New System.Drawing.Point(3, 351)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(786, 69)
        Me.Panel3.TabIndex = 2
        '
        'RTxt_Ingridents
        '
        Me.RTxt_Ingridents.Location = New System.Drawing.Point(11, 37)
        Me.RTxt_Ingridents.Name = "RTxt_Ingridents"
        Me.RTxt_Ingridents.Size = New System.Drawing.Size(766, 28)
        Me.RTxt_Ingridents.TabIndex = 2
        Me.RTxt_Ingridents.Text = ""
        '
        'lbl_Item_Desc_SL
        '
        Me.lbl_Item_Desc_SL.AutoSize = True
        Me.lbl_Item_Desc_SL.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Item_Desc_SL.Location = New System.Drawing.Point(9, 20)
        Me.lbl_Item_Desc_SL.Name = "lbl_Item_Desc_SL"
        Me.lbl_Item_Desc_SL.Size = New System.Drawing.Size(55, 18)
        Me.lbl_Item_Desc_SL.TabIndex = 1
        Me.lbl_Item_Desc_SL.Text = "Label1"
        '
        'lbl_Item_Desc
        '
        Me.lbl_Item_Desc.AutoSize = True
        Me.lbl_Item_Desc.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Item_Desc.Location = New System.Drawing.Point(9, 2)
        Me.lbl_Item_Desc.Name = "lbl_Item_Desc"
        Me.lbl_Item_Desc.Size = New System.Drawing.Size(55, 18)
        Me.lbl_Item_Desc.TabIndex = 0
        Me.lbl_Item_Desc.Text = "Label1"
        '
        'lbl_Picture_Available
        '
        Me.lbl_Picture_Available.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Picture_Available.Font = New System.Drawing.Font("Arial", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Picture_Available.Location = New System.Drawing.Point(168, 88)
        Me.lbl_Picture_Available.Name = "lbl_Picture_Available"
        Me.lbl_Picture_Available.Size = New System.Drawing.Size(415, 190)
        Me.lbl_Picture_Available.TabIndex = 1
        Me.lbl_Picture_Available.Text = "Picture Not Available"
        Me.lbl_Picture_Available.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm_Item_Detail_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Item_Detail_View"
        Me.Text = "Item Detail View"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Cmd_MB_Change_Qty As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Txt_Qty As TextBox
    Friend WithEvents Lbl_Qty As Label
    Friend WithEvents Cmd_MB_Proceed_To_Order As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Item_Desc As Label
    Friend WithEvents DB_Rate As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents RTxt_Ingridents As RichTextBox
    Friend WithEvents lbl_Item_Desc_SL As Label
    Friend WithEvents lbl_Picture_Available As Label
End Class
