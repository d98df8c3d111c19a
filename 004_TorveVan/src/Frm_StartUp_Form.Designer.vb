<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_StartUp_Form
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
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.lbl_Station = New System.Windows.Forms.Label()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_Title
        '
        Me.lbl_Title.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Title.ForeColor = System.Drawing.Color.White
        Me.lbl_Title.Location = New System.Drawing.Point(12, 20)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(456, 40)
        Me.lbl_Title.TabIndex = 0
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Station
        '
        Me.lbl_Station.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Station.ForeColor = System.Drawing.Color.White
        Me.lbl_Station.Location = New System.Drawing.Point(12, 70)
        Me.lbl_Station.Name = "lbl_Station"
        Me.lbl_Station.Size = New System.Drawing.Size(456, 25)
        Me.lbl_Station.TabIndex = 1
        Me.lbl_Station.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Message
        '
        Me.lbl_Message.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Message.ForeColor = System.Drawing.Color.Gold
        Me.lbl_Message.Location = New System.Drawing.Point(12, 120)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(456, 25)
        Me.lbl_Message.TabIndex = 2
        Me.lbl_Message.Text = "Loading, please wait......"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frm_StartUp_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(480, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.lbl_Station)
        Me.Controls.Add(Me.lbl_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Frm_StartUp_Form"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frm_StartUp_Form"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Title As System.Windows.Forms.Label
    Friend WithEvents lbl_Station As System.Windows.Forms.Label
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
End Class
