<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Remark_Selection
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ThinkSoftLib0012 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lst_From = New System.Windows.Forms.ListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Remove = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Add = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Lst_To = New System.Windows.Forms.ListBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ThinkSoftLib0012)
        Me.Panel1.Controls.Add(Me.ThinkSoftLib0011)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Cancel)
        Me.Panel1.Location = New System.Drawing.Point(3, 438)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(786, 52)
        Me.Panel1.TabIndex = 0
        '
        'ThinkSoftLib0012
        '
        Me.ThinkSoftLib0012.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.ThinkSoftLib0012.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0012.BaseColor = System.Drawing.Color.Firebrick
        Me.ThinkSoftLib0012.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0012.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0012.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0012.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0012.ForeColor = System.Drawing.Color.White
        Me.ThinkSoftLib0012.GlowingingSpeed = 5000
        Me.ThinkSoftLib0012.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No
        Me.ThinkSoftLib0012.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0012.Location = New System.Drawing.Point(324, 9)
        Me.ThinkSoftLib0012.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0012.Name = "ThinkSoftLib0012"
        Me.ThinkSoftLib0012.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0012.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0012.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0012.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0012.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.ThinkSoftLib0012.Size = New System.Drawing.Size(139, 35)
        Me.ThinkSoftLib0012.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.ThinkSoftLib0012.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.ThinkSoftLib0012.TabIndex = 2
        Me.ThinkSoftLib0012.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.ThinkSoftLib0012.Text = "Notes"
        Me.ThinkSoftLib0012.UseVisualStyleBackColor = True
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.GreenYellow
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(649, 10)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(112, 35)
        Me.ThinkSoftLib0011.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.ThinkSoftLib0011.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.ThinkSoftLib0011.TabIndex = 1
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.ThinkSoftLib0011.Text = "OK"
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Cancel
        '
        Me.Cmd_MB_Cancel.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Cancel.BaseColor = System.Drawing.Color.Coral
        Me.Cmd_MB_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Cmd_MB_Cancel.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Cancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cancel.GlowingingSpeed = 5000
        Me.Cmd_MB_Cancel.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No
        Me.Cmd_MB_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Cancel.Location = New System.Drawing.Point(26, 10)
        Me.Cmd_MB_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Cancel.Name = "Cmd_MB_Cancel"
        Me.Cmd_MB_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_Cancel.Size = New System.Drawing.Size(112, 35)
        Me.Cmd_MB_Cancel.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Cancel.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Cancel.TabIndex = 0
        Me.Cmd_MB_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Cancel.Text = "Cancell"
        Me.Cmd_MB_Cancel.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Lst_From)
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(358, 432)
        Me.Panel2.TabIndex = 1
        '
        'Lst_From
        '
        Me.Lst_From.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_From.FormattingEnabled = True
        Me.Lst_From.ItemHeight = 22
        Me.Lst_From.Location = New System.Drawing.Point(1, 1)
        Me.Lst_From.Name = "Lst_From"
        Me.Lst_From.Size = New System.Drawing.Size(355, 422)
        Me.Lst_From.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Cmd_MB_Remove)
        Me.Panel3.Controls.Add(Me.Cmd_MB_Add)
        Me.Panel3.Location = New System.Drawing.Point(363, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(70, 429)
        Me.Panel3.TabIndex = 2
        '
        'Cmd_MB_Remove
        '
        Me.Cmd_MB_Remove.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_Remove.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Remove.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Remove.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Remove.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Remove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Remove.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Remove.GlowingingSpeed = 5000
        Me.Cmd_MB_Remove.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No
        Me.Cmd_MB_Remove.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Remove.Location = New System.Drawing.Point(4, 368)
        Me.Cmd_MB_Remove.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Remove.Name = "Cmd_MB_Remove"
        Me.Cmd_MB_Remove.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Remove.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Remove.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Remove.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Remove.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_Remove.Size = New System.Drawing.Size(62, 35)
        Me.Cmd_MB_Remove.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Remove.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Remove.TabIndex = 1
        Me.Cmd_MB_Remove.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Remove.Text = "<<<"
        Me.Cmd_MB_Remove.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Add
        '
        Me.Cmd_MB_Add.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No
        Me.Cmd_MB_Add.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Add.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Add.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Add.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Add.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Add.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Add.GlowingingSpeed = 5000
        Me.Cmd_MB_Add.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.No
        Me.Cmd_MB_Add.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Add.Location = New System.Drawing.Point(3, 8)
        Me.Cmd_MB_Add.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Add.Name = "Cmd_MB_Add"
        Me.Cmd_MB_Add.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Add.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Add.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Add.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.No
        Me.Cmd_MB_Add.Size = New System.Drawing.Size(62, 35)
        Me.Cmd_MB_Add.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Add.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Top
        Me.Cmd_MB_Add.TabIndex = 0
        Me.Cmd_MB_Add.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.No
        Me.Cmd_MB_Add.Text = ">>>>"
        Me.Cmd_MB_Add.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Lst_To)
        Me.Panel4.Location = New System.Drawing.Point(436, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(353, 430)
        Me.Panel4.TabIndex = 3
        '
        'Lst_To
        '
        Me.Lst_To.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst_To.FormattingEnabled = True
        Me.Lst_To.ItemHeight = 22
        Me.Lst_To.Location = New System.Drawing.Point(2, 3)
        Me.Lst_To.Name = "Lst_To"
        Me.Lst_To.Size = New System.Drawing.Size(346, 422)
        Me.Lst_To.TabIndex = 0
        '
        'Frm_Remark_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Remark_Selection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Remark On Item"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Cancel As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lst_From As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Remove As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Add As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Lst_To As System.Windows.Forms.ListBox
    Friend WithEvents ThinkSoftLib0012 As ThinkSoftLib001.ThinkSoftLib001
End Class
