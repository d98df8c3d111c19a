<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Select_Customer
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
        Me.lbl_Search = New System.Windows.Forms.Label()
        Me.Txt_Search = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cmd_MB_Select = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Create_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Search
        '
        Me.lbl_Search.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Search.ForeColor = System.Drawing.Color.Navy
        Me.lbl_Search.Location = New System.Drawing.Point(12, 14)
        Me.lbl_Search.Name = "lbl_Search"
        Me.lbl_Search.Size = New System.Drawing.Size(80, 25)
        Me.lbl_Search.TabIndex = 0
        Me.lbl_Search.Text = "Search"
        '
        'Txt_Search
        '
        Me.Txt_Search.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Search.Location = New System.Drawing.Point(95, 10)
        Me.Txt_Search.Name = "Txt_Search"
        Me.Txt_Search.Size = New System.Drawing.Size(500, 30)
        Me.Txt_Search.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(700, 360)
        Me.Panel1.TabIndex = 2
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
        Me.fg1.TabIndex = 3
        '
        'Cmd_MB_Select
        '
        Me.Cmd_MB_Select.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Select.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Select.Location = New System.Drawing.Point(12, 418)
        Me.Cmd_MB_Select.Name = "Cmd_MB_Select"
        Me.Cmd_MB_Select.Radius = 10
        Me.Cmd_MB_Select.Size = New System.Drawing.Size(125, 40)
        Me.Cmd_MB_Select.TabIndex = 4
        Me.Cmd_MB_Select.Text = "Select"
        Me.Cmd_MB_Select.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(150, 418)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(125, 40)
        Me.Cmd_MB_Exit.TabIndex = 5
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Create_Customer
        '
        Me.Cmd_Mb_Create_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Create_Customer.BaseColor = System.Drawing.Color.ForestGreen
        Me.Cmd_Mb_Create_Customer.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Create_Customer.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Create_Customer.Location = New System.Drawing.Point(288, 418)
        Me.Cmd_Mb_Create_Customer.Name = "Cmd_Mb_Create_Customer"
        Me.Cmd_Mb_Create_Customer.Radius = 10
        Me.Cmd_Mb_Create_Customer.Size = New System.Drawing.Size(125, 40)
        Me.Cmd_Mb_Create_Customer.TabIndex = 6
        Me.Cmd_Mb_Create_Customer.Text = "Create New"
        Me.Cmd_Mb_Create_Customer.UseVisualStyleBackColor = True
        '
        'Frm_Select_Customer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.AcceptButton = Me.Cmd_MB_Select
        Me.CancelButton = Me.Cmd_MB_Exit
        Me.ClientSize = New System.Drawing.Size(724, 470)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Customer"
        Me.Controls.Add(Me.Cmd_Mb_Create_Customer)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Select)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Txt_Search)
        Me.Controls.Add(Me.lbl_Search)
        Me.Name = "Frm_Select_Customer"
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Search As System.Windows.Forms.Label
    Friend WithEvents Txt_Search As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Select As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Create_Customer As ThinkSoftLib001.ThinkSoftLib001
End Class
