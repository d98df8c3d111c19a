<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Discount_ItemWise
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MB_Disc_Per = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Caption
        '
        Me.lbl_Caption.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Caption.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Caption.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Caption.Name = "lbl_Caption"
        Me.lbl_Caption.Size = New System.Drawing.Size(600, 30)
        Me.lbl_Caption.TabIndex = 0
        Me.lbl_Caption.Text = "Item Wise Discount"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(700, 360)
        Me.Panel1.TabIndex = 1
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Rows.Count = 1
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(700, 360)
        Me.fg1.TabIndex = 2
        '
        'Cmd_MB_Disc_Per
        '
        Me.Cmd_MB_Disc_Per.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Disc_Per.BaseColor = System.Drawing.Color.Purple
        Me.Cmd_MB_Disc_Per.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Disc_Per.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Disc_Per.Location = New System.Drawing.Point(12, 415)
        Me.Cmd_MB_Disc_Per.Name = "Cmd_MB_Disc_Per"
        Me.Cmd_MB_Disc_Per.Radius = 10
        Me.Cmd_MB_Disc_Per.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Disc_Per.TabIndex = 3
        Me.Cmd_MB_Disc_Per.Text = "Discount %"
        Me.Cmd_MB_Disc_Per.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Save
        '
        Me.Cmd_MB_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Save.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Save.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Save.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save.Location = New System.Drawing.Point(440, 415)
        Me.Cmd_MB_Save.Name = "Cmd_MB_Save"
        Me.Cmd_MB_Save.Radius = 10
        Me.Cmd_MB_Save.Size = New System.Drawing.Size(125, 45)
        Me.Cmd_MB_Save.TabIndex = 4
        Me.Cmd_MB_Save.Text = "Save"
        Me.Cmd_MB_Save.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(587, 415)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(125, 45)
        Me.Cmd_MB_Exit.TabIndex = 5
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Discount_ItemWise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(724, 472)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Wise Discount"
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Save)
        Me.Controls.Add(Me.Cmd_MB_Disc_Per)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_Caption)
        Me.Name = "Frm_Discount_ItemWise"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Caption As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Disc_Per As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
