<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Rongta_Weigh_Scale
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
        Me.components = New System.ComponentModel.Container()
        Me.Lbl_Com = New System.Windows.Forms.Label()
        Me.Cbo_Com_Port = New System.Windows.Forms.ComboBox()
        Me.Lbl_BaundRate = New System.Windows.Forms.Label()
        Me.Cbo_Baud_Rate = New System.Windows.Forms.ComboBox()
        Me.Cmd_Open_Com = New System.Windows.Forms.Button()
        Me.Cmd_Close_Com = New System.Windows.Forms.Button()
        Me.Lbl_Netweight = New System.Windows.Forms.Label()
        Me.Lbl_Weight = New System.Windows.Forms.Label()
        Me.Cmd_Reset_Weight = New System.Windows.Forms.Button()
        Me.Lbl_Status = New System.Windows.Forms.Label()
        Me.Chk_Show_Log = New System.Windows.Forms.CheckBox()
        Me.Txt_Log = New System.Windows.Forms.TextBox()
        Me.Timer_Connect = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Lbl_Com
        '
        Me.Lbl_Com.AutoSize = True
        Me.Lbl_Com.Location = New System.Drawing.Point(20, 22)
        Me.Lbl_Com.Name = "Lbl_Com"
        Me.Lbl_Com.Text = "Serial port"
        '
        'Cbo_Com_Port
        '
        Me.Cbo_Com_Port.Location = New System.Drawing.Point(140, 18)
        Me.Cbo_Com_Port.Name = "Cbo_Com_Port"
        Me.Cbo_Com_Port.Size = New System.Drawing.Size(120, 21)
        Me.Cbo_Com_Port.TabIndex = 0
        Me.Cbo_Com_Port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Lbl_BaundRate
        '
        Me.Lbl_BaundRate.AutoSize = True
        Me.Lbl_BaundRate.Location = New System.Drawing.Point(20, 54)
        Me.Lbl_BaundRate.Name = "Lbl_BaundRate"
        Me.Lbl_BaundRate.Text = "BaundRate key(b)"
        '
        'Cbo_Baud_Rate
        '
        Me.Cbo_Baud_Rate.Location = New System.Drawing.Point(140, 50)
        Me.Cbo_Baud_Rate.Name = "Cbo_Baud_Rate"
        Me.Cbo_Baud_Rate.Size = New System.Drawing.Size(120, 21)
        Me.Cbo_Baud_Rate.TabIndex = 1
        Me.Cbo_Baud_Rate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Cmd_Open_Com
        '
        Me.Cmd_Open_Com.Location = New System.Drawing.Point(280, 16)
        Me.Cmd_Open_Com.Name = "Cmd_Open_Com"
        Me.Cmd_Open_Com.Size = New System.Drawing.Size(110, 26)
        Me.Cmd_Open_Com.TabIndex = 2
        Me.Cmd_Open_Com.Text = "Open"
        Me.Cmd_Open_Com.UseVisualStyleBackColor = True
        '
        'Cmd_Close_Com
        '
        Me.Cmd_Close_Com.Location = New System.Drawing.Point(280, 48)
        Me.Cmd_Close_Com.Name = "Cmd_Close_Com"
        Me.Cmd_Close_Com.Size = New System.Drawing.Size(110, 26)
        Me.Cmd_Close_Com.TabIndex = 3
        Me.Cmd_Close_Com.Text = "Close"
        Me.Cmd_Close_Com.UseVisualStyleBackColor = True
        '
        'Lbl_Netweight
        '
        Me.Lbl_Netweight.AutoSize = True
        Me.Lbl_Netweight.Location = New System.Drawing.Point(20, 90)
        Me.Lbl_Netweight.Name = "Lbl_Netweight"
        Me.Lbl_Netweight.Text = "Net weight"
        '
        'Lbl_Weight
        '
        Me.Lbl_Weight.AutoSize = True
        Me.Lbl_Weight.Location = New System.Drawing.Point(140, 80)
        Me.Lbl_Weight.Name = "Lbl_Weight"
        Me.Lbl_Weight.Size = New System.Drawing.Size(250, 48)
        Me.Lbl_Weight.Text = "0.000"
        Me.Lbl_Weight.AutoSize = False
        Me.Lbl_Weight.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold)
        Me.Lbl_Weight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Weight.BackColor = System.Drawing.Color.Black
        Me.Lbl_Weight.ForeColor = System.Drawing.Color.Yellow
        '
        'Cmd_Reset_Weight
        '
        Me.Cmd_Reset_Weight.Location = New System.Drawing.Point(280, 136)
        Me.Cmd_Reset_Weight.Name = "Cmd_Reset_Weight"
        Me.Cmd_Reset_Weight.Size = New System.Drawing.Size(110, 26)
        Me.Cmd_Reset_Weight.TabIndex = 4
        Me.Cmd_Reset_Weight.Text = "Clear weight"
        Me.Cmd_Reset_Weight.UseVisualStyleBackColor = True
        '
        'Lbl_Status
        '
        Me.Lbl_Status.AutoSize = True
        Me.Lbl_Status.Location = New System.Drawing.Point(20, 142)
        Me.Lbl_Status.Name = "Lbl_Status"
        Me.Lbl_Status.Text = ""
        '
        'Chk_Show_Log
        '
        Me.Chk_Show_Log.Location = New System.Drawing.Point(20, 172)
        Me.Chk_Show_Log.Name = "Chk_Show_Log"
        Me.Chk_Show_Log.TabIndex = 5
        Me.Chk_Show_Log.Text = "Log"
        Me.Chk_Show_Log.AutoSize = True
        '
        'Txt_Log
        '
        Me.Txt_Log.Location = New System.Drawing.Point(20, 196)
        Me.Txt_Log.Name = "Txt_Log"
        Me.Txt_Log.Size = New System.Drawing.Size(370, 120)
        Me.Txt_Log.TabIndex = 6
        Me.Txt_Log.Multiline = True
        Me.Txt_Log.ReadOnly = True
        Me.Txt_Log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'Timer_Connect
        '
        Me.Timer_Connect.Interval = 5000
        '
        'Frm_Rongta_Weigh_Scale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(410, 330)
        Me.Controls.Add(Me.Lbl_Com)
        Me.Controls.Add(Me.Cbo_Com_Port)
        Me.Controls.Add(Me.Lbl_BaundRate)
        Me.Controls.Add(Me.Cbo_Baud_Rate)
        Me.Controls.Add(Me.Cmd_Open_Com)
        Me.Controls.Add(Me.Cmd_Close_Com)
        Me.Controls.Add(Me.Lbl_Netweight)
        Me.Controls.Add(Me.Lbl_Weight)
        Me.Controls.Add(Me.Cmd_Reset_Weight)
        Me.Controls.Add(Me.Lbl_Status)
        Me.Controls.Add(Me.Chk_Show_Log)
        Me.Controls.Add(Me.Txt_Log)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Rongta_Weigh_Scale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Weighing Scale (RONGTA)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Com As System.Windows.Forms.Label
    Friend WithEvents Cbo_Com_Port As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_BaundRate As System.Windows.Forms.Label
    Friend WithEvents Cbo_Baud_Rate As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_Open_Com As System.Windows.Forms.Button
    Friend WithEvents Cmd_Close_Com As System.Windows.Forms.Button
    Friend WithEvents Lbl_Netweight As System.Windows.Forms.Label
    Friend WithEvents Lbl_Weight As System.Windows.Forms.Label
    Friend WithEvents Cmd_Reset_Weight As System.Windows.Forms.Button
    Friend WithEvents Lbl_Status As System.Windows.Forms.Label
    Friend WithEvents Chk_Show_Log As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Log As System.Windows.Forms.TextBox
    Friend WithEvents Timer_Connect As System.Windows.Forms.Timer
End Class
