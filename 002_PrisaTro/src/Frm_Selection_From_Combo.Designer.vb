<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Selection_From_Combo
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
        Me.Cbo_Data = New System.Windows.Forms.ComboBox()
        Me.ThinkSoftLib0011 = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Cbo_Data
        '
        Me.Cbo_Data.Font = New System.Drawing.Font("Arial", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Data.FormattingEnabled = True
        Me.Cbo_Data.Location = New System.Drawing.Point(12, 60)
        Me.Cbo_Data.Name = "Cbo_Data"
        Me.Cbo_Data.Size = New System.Drawing.Size(756, 49)
        Me.Cbo_Data.TabIndex = 0
        '
        'ThinkSoftLib0011
        '
        Me.ThinkSoftLib0011.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0011.BaseColor = System.Drawing.Color.Maroon
        Me.ThinkSoftLib0011.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0011.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0011.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0011.ForeColor = System.Drawing.Color.White
        Me.ThinkSoftLib0011.GlowingingSpeed = 5000
        Me.ThinkSoftLib0011.ImageSize = New System.Drawing.Size(24, 24)
        Me.ThinkSoftLib0011.Location = New System.Drawing.Point(307, 155)
        Me.ThinkSoftLib0011.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0011.Name = "ThinkSoftLib0011"
        Me.ThinkSoftLib0011.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.ThinkSoftLib0011.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.ThinkSoftLib0011.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0011.Size = New System.Drawing.Size(173, 55)
        Me.ThinkSoftLib0011.TabIndex = 1
        Me.ThinkSoftLib0011.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Select_Tick
        Me.ThinkSoftLib0011.Text = "Select"
        Me.ThinkSoftLib0011.UseVisualStyleBackColor = True
        '
        'Frm_Selection_From_Combo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.ThinkSoftLib0011)
        Me.Controls.Add(Me.Cbo_Data)
        Me.Name = "Frm_Selection_From_Combo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Select Option"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cbo_Data As ComboBox
    Friend WithEvents ThinkSoftLib0011 As ThinkSoftLib001.ThinkSoftLib001
End Class
