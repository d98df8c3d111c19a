<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Client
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_Client_Message_Display = New System.Windows.Forms.RichTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Txt_Server_Message_Display = New System.Windows.Forms.RichTextBox()
        Me.lblDownload = New System.Windows.Forms.Label()
        Me.tmrSocketMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.Cbo_Actions = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txT_DB = New System.Windows.Forms.TextBox()
        Me.Cmd_Fill = New System.Windows.Forms.Button()
        Me.Cmd_Process_Button = New System.Windows.Forms.Button()
        Me.CMD_TEST = New System.Windows.Forms.Button()
        Me.CMD_PING = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Txt_Client_Message_Display)
        Me.Panel1.Location = New System.Drawing.Point(23, 99)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 138)
        Me.Panel1.TabIndex = 0
        '
        'Txt_Client_Message_Display
        '
        Me.Txt_Client_Message_Display.Location = New System.Drawing.Point(6, 8)
        Me.Txt_Client_Message_Display.Name = "Txt_Client_Message_Display"
        Me.Txt_Client_Message_Display.Size = New System.Drawing.Size(501, 128)
        Me.Txt_Client_Message_Display.TabIndex = 0
        Me.Txt_Client_Message_Display.Text = ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Txt_Server_Message_Display)
        Me.Panel2.Location = New System.Drawing.Point(23, 246)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(510, 266)
        Me.Panel2.TabIndex = 1
        '
        'Txt_Server_Message_Display
        '
        Me.Txt_Server_Message_Display.Location = New System.Drawing.Point(6, 1)
        Me.Txt_Server_Message_Display.Name = "Txt_Server_Message_Display"
        Me.Txt_Server_Message_Display.Size = New System.Drawing.Size(501, 260)
        Me.Txt_Server_Message_Display.TabIndex = 1
        Me.Txt_Server_Message_Display.Text = ""
        '
        'lblDownload
        '
        Me.lblDownload.Location = New System.Drawing.Point(26, 46)
        Me.lblDownload.Name = "lblDownload"
        Me.lblDownload.Size = New System.Drawing.Size(324, 28)
        Me.lblDownload.TabIndex = 2
        Me.lblDownload.Text = "Label1"
        '
        'tmrSocketMonitor
        '
        Me.tmrSocketMonitor.Enabled = True
        Me.tmrSocketMonitor.Interval = 1000
        '
        'Cbo_Actions
        '
        Me.Cbo_Actions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Actions.FormattingEnabled = True
        Me.Cbo_Actions.Location = New System.Drawing.Point(120, 22)
        Me.Cbo_Actions.Name = "Cbo_Actions"
        Me.Cbo_Actions.Size = New System.Drawing.Size(264, 21)
        Me.Cbo_Actions.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(26, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Action"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(26, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "DB"
        '
        'txT_DB
        '
        Me.txT_DB.Location = New System.Drawing.Point(120, 1)
        Me.txT_DB.Name = "txT_DB"
        Me.txT_DB.Size = New System.Drawing.Size(315, 20)
        Me.txT_DB.TabIndex = 6
        '
        'Cmd_Fill
        '
        Me.Cmd_Fill.Location = New System.Drawing.Point(441, 1)
        Me.Cmd_Fill.Name = "Cmd_Fill"
        Me.Cmd_Fill.Size = New System.Drawing.Size(89, 19)
        Me.Cmd_Fill.TabIndex = 7
        Me.Cmd_Fill.Text = "Fill Request"
        Me.Cmd_Fill.UseVisualStyleBackColor = True
        '
        'Cmd_Process_Button
        '
        Me.Cmd_Process_Button.Location = New System.Drawing.Point(390, 23)
        Me.Cmd_Process_Button.Name = "Cmd_Process_Button"
        Me.Cmd_Process_Button.Size = New System.Drawing.Size(140, 23)
        Me.Cmd_Process_Button.TabIndex = 8
        Me.Cmd_Process_Button.Text = "Process For Server"
        Me.Cmd_Process_Button.UseVisualStyleBackColor = True
        '
        'CMD_TEST
        '
        Me.CMD_TEST.Location = New System.Drawing.Point(228, 61)
        Me.CMD_TEST.Name = "CMD_TEST"
        Me.CMD_TEST.Size = New System.Drawing.Size(140, 23)
        Me.CMD_TEST.TabIndex = 9
        Me.CMD_TEST.Text = "TEST"
        Me.CMD_TEST.UseVisualStyleBackColor = True
        '
        'CMD_PING
        '
        Me.CMD_PING.Location = New System.Drawing.Point(390, 61)
        Me.CMD_PING.Name = "CMD_PING"
        Me.CMD_PING.Size = New System.Drawing.Size(140, 23)
        Me.CMD_PING.TabIndex = 10
        Me.CMD_PING.Text = "PING"
        Me.CMD_PING.UseVisualStyleBackColor = True
        '
        'Frm_Client
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 522)
        Me.Controls.Add(Me.CMD_PING)
        Me.Controls.Add(Me.CMD_TEST)
        Me.Controls.Add(Me.Cmd_Process_Button)
        Me.Controls.Add(Me.Cmd_Fill)
        Me.Controls.Add(Me.txT_DB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cbo_Actions)
        Me.Controls.Add(Me.lblDownload)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Client"
        Me.Text = "Client Screen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDownload As System.Windows.Forms.Label
    Friend WithEvents tmrSocketMonitor As System.Windows.Forms.Timer
    Friend WithEvents Cbo_Actions As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Client_Message_Display As System.Windows.Forms.RichTextBox
    Friend WithEvents Txt_Server_Message_Display As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txT_DB As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_Fill As System.Windows.Forms.Button
    Friend WithEvents Cmd_Process_Button As System.Windows.Forms.Button
    Friend WithEvents CMD_TEST As System.Windows.Forms.Button
    Friend WithEvents CMD_PING As System.Windows.Forms.Button
End Class
