<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Card_Type_Master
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Cmd_MB_Third_Party_Card = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Issue_Card_Creation = New ThinkSoftLib001.ThinkSoftLib001
        Me.ThinkSoftLib0013 = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Debit_TOPUP_Card = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_MB_Discount_Card = New ThinkSoftLib001.ThinkSoftLib001
        Me.Cmd_Mb_Loylaty_Card = New ThinkSoftLib001.ThinkSoftLib001
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Third_Party_Card)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Issue_Card_Creation)
        Me.Panel1.Controls.Add(Me.ThinkSoftLib0013)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Debit_TOPUP_Card)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Discount_Card)
        Me.Panel1.Controls.Add(Me.Cmd_Mb_Loylaty_Card)
        Me.Panel1.Location = New System.Drawing.Point(4, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(267, 486)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_MB_Third_Party_Card
        '
        Me.Cmd_MB_Third_Party_Card.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.Cmd_MB_Third_Party_Card.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Third_Party_Card.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Third_Party_Card.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Third_Party_Card.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Third_Party_Card.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Third_Party_Card.GlowingingSpeed = 50
        Me.Cmd_MB_Third_Party_Card.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Third_Party_Card.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Third_Party_Card.Location = New System.Drawing.Point(15, 247)
        Me.Cmd_MB_Third_Party_Card.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Third_Party_Card.Name = "Cmd_MB_Third_Party_Card"
        Me.Cmd_MB_Third_Party_Card.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Third_Party_Card.Radius = 30
        Me.Cmd_MB_Third_Party_Card.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.Cmd_MB_Third_Party_Card.Size = New System.Drawing.Size(243, 74)
        Me.Cmd_MB_Third_Party_Card.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Third_Party_Card.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.Cmd_MB_Third_Party_Card.TabIndex = 41
        Me.Cmd_MB_Third_Party_Card.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.Cmd_MB_Third_Party_Card.Text = "Third Party Card"
        Me.Cmd_MB_Third_Party_Card.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Issue_Card_Creation
        '
        Me.Cmd_MB_Issue_Card_Creation.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.Cmd_MB_Issue_Card_Creation.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Issue_Card_Creation.BaseColor = System.Drawing.Color.Blue
        Me.Cmd_MB_Issue_Card_Creation.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_MB_Issue_Card_Creation.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Issue_Card_Creation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Issue_Card_Creation.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Issue_Card_Creation.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Issue_Card_Creation.GlowingingSpeed = 50
        Me.Cmd_MB_Issue_Card_Creation.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Issue_Card_Creation.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Issue_Card_Creation.Location = New System.Drawing.Point(15, 327)
        Me.Cmd_MB_Issue_Card_Creation.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Issue_Card_Creation.Name = "Cmd_MB_Issue_Card_Creation"
        Me.Cmd_MB_Issue_Card_Creation.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Issue_Card_Creation.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Issue_Card_Creation.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Issue_Card_Creation.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Issue_Card_Creation.Radius = 30
        Me.Cmd_MB_Issue_Card_Creation.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.Cmd_MB_Issue_Card_Creation.Size = New System.Drawing.Size(243, 74)
        Me.Cmd_MB_Issue_Card_Creation.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Issue_Card_Creation.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.Cmd_MB_Issue_Card_Creation.TabIndex = 40
        Me.Cmd_MB_Issue_Card_Creation.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.Cmd_MB_Issue_Card_Creation.Text = "Issue Card"
        Me.Cmd_MB_Issue_Card_Creation.UseVisualStyleBackColor = False
        '
        'ThinkSoftLib0013
        '
        Me.ThinkSoftLib0013.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.ThinkSoftLib0013.BackColor = System.Drawing.Color.Transparent
        Me.ThinkSoftLib0013.BaseColor = System.Drawing.Color.Red
        Me.ThinkSoftLib0013.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThinkSoftLib0013.FlatAppearance.BorderSize = 0
        Me.ThinkSoftLib0013.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ThinkSoftLib0013.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThinkSoftLib0013.ForeColor = System.Drawing.Color.White
        Me.ThinkSoftLib0013.GlowingingSpeed = 50
        Me.ThinkSoftLib0013.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.ThinkSoftLib0013.ImageSize = New System.Drawing.Size(50, 50)
        Me.ThinkSoftLib0013.Location = New System.Drawing.Point(15, 408)
        Me.ThinkSoftLib0013.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.ThinkSoftLib0013.Name = "ThinkSoftLib0013"
        Me.ThinkSoftLib0013.OnColor = System.Drawing.Color.Indigo
        Me.ThinkSoftLib0013.OnStrokeColor = System.Drawing.Color.Indigo
        Me.ThinkSoftLib0013.PressColor = System.Drawing.Color.Indigo
        Me.ThinkSoftLib0013.PressStrokeColor = System.Drawing.Color.Indigo
        Me.ThinkSoftLib0013.Radius = 30
        Me.ThinkSoftLib0013.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.ThinkSoftLib0013.Size = New System.Drawing.Size(243, 74)
        Me.ThinkSoftLib0013.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.ThinkSoftLib0013.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.ThinkSoftLib0013.TabIndex = 39
        Me.ThinkSoftLib0013.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.ThinkSoftLib0013.Text = "Exit"
        Me.ThinkSoftLib0013.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Debit_TOPUP_Card
        '
        Me.Cmd_MB_Debit_TOPUP_Card.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.Cmd_MB_Debit_TOPUP_Card.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Debit_TOPUP_Card.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Debit_TOPUP_Card.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Debit_TOPUP_Card.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Debit_TOPUP_Card.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Debit_TOPUP_Card.GlowingingSpeed = 50
        Me.Cmd_MB_Debit_TOPUP_Card.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Debit_TOPUP_Card.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Debit_TOPUP_Card.Location = New System.Drawing.Point(15, 167)
        Me.Cmd_MB_Debit_TOPUP_Card.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Debit_TOPUP_Card.Name = "Cmd_MB_Debit_TOPUP_Card"
        Me.Cmd_MB_Debit_TOPUP_Card.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Debit_TOPUP_Card.Radius = 30
        Me.Cmd_MB_Debit_TOPUP_Card.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.Cmd_MB_Debit_TOPUP_Card.Size = New System.Drawing.Size(243, 74)
        Me.Cmd_MB_Debit_TOPUP_Card.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Debit_TOPUP_Card.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.Cmd_MB_Debit_TOPUP_Card.TabIndex = 38
        Me.Cmd_MB_Debit_TOPUP_Card.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.Cmd_MB_Debit_TOPUP_Card.Text = "Debit / TOP UP Card"
        Me.Cmd_MB_Debit_TOPUP_Card.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Discount_Card
        '
        Me.Cmd_MB_Discount_Card.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.Cmd_MB_Discount_Card.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Discount_Card.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Discount_Card.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Discount_Card.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Discount_Card.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Discount_Card.GlowingingSpeed = 50
        Me.Cmd_MB_Discount_Card.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Discount_Card.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Discount_Card.Location = New System.Drawing.Point(15, 87)
        Me.Cmd_MB_Discount_Card.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Discount_Card.Name = "Cmd_MB_Discount_Card"
        Me.Cmd_MB_Discount_Card.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Discount_Card.Radius = 30
        Me.Cmd_MB_Discount_Card.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.Cmd_MB_Discount_Card.Size = New System.Drawing.Size(243, 74)
        Me.Cmd_MB_Discount_Card.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Discount_Card.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.Cmd_MB_Discount_Card.TabIndex = 37
        Me.Cmd_MB_Discount_Card.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.Cmd_MB_Discount_Card.Text = "Discount Card"
        Me.Cmd_MB_Discount_Card.UseVisualStyleBackColor = False
        '
        'Cmd_Mb_Loylaty_Card
        '
        Me.Cmd_Mb_Loylaty_Card.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.ArrowON_BottomRight
        Me.Cmd_Mb_Loylaty_Card.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Loylaty_Card.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Loylaty_Card.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Loylaty_Card.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Loylaty_Card.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Loylaty_Card.GlowingingSpeed = 50
        Me.Cmd_Mb_Loylaty_Card.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_Mb_Loylaty_Card.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Loylaty_Card.Location = New System.Drawing.Point(15, 7)
        Me.Cmd_Mb_Loylaty_Card.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Loylaty_Card.Name = "Cmd_Mb_Loylaty_Card"
        Me.Cmd_Mb_Loylaty_Card.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Loylaty_Card.Radius = 30
        Me.Cmd_Mb_Loylaty_Card.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Flat
        Me.Cmd_Mb_Loylaty_Card.Size = New System.Drawing.Size(243, 74)
        Me.Cmd_Mb_Loylaty_Card.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_Mb_Loylaty_Card.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Vertical
        Me.Cmd_Mb_Loylaty_Card.TabIndex = 36
        Me.Cmd_Mb_Loylaty_Card.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Default
        Me.Cmd_Mb_Loylaty_Card.Text = "Loylaty/Customer Card"
        Me.Cmd_Mb_Loylaty_Card.UseVisualStyleBackColor = False
        '
        'Frm_FI_Card_Type_Master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(281, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_FI_Card_Type_Master"
        Me.Text = "Card Creation Screen"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Mb_Loylaty_Card As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents ThinkSoftLib0013 As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Debit_TOPUP_Card As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Discount_Card As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Issue_Card_Creation As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Third_Party_Card As ThinkSoftLib001.ThinkSoftLib001
End Class
