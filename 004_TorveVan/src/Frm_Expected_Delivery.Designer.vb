<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Expected_Delivery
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
        Me.lbl_Caption = New System.Windows.Forms.Label()
        Me.Cmd_Process = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Dt_DeliveryDateTime = New System.Windows.Forms.DateTimePicker()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Caption
        '
        Me.lbl_Caption.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Caption.Location = New System.Drawing.Point(12, 21)
        Me.lbl_Caption.Name = "lbl_Caption"
        Me.lbl_Caption.Size = New System.Drawing.Size(538, 39)
        Me.lbl_Caption.TabIndex = 0
        Me.lbl_Caption.Text = "Label1"
        Me.lbl_Caption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmd_Process
        '
        Me.Cmd_Process.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Process.Location = New System.Drawing.Point(239, 225)
        Me.Cmd_Process.Name = "Cmd_Process"
        Me.Cmd_Process.Size = New System.Drawing.Size(181, 72)
        Me.Cmd_Process.TabIndex = 2
        Me.Cmd_Process.Text = "Process"
        Me.Cmd_Process.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Dt_DeliveryDateTime)
        Me.Panel1.Location = New System.Drawing.Point(18, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(626, 138)
        Me.Panel1.TabIndex = 3
        '
        'Dt_DeliveryDateTime
        '
        Me.Dt_DeliveryDateTime.CustomFormat = "dd/MMMM/yyyy HH:mm"
        Me.Dt_DeliveryDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_DeliveryDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_DeliveryDateTime.Location = New System.Drawing.Point(15, 48)
        Me.Dt_DeliveryDateTime.Name = "Dt_DeliveryDateTime"
        Me.Dt_DeliveryDateTime.Size = New System.Drawing.Size(478, 31)
        Me.Dt_DeliveryDateTime.TabIndex = 3
        '
        'Frm_Expected_Delivery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(678, 332)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Cmd_Process)
        Me.Controls.Add(Me.lbl_Caption)
        Me.Name = "Frm_Expected_Delivery"
        Me.Text = "Expected Delivery Date"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_Caption As System.Windows.Forms.Label
    Friend WithEvents Cmd_Process As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Dt_DeliveryDateTime As System.Windows.Forms.DateTimePicker
End Class
