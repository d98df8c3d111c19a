<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Select_Bill_Summary_Detail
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
        Me.Pnl_Main = New System.Windows.Forms.Panel()
        Me.Cmd_Mb_Button_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Button_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Main
        '
        Me.Pnl_Main.Controls.Add(Me.Cmd_Mb_Button_Detail)
        Me.Pnl_Main.Controls.Add(Me.Cmd_Mb_Button_Summary)
        Me.Pnl_Main.Location = New System.Drawing.Point(4, 4)
        Me.Pnl_Main.Name = "Pnl_Main"
        Me.Pnl_Main.Size = New System.Drawing.Size(458, 247)
        Me.Pnl_Main.TabIndex = 0
        '
        'Cmd_Mb_Button_Detail
        '
        Me.Cmd_Mb_Button_Detail.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_Mb_Button_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Button_Detail.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Detail.BaseStrokeColor = System.Drawing.Color.Gray
        Me.Cmd_Mb_Button_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Button_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Button_Detail.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Button_Detail.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Button_Detail.GlowingingSpeed = 50
        Me.Cmd_Mb_Button_Detail.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Head
        Me.Cmd_Mb_Button_Detail.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Button_Detail.Location = New System.Drawing.Point(263, 69)
        Me.Cmd_Mb_Button_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Button_Detail.Name = "Cmd_Mb_Button_Detail"
        Me.Cmd_Mb_Button_Detail.OnColor = System.Drawing.Color.Black
        Me.Cmd_Mb_Button_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Detail.Radius = 30
        Me.Cmd_Mb_Button_Detail.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_Mb_Button_Detail.Size = New System.Drawing.Size(134, 114)
        Me.Cmd_Mb_Button_Detail.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_Mb_Button_Detail.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_Mb_Button_Detail.TabIndex = 37
        Me.Cmd_Mb_Button_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Pink
        Me.Cmd_Mb_Button_Detail.Text = "Detail"
        Me.Cmd_Mb_Button_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Button_Summary
        '
        Me.Cmd_Mb_Button_Summary.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_Mb_Button_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Button_Summary.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Button_Summary.BaseStrokeColor = System.Drawing.Color.Gray
        Me.Cmd_Mb_Button_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Button_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Button_Summary.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Button_Summary.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Button_Summary.GlowingingSpeed = 50
        Me.Cmd_Mb_Button_Summary.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Head
        Me.Cmd_Mb_Button_Summary.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Button_Summary.Location = New System.Drawing.Point(61, 69)
        Me.Cmd_Mb_Button_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Button_Summary.Name = "Cmd_Mb_Button_Summary"
        Me.Cmd_Mb_Button_Summary.OnColor = System.Drawing.Color.Black
        Me.Cmd_Mb_Button_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Button_Summary.Radius = 30
        Me.Cmd_Mb_Button_Summary.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_Mb_Button_Summary.Size = New System.Drawing.Size(134, 114)
        Me.Cmd_Mb_Button_Summary.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_Mb_Button_Summary.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_Mb_Button_Summary.TabIndex = 36
        Me.Cmd_Mb_Button_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Pink
        Me.Cmd_Mb_Button_Summary.Text = "Summary"
        Me.Cmd_Mb_Button_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Cancel
        '
        Me.Cmd_MB_Cancel.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Cancel.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Cancel.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Cancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cancel.GlowingingSpeed = 5000
        Me.Cmd_MB_Cancel.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Head
        Me.Cmd_MB_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Cancel.Location = New System.Drawing.Point(171, 265)
        Me.Cmd_MB_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Cancel.Name = "Cmd_MB_Cancel"
        Me.Cmd_MB_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Show
        Me.Cmd_MB_Cancel.Size = New System.Drawing.Size(124, 66)
        Me.Cmd_MB_Cancel.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Cancel.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_Cancel.TabIndex = 1
        Me.Cmd_MB_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Pink
        Me.Cmd_MB_Cancel.Text = "Cancel"
        Me.Cmd_MB_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_Select_Bill_Summary_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(467, 343)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_MB_Cancel)
        Me.Controls.Add(Me.Pnl_Main)
        Me.Name = "Frm_Select_Bill_Summary_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Mode"
        Me.Pnl_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Main As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Mb_Button_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Cancel As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Button_Detail As ThinkSoftLib001.ThinkSoftLib001
End Class
