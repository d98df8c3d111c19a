<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Restaurant_Cloud_Registrtion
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
        Me.Txt_Email_ID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_From_Dt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_To_Dt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_DB_Server = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_DB_Name = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Register = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Registered Email ID :"
        '
        'Txt_Email_ID
        '
        Me.Txt_Email_ID.Location = New System.Drawing.Point(170, 18)
        Me.Txt_Email_ID.Name = "Txt_Email_ID"
        Me.Txt_Email_ID.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Email_ID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Valid From :"
        '
        'Txt_From_Dt
        '
        Me.Txt_From_Dt.Location = New System.Drawing.Point(170, 54)
        Me.Txt_From_Dt.Name = "Txt_From_Dt"
        Me.Txt_From_Dt.Size = New System.Drawing.Size(300, 20)
        Me.Txt_From_Dt.TabIndex = 1
        Me.Txt_From_Dt.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Valid To :"
        '
        'Txt_To_Dt
        '
        Me.Txt_To_Dt.Location = New System.Drawing.Point(170, 86)
        Me.Txt_To_Dt.Name = "Txt_To_Dt"
        Me.Txt_To_Dt.Size = New System.Drawing.Size(300, 20)
        Me.Txt_To_Dt.TabIndex = 2
        Me.Txt_To_Dt.ReadOnly = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Database Server :"
        '
        'Txt_DB_Server
        '
        Me.Txt_DB_Server.Location = New System.Drawing.Point(170, 118)
        Me.Txt_DB_Server.Name = "Txt_DB_Server"
        Me.Txt_DB_Server.Size = New System.Drawing.Size(300, 20)
        Me.Txt_DB_Server.TabIndex = 3
        Me.Txt_DB_Server.ReadOnly = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Database Name :"
        '
        'Txt_DB_Name
        '
        Me.Txt_DB_Name.Location = New System.Drawing.Point(170, 150)
        Me.Txt_DB_Name.Name = "Txt_DB_Name"
        Me.Txt_DB_Name.Size = New System.Drawing.Size(300, 20)
        Me.Txt_DB_Name.TabIndex = 4
        Me.Txt_DB_Name.ReadOnly = True
        '
        'Cmd_MB_Register
        '
        Me.Cmd_MB_Register.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Register.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Register.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Register.Location = New System.Drawing.Point(170, 190)
        Me.Cmd_MB_Register.Name = "Cmd_MB_Register"
        Me.Cmd_MB_Register.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Register.Radius = 10
        Me.Cmd_MB_Register.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Register.TabIndex = 5
        Me.Cmd_MB_Register.Text = "Register"
        Me.Cmd_MB_Register.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(330, 190)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Exit.TabIndex = 6
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Restaurant_Cloud_Registrtion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 250)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Email_ID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_From_Dt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_To_Dt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_DB_Server)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Txt_DB_Name)
        Me.Controls.Add(Me.Cmd_MB_Register)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Restaurant_Cloud_Registrtion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restaurant Cloud Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Email_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_From_Dt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_To_Dt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_DB_Server As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_DB_Name As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Register As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
