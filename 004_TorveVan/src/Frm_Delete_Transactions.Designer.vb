<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Delete_Transactions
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
        Me.lbl_From = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.lbl_To = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Cmd_MB_Delete_From_To = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Invoice_No = New System.Windows.Forms.Label()
        Me.Txt_Invoice_No = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Delete_Invoice = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'lbl_From
        '
        Me.lbl_From.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_From.ForeColor = System.Drawing.Color.Navy
        Me.lbl_From.Location = New System.Drawing.Point(12, 20)
        Me.lbl_From.Name = "lbl_From"
        Me.lbl_From.Size = New System.Drawing.Size(90, 25)
        Me.lbl_From.TabIndex = 0
        Me.lbl_From.Text = "From"
        '
        'Dt_From
        '
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Location = New System.Drawing.Point(105, 17)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(160, 26)
        Me.Dt_From.TabIndex = 1
        '
        'lbl_To
        '
        Me.lbl_To.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_To.ForeColor = System.Drawing.Color.Navy
        Me.lbl_To.Location = New System.Drawing.Point(275, 20)
        Me.lbl_To.Name = "lbl_To"
        Me.lbl_To.Size = New System.Drawing.Size(40, 25)
        Me.lbl_To.TabIndex = 2
        Me.lbl_To.Text = "To"
        '
        'Dt_To
        '
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Location = New System.Drawing.Point(318, 17)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(160, 26)
        Me.Dt_To.TabIndex = 3
        '
        'Cmd_MB_Delete_From_To
        '
        Me.Cmd_MB_Delete_From_To.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delete_From_To.BaseColor = System.Drawing.Color.Crimson
        Me.Cmd_MB_Delete_From_To.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delete_From_To.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delete_From_To.Location = New System.Drawing.Point(490, 10)
        Me.Cmd_MB_Delete_From_To.Name = "Cmd_MB_Delete_From_To"
        Me.Cmd_MB_Delete_From_To.Radius = 10
        Me.Cmd_MB_Delete_From_To.Size = New System.Drawing.Size(200, 40)
        Me.Cmd_MB_Delete_From_To.TabIndex = 4
        Me.Cmd_MB_Delete_From_To.Text = "Delete From - To"
        Me.Cmd_MB_Delete_From_To.UseVisualStyleBackColor = True
        '
        'lbl_Invoice_No
        '
        Me.lbl_Invoice_No.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Invoice_No.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Invoice_No.Location = New System.Drawing.Point(12, 75)
        Me.lbl_Invoice_No.Name = "lbl_Invoice_No"
        Me.lbl_Invoice_No.Size = New System.Drawing.Size(90, 25)
        Me.lbl_Invoice_No.TabIndex = 5
        Me.lbl_Invoice_No.Text = "Invoice/s"
        '
        'Txt_Invoice_No
        '
        Me.Txt_Invoice_No.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Invoice_No.Location = New System.Drawing.Point(105, 72)
        Me.Txt_Invoice_No.Name = "Txt_Invoice_No"
        Me.Txt_Invoice_No.Size = New System.Drawing.Size(373, 26)
        Me.Txt_Invoice_No.TabIndex = 6
        '
        'Cmd_MB_Delete_Invoice
        '
        Me.Cmd_MB_Delete_Invoice.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Delete_Invoice.BaseColor = System.Drawing.Color.Crimson
        Me.Cmd_MB_Delete_Invoice.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Delete_Invoice.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Delete_Invoice.Location = New System.Drawing.Point(490, 65)
        Me.Cmd_MB_Delete_Invoice.Name = "Cmd_MB_Delete_Invoice"
        Me.Cmd_MB_Delete_Invoice.Radius = 10
        Me.Cmd_MB_Delete_Invoice.Size = New System.Drawing.Size(200, 40)
        Me.Cmd_MB_Delete_Invoice.TabIndex = 7
        Me.Cmd_MB_Delete_Invoice.Text = "Delete Invoice/s"
        Me.Cmd_MB_Delete_Invoice.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(565, 125)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(125, 40)
        Me.Cmd_MB_Exit.TabIndex = 8
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Delete_Transactions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(702, 177)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Transactions"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Delete_Invoice)
        Me.Controls.Add(Me.Txt_Invoice_No)
        Me.Controls.Add(Me.lbl_Invoice_No)
        Me.Controls.Add(Me.Cmd_MB_Delete_From_To)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.lbl_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.lbl_From)
        Me.Name = "Frm_Delete_Transactions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_From As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbl_To As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cmd_MB_Delete_From_To As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Invoice_No As System.Windows.Forms.Label
    Friend WithEvents Txt_Invoice_No As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Delete_Invoice As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
