<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Sale_Driver_Summary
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Dt_From = New System.Windows.Forms.DateTimePicker
        Me.Dt_To = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001
        Me.Label3 = New System.Windows.Forms.Label
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001
        Me.Label4 = New System.Windows.Forms.Label
        Me.Cbo_By_Cashier_Date_OR_Settled_Date = New System.Windows.Forms.ComboBox
        Me.ThinkSoftLib0012 = New ThinkSoftLib001.ThinkSoftLib001
        Me.ThinkSoftLib0013 = New ThinkSoftLib001.ThinkSoftLib001
        Me.ThinkSoftLib0014 = New ThinkSoftLib001.ThinkSoftLib001
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(65, 12)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(316, 12)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(184, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(272, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(160, 238)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.MyButton
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.MyButton
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit_Color
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkRed
        Me.Label3.Location = New System.Drawing.Point(12, 298)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(467, 67)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "The Total Value May Not Match With Total Sale Value Report As This Report Not Co" & _
            "nsider Overall Discount"
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(90, 102)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(144, 57)
        Me.ThinkSoftLib0011.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.MyButton
        Me.ThinkSoftLib0011.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.MyButton
        Me.ThinkSoftLib0011.TabIndex = 7
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit_Color
        Me.ThinkSoftLib0011.Text = "Driver Wise Sale"
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(62, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Filter By :"
        '
        'Cbo_By_Cashier_Date_OR_Settled_Date
        '
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.FormattingEnabled = True
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Location = New System.Drawing.Point(137, 62)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Name = "Cbo_By_Cashier_Date_OR_Settled_Date"
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Size = New System.Drawing.Size(296, 30)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.TabIndex = 14
        '
        'ThinkSoftLib0012
        '
        Me.ThinkSoftLib0012.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.ThinkSoftLib0012.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0012.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.ThinkSoftLib0012.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThinkSoftLib0012.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0012.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0012.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0012.GlowingingSpeed = 5000
        Me.ThinkSoftLib0012.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.ThinkSoftLib0012.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0012.Location = New System.Drawing.Point(290, 102)
        Me.ThinkSoftLib0012.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0012.Name = "ThinkSoftLib0012"
        Me.ThinkSoftLib0012.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0012.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0012.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0012.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0012.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.ThinkSoftLib0012.Size = New System.Drawing.Size(144, 57)
        Me.ThinkSoftLib0012.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.MyButton
        Me.ThinkSoftLib0012.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.MyButton
        Me.ThinkSoftLib0012.TabIndex = 16
        Me.ThinkSoftLib0012.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit_Color
        Me.ThinkSoftLib0012.Text = "Driver Summary"
        Me.ThinkSoftLib0012.UseVisualStyleBackColor = True
        '
        'ThinkSoftLib0013
        '
        Me.ThinkSoftLib0013.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.ThinkSoftLib0013.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0013.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.ThinkSoftLib0013.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThinkSoftLib0013.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0013.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0013.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0013.GlowingingSpeed = 5000
        Me.ThinkSoftLib0013.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.ThinkSoftLib0013.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0013.Location = New System.Drawing.Point(290, 167)
        Me.ThinkSoftLib0013.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0013.Name = "ThinkSoftLib0013"
        Me.ThinkSoftLib0013.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0013.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0013.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0013.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0013.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.ThinkSoftLib0013.Size = New System.Drawing.Size(144, 57)
        Me.ThinkSoftLib0013.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.MyButton
        Me.ThinkSoftLib0013.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.MyButton
        Me.ThinkSoftLib0013.TabIndex = 18
        Me.ThinkSoftLib0013.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit_Color
        Me.ThinkSoftLib0013.Text = "Station Summary"
        Me.ThinkSoftLib0013.UseVisualStyleBackColor = True
        '
        'ThinkSoftLib0014
        '
        Me.ThinkSoftLib0014.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.ThinkSoftLib0014.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0014.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.ThinkSoftLib0014.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ThinkSoftLib0014.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0014.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0014.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0014.GlowingingSpeed = 5000
        Me.ThinkSoftLib0014.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.ThinkSoftLib0014.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0014.Location = New System.Drawing.Point(90, 167)
        Me.ThinkSoftLib0014.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0014.Name = "ThinkSoftLib0014"
        Me.ThinkSoftLib0014.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0014.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0014.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0014.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0014.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.ThinkSoftLib0014.Size = New System.Drawing.Size(144, 57)
        Me.ThinkSoftLib0014.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.MyButton
        Me.ThinkSoftLib0014.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.MyButton
        Me.ThinkSoftLib0014.TabIndex = 17
        Me.ThinkSoftLib0014.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Exit_Color
        Me.ThinkSoftLib0014.Text = "Station Wise Sale"
        Me.ThinkSoftLib0014.UseVisualStyleBackColor = True
        '
        'Frm_Sale_Driver_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 374)
        Me.Controls.Add(Me.ThinkSoftLib0013)
        Me.Controls.Add(Me.ThinkSoftLib0014)
        Me.Controls.Add(Me.ThinkSoftLib0012)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Cbo_By_Cashier_Date_OR_Settled_Date)
        Me.Controls.Add(Me.ThinkSoftLib0011)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Sale_Driver_Summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Driver Wise Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_By_Cashier_Date_OR_Settled_Date As System.Windows.Forms.ComboBox
    Friend WithEvents ThinkSoftLib0012 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents ThinkSoftLib0013 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents ThinkSoftLib0014 As ThinkSoftLib001.ThinkSoftLib001
End Class
