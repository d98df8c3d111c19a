<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Selection_Date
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
        Me.Cmd_Process = New ThinkSoftLib001.ThinkSoftLib001
        Me.Label2 = New System.Windows.Forms.Label
        Me.Dt_To = New System.Windows.Forms.DateTimePicker
        Me.Dt_From = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cmd_MB_Print_Last_Settled_Invoice = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001
        Me.SuspendLayout()
        '
        'Cmd_Process
        '
        Me.Cmd_Process.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Process.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Process.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Process.FlatAppearance.BorderSize = 0
        Me.Cmd_Process.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Process.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Process.GlowingingSpeed = 5000
        Me.Cmd_Process.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Process.Location = New System.Drawing.Point(67, 117)
        Me.Cmd_Process.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Process.Name = "Cmd_Process"
        Me.Cmd_Process.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Process.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Process.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Process.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Process.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Process.TabIndex = 10
        Me.Cmd_Process.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MB_Custom_Message
        Me.Cmd_Process.Text = "Process"
        Me.Cmd_Process.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(67, 60)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(193, 32)
        Me.Dt_To.TabIndex = 8
        '
        'Dt_From
        '
        Me.Dt_From.CalendarMonthBackground = System.Drawing.Color.White
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(67, 12)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(193, 32)
        Me.Dt_From.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "From :"
        '
        'Cmd_MB_Print_Last_Settled_Invoice
        '
        Me.Cmd_MB_Print_Last_Settled_Invoice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Print_Last_Settled_Invoice.BaseColor = System.Drawing.Color.Tan
        Me.Cmd_MB_Print_Last_Settled_Invoice.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.Cmd_MB_Print_Last_Settled_Invoice.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Print_Last_Settled_Invoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Print_Last_Settled_Invoice.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Print_Last_Settled_Invoice.GlowingingSpeed = 5000
        Me.Cmd_MB_Print_Last_Settled_Invoice.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Print_Last_Settled_Invoice.Location = New System.Drawing.Point(67, 210)
        Me.Cmd_MB_Print_Last_Settled_Invoice.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Print_Last_Settled_Invoice.Name = "Cmd_MB_Print_Last_Settled_Invoice"
        Me.Cmd_MB_Print_Last_Settled_Invoice.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Print_Last_Settled_Invoice.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Print_Last_Settled_Invoice.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Print_Last_Settled_Invoice.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Print_Last_Settled_Invoice.Size = New System.Drawing.Size(188, 67)
        Me.Cmd_MB_Print_Last_Settled_Invoice.TabIndex = 11
        Me.Cmd_MB_Print_Last_Settled_Invoice.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MB_Custom_Message
        Me.Cmd_MB_Print_Last_Settled_Invoice.Text = "Print Last Settled Invoice"
        Me.Cmd_MB_Print_Last_Settled_Invoice.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.OrangeRed
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(67, 311)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 67)
        Me.Cmd_MB_Exit.TabIndex = 12
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MB_Custom_Message
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Selection_Date
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(306, 413)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Print_Last_Settled_Invoice)
        Me.Controls.Add(Me.Cmd_Process)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Selection_Date"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Select From-To Date"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cmd_Process As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Print_Last_Settled_Invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
