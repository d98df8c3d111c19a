<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Model_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Model_Form))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Cmd_Procss = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(9, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(765, 372)
        Me.Panel1.TabIndex = 0
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(0, 0)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(765, 372)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Chk_SelectAll)
        Me.Panel2.Controls.Add(Me.Cmd_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_Procss)
        Me.Panel2.Location = New System.Drawing.Point(12, 454)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(765, 76)
        Me.Panel2.TabIndex = 1
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_SelectAll.Location = New System.Drawing.Point(320, 27)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(121, 28)
        Me.Chk_SelectAll.TabIndex = 2
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(28, 22)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(155, 38)
        Me.Cmd_Exit.TabIndex = 1
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_Procss
        '
        Me.Cmd_Procss.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Procss.Location = New System.Drawing.Point(565, 22)
        Me.Cmd_Procss.Name = "Cmd_Procss"
        Me.Cmd_Procss.Size = New System.Drawing.Size(155, 38)
        Me.Cmd_Procss.TabIndex = 0
        Me.Cmd_Procss.Text = "Process"
        Me.Cmd_Procss.UseVisualStyleBackColor = True
        '
        'Frm_Model_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Model_Form"
        Me.Text = "Frm_Model_Form"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
    Friend WithEvents Cmd_Procss As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
End Class
