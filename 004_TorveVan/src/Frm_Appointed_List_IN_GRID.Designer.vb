<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Appointed_List_IN_GRID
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MD_Process = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Dt_To)
        Me.Panel1.Controls.Add(Me.Dt_From)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 176)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 32)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(149, 92)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(225, 44)
        Me.Dt_To.TabIndex = 6
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(149, 27)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(225, 44)
        Me.Dt_From.TabIndex = 5
        Me.Dt_From.Value = New Date(2016, 5, 16, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 32)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MD_Process)
        Me.Panel2.Controls.Add(Me.Cmd_MD_Exit)
        Me.Panel2.Location = New System.Drawing.Point(13, 205)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(420, 88)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MD_Process
        '
        Me.Cmd_MD_Process.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No_Arrow
        Me.Cmd_MD_Process.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Process.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MD_Process.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MD_Process.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Process.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Process.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Process.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MD_Process.GlowingingSpeed = 50
        Me.Cmd_MD_Process.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Not_Group
        Me.Cmd_MD_Process.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MD_Process.Location = New System.Drawing.Point(249, 15)
        Me.Cmd_MD_Process.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Process.Name = "Cmd_MD_Process"
        Me.Cmd_MD_Process.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Process.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Process.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Process.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Process.Radius = 30
        Me.Cmd_MD_Process.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Base_Arrow
        Me.Cmd_MD_Process.Size = New System.Drawing.Size(144, 60)
        Me.Cmd_MD_Process.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show_Menu
        Me.Cmd_MD_Process.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Middle
        Me.Cmd_MD_Process.TabIndex = 43
        Me.Cmd_MD_Process.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Button
        Me.Cmd_MD_Process.Text = "Process"
        Me.Cmd_MD_Process.UseVisualStyleBackColor = False
        '
        'Cmd_MD_Exit
        '
        Me.Cmd_MD_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.No_Arrow
        Me.Cmd_MD_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Exit.BaseColor = System.Drawing.Color.SpringGreen
        Me.Cmd_MD_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Cmd_MD_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Exit.ForeColor = System.Drawing.Color.Black
        Me.Cmd_MD_Exit.GlowingingSpeed = 50
        Me.Cmd_MD_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Not_Group
        Me.Cmd_MD_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MD_Exit.Location = New System.Drawing.Point(23, 15)
        Me.Cmd_MD_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Exit.Name = "Cmd_MD_Exit"
        Me.Cmd_MD_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Exit.Radius = 30
        Me.Cmd_MD_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Base_Arrow
        Me.Cmd_MD_Exit.Size = New System.Drawing.Size(144, 60)
        Me.Cmd_MD_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Show_Menu
        Me.Cmd_MD_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Middle
        Me.Cmd_MD_Exit.TabIndex = 42
        Me.Cmd_MD_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Button
        Me.Cmd_MD_Exit.Text = "Exit"
        Me.Cmd_MD_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Appointed_List_IN_GRID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(447, 326)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Appointed_List_IN_GRID"
        Me.Text = "List OF Appointment"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MD_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Process As ThinkSoftLib001.ThinkSoftLib001
End Class
