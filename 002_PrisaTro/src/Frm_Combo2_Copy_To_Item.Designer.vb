<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Combo2_Copy_To_Item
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Combo2_Copy_To_Item))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Copy_To = New System.Windows.Forms.Button()
        Me.Cmd_Proceed = New System.Windows.Forms.Button()
        Me.Fg1_Combo_Items = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Fg1_Combo_Items, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Fg1_Combo_Items)
        Me.Panel1.Location = New System.Drawing.Point(12, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(468, 378)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Copy_To)
        Me.Panel2.Controls.Add(Me.Cmd_Proceed)
        Me.Panel2.Location = New System.Drawing.Point(12, 408)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(459, 56)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_Copy_To
        '
        Me.Cmd_Copy_To.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Copy_To.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Copy_To.Location = New System.Drawing.Point(3, 7)
        Me.Cmd_Copy_To.Name = "Cmd_Copy_To"
        Me.Cmd_Copy_To.Size = New System.Drawing.Size(129, 42)
        Me.Cmd_Copy_To.TabIndex = 29
        Me.Cmd_Copy_To.Tag = "7"
        Me.Cmd_Copy_To.Text = "Exit"
        Me.Cmd_Copy_To.UseVisualStyleBackColor = True
        '
        'Cmd_Proceed
        '
        Me.Cmd_Proceed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Proceed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Proceed.Location = New System.Drawing.Point(327, 7)
        Me.Cmd_Proceed.Name = "Cmd_Proceed"
        Me.Cmd_Proceed.Size = New System.Drawing.Size(129, 42)
        Me.Cmd_Proceed.TabIndex = 28
        Me.Cmd_Proceed.Tag = "7"
        Me.Cmd_Proceed.Text = "Proceed"
        Me.Cmd_Proceed.UseVisualStyleBackColor = True
        '
        'Fg1_Combo_Items
        '
        Me.Fg1_Combo_Items.ColumnInfo = resources.GetString("Fg1_Combo_Items.ColumnInfo")
        Me.Fg1_Combo_Items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Fg1_Combo_Items.ExtendLastCol = True
        Me.Fg1_Combo_Items.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Fg1_Combo_Items.Location = New System.Drawing.Point(0, 0)
        Me.Fg1_Combo_Items.Name = "Fg1_Combo_Items"
        Me.Fg1_Combo_Items.Rows.Count = 10
        Me.Fg1_Combo_Items.Rows.DefaultSize = 17
        Me.Fg1_Combo_Items.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.Fg1_Combo_Items.Size = New System.Drawing.Size(468, 378)
        Me.Fg1_Combo_Items.StyleInfo = resources.GetString("Fg1_Combo_Items.StyleInfo")
        Me.Fg1_Combo_Items.TabIndex = 11
        '
        'Frm_Combo2_Copy_To_Item
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(483, 476)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Combo2_Copy_To_Item"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Combo Copy To "
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.Fg1_Combo_Items, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Copy_To As System.Windows.Forms.Button
    Friend WithEvents Cmd_Proceed As System.Windows.Forms.Button
    Public WithEvents Fg1_Combo_Items As C1.Win.C1FlexGrid.C1FlexGrid
End Class
