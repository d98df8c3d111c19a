<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Weighing_Scale_Communication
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Scale = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_Status = New System.Windows.Forms.Label()
        Me.Lbl_Weight = New System.Windows.Forms.Label()
        Me.Timer_Connect = New System.Windows.Forms.Timer(Me.components)
        Me.Cmd_MB_Hide = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Scale :"
        '
        'Lbl_Scale
        '
        Me.Lbl_Scale.AutoSize = True
        Me.Lbl_Scale.Location = New System.Drawing.Point(120, 20)
        Me.Lbl_Scale.Name = "Lbl_Scale"
        Me.Lbl_Scale.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Status :"
        '
        'Lbl_Status
        '
        Me.Lbl_Status.AutoSize = True
        Me.Lbl_Status.Location = New System.Drawing.Point(120, 48)
        Me.Lbl_Status.Name = "Lbl_Status"
        Me.Lbl_Status.Text = ""
        '
        'Lbl_Weight
        '
        Me.Lbl_Weight.AutoSize = True
        Me.Lbl_Weight.Location = New System.Drawing.Point(20, 80)
        Me.Lbl_Weight.Name = "Lbl_Weight"
        Me.Lbl_Weight.Size = New System.Drawing.Size(360, 60)
        Me.Lbl_Weight.Text = "0.000"
        Me.Lbl_Weight.AutoSize = False
        Me.Lbl_Weight.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold)
        Me.Lbl_Weight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl_Weight.BackColor = System.Drawing.Color.Black
        Me.Lbl_Weight.ForeColor = System.Drawing.Color.Yellow
        '
        'Timer_Connect
        '
        Me.Timer_Connect.Interval = 5000
        '
        'Cmd_MB_Hide
        '
        Me.Cmd_MB_Hide.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Hide.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Hide.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Hide.Location = New System.Drawing.Point(240, 154)
        Me.Cmd_MB_Hide.Name = "Cmd_MB_Hide"
        Me.Cmd_MB_Hide.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Hide.Radius = 10
        Me.Cmd_MB_Hide.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Hide.TabIndex = 0
        Me.Cmd_MB_Hide.Text = "Hide"
        Me.Cmd_MB_Hide.UseVisualStyleBackColor = False
        '
        'Frm_Weighing_Scale_Communication
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(400, 210)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Lbl_Scale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_Status)
        Me.Controls.Add(Me.Lbl_Weight)
        Me.Controls.Add(Me.Cmd_MB_Hide)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Weighing_Scale_Communication"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Weighing Scale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Scale As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Status As System.Windows.Forms.Label
    Friend WithEvents Lbl_Weight As System.Windows.Forms.Label
    Friend WithEvents Timer_Connect As System.Windows.Forms.Timer
    Friend WithEvents Cmd_MB_Hide As ThinkSoftLib001.ThinkSoftLib001
End Class
