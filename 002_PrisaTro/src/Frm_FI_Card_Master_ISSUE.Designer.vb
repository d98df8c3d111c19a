<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Card_Master_ISSUE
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
        Me.Lbl_Customer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Card_No = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_Card_Type = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Dt_Reg_Date = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Dt_Exp_Date = New System.Windows.Forms.DateTimePicker()
        Me.Cmd_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 24)
        Me.Label1.Text = "Customer"
        '
        'Lbl_Customer
        '
        Me.Lbl_Customer.Location = New System.Drawing.Point(184, 16)
        Me.Lbl_Customer.Name = "Lbl_Customer"
        Me.Lbl_Customer.Size = New System.Drawing.Size(360, 24)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 24)
        Me.Label2.Text = "Card No"
        '
        'Txt_Card_No
        '
        Me.Txt_Card_No.Location = New System.Drawing.Point(184, 50)
        Me.Txt_Card_No.Name = "Txt_Card_No"
        Me.Txt_Card_No.Size = New System.Drawing.Size(360, 24)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Label3.Text = "Card"
        '
        'Cbo_Card_Type
        '
        Me.Cbo_Card_Type.Location = New System.Drawing.Point(184, 84)
        Me.Cbo_Card_Type.Name = "Cbo_Card_Type"
        Me.Cbo_Card_Type.Size = New System.Drawing.Size(360, 24)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Label4.Text = "Issue Date"
        '
        'Dt_Reg_Date
        '
        Me.Dt_Reg_Date.Location = New System.Drawing.Point(184, 118)
        Me.Dt_Reg_Date.Name = "Dt_Reg_Date"
        Me.Dt_Reg_Date.Size = New System.Drawing.Size(360, 24)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Label5.Text = "Expiry Date"
        '
        'Dt_Exp_Date
        '
        Me.Dt_Exp_Date.Location = New System.Drawing.Point(184, 152)
        Me.Dt_Exp_Date.Name = "Dt_Exp_Date"
        Me.Dt_Exp_Date.Size = New System.Drawing.Size(360, 24)
        '
        'Cmd_Save
        '
        Me.Cmd_Save.Location = New System.Drawing.Point(254, 196)
        Me.Cmd_Save.Name = "Cmd_Save"
        Me.Cmd_Save.Size = New System.Drawing.Size(140, 44)
        Me.Cmd_Save.Text = "Save"
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Location = New System.Drawing.Point(404, 196)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(140, 44)
        Me.Cmd_Exit.Text = "Exit"
        '
        'Frm_FI_Card_Master_ISSUE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 256)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Lbl_Customer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_Card_No)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cbo_Card_Type)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Dt_Reg_Date)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Dt_Exp_Date)
        Me.Controls.Add(Me.Cmd_Save)
        Me.Controls.Add(Me.Cmd_Exit)
        Me.Name = "Frm_FI_Card_Master_ISSUE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Issue Card"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Customer As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Card_No As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Card_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Dt_Reg_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Dt_Exp_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cmd_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
