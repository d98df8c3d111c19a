<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Sale_Item_Value_Summary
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cmd_MD_Sale_Day_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_By_Cashier_Date_OR_Settled_Date = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_Options = New System.Windows.Forms.ComboBox()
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
        Me.Dt_From.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(65, 12)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(265, 39)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(417, 12)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(274, 39)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(365, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(261, 306)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Green
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Summary
        '
        Me.Cmd_MD_Sale_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(261, 160)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Green
        Me.Cmd_MD_Sale_Summary.Text = "Process"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkRed
        Me.Label3.Location = New System.Drawing.Point(12, 390)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(696, 79)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "The Total Value May Not Match With Total Sale Value Report As This Report Not Con" & _
    "sider Overall Discount"
        '
        'Cmd_MD_Sale_Day_Summary
        '
        Me.Cmd_MD_Sale_Day_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Day_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Day_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Day_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Day_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Day_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Day_Summary.Location = New System.Drawing.Point(261, 232)
        Me.Cmd_MD_Sale_Day_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Day_Summary.Name = "Cmd_MD_Sale_Day_Summary"
        Me.Cmd_MD_Sale_Day_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Day_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Day_Summary.TabIndex = 7
        Me.Cmd_MD_Sale_Day_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Green
        Me.Cmd_MD_Sale_Day_Summary.Text = "Day  SUMMARY"
        Me.Cmd_MD_Sale_Day_Summary.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(165, 76)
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
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Location = New System.Drawing.Point(240, 71)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Name = "Cbo_By_Cashier_Date_OR_Settled_Date"
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.Size = New System.Drawing.Size(233, 30)
        Me.Cbo_By_Cashier_Date_OR_Settled_Date.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(165, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Option  :"
        '
        'Cbo_Options
        '
        Me.Cbo_Options.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Options.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Options.FormattingEnabled = True
        Me.Cbo_Options.Location = New System.Drawing.Point(240, 109)
        Me.Cbo_Options.Name = "Cbo_Options"
        Me.Cbo_Options.Size = New System.Drawing.Size(233, 30)
        Me.Cbo_Options.TabIndex = 16
        '
        'Frm_Sale_Item_Value_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(720, 489)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Cbo_Options)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Cbo_By_Cashier_Date_OR_Settled_Date)
        Me.Controls.Add(Me.Cmd_MD_Sale_Day_Summary)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Sale_Item_Value_Summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Value Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MD_Sale_Day_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_By_Cashier_Date_OR_Settled_Date As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Options As System.Windows.Forms.ComboBox
End Class
