<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Caller_Billing_Request_log_PENDING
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FI_Caller_Billing_Request_log_PENDING))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Customer_List = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Select = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fg1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(488, 276)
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
        Me.fg1.Size = New System.Drawing.Size(488, 276)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_MB_Customer_List)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Select)
        Me.Panel2.Location = New System.Drawing.Point(12, 288)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(485, 57)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_MB_Customer_List
        '
        Me.Cmd_MB_Customer_List.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Center
        Me.Cmd_MB_Customer_List.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Customer_List.BaseColor = System.Drawing.Color.Purple
        Me.Cmd_MB_Customer_List.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Customer_List.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Customer_List.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Customer_List.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Customer_List.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Customer_List.GlowingingSpeed = 5000
        Me.Cmd_MB_Customer_List.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Customer_List.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Customer_List.Location = New System.Drawing.Point(357, 11)
        Me.Cmd_MB_Customer_List.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Customer_List.Name = "Cmd_MB_Customer_List"
        Me.Cmd_MB_Customer_List.OnColor = System.Drawing.Color.Purple
        Me.Cmd_MB_Customer_List.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Customer_List.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Customer_List.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Customer_List.Radius = 35
        Me.Cmd_MB_Customer_List.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Base
        Me.Cmd_MB_Customer_List.Size = New System.Drawing.Size(125, 35)
        Me.Cmd_MB_Customer_List.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Customer_List.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Center
        Me.Cmd_MB_Customer_List.TabIndex = 6
        Me.Cmd_MB_Customer_List.Tag = "2"
        Me.Cmd_MB_Customer_List.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Draw
        Me.Cmd_MB_Customer_List.Text = "Customers"
        Me.Cmd_MB_Customer_List.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Center
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(180, 11)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 35
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Base
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(125, 35)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Center
        Me.Cmd_MB_Exit.TabIndex = 5
        Me.Cmd_MB_Exit.Tag = "1"
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Draw
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Select
        '
        Me.Cmd_MB_Select.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Center
        Me.Cmd_MB_Select.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select.BaseColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Select.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Select.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Select.GlowingingSpeed = 5000
        Me.Cmd_MB_Select.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Select.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select.Location = New System.Drawing.Point(3, 11)
        Me.Cmd_MB_Select.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select.Name = "Cmd_MB_Select"
        Me.Cmd_MB_Select.OnColor = System.Drawing.Color.Navy
        Me.Cmd_MB_Select.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_MB_Select.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select.Radius = 35
        Me.Cmd_MB_Select.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Base
        Me.Cmd_MB_Select.Size = New System.Drawing.Size(125, 35)
        Me.Cmd_MB_Select.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Select.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Center
        Me.Cmd_MB_Select.TabIndex = 4
        Me.Cmd_MB_Select.Tag = "All"
        Me.Cmd_MB_Select.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Draw
        Me.Cmd_MB_Select.Text = "Select"
        Me.Cmd_MB_Select.UseVisualStyleBackColor = True
        '
        'Frm_FI_Caller_Billing_Request_log_PENDING
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(512, 357)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_FI_Caller_Billing_Request_log_PENDING"
        Me.Text = "Request Pending "
        Me.Panel1.ResumeLayout(False)
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Customer_List As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select As ThinkSoftLib001.ThinkSoftLib001
End Class
