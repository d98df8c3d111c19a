<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FI_Service_Provider_SELECTION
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
        Me.Pnl_Service_Provider = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Main_Group = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Main = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Cancel = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Group_NEXT = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Group_PREVIOUS = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Pnl_Service_Provider.SuspendLayout()
        Me.Pnl_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_Service_Provider
        '
        Me.Pnl_Service_Provider.Controls.Add(Me.Cmd_MB_Main_Group)
        Me.Pnl_Service_Provider.Location = New System.Drawing.Point(127, 3)
        Me.Pnl_Service_Provider.Name = "Pnl_Service_Provider"
        Me.Pnl_Service_Provider.Size = New System.Drawing.Size(636, 531)
        Me.Pnl_Service_Provider.TabIndex = 0
        '
        'Cmd_MB_Main_Group
        '
        Me.Cmd_MB_Main_Group.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Up
        Me.Cmd_MB_Main_Group.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Main_Group.BaseColor = System.Drawing.Color.Yellow
        Me.Cmd_MB_Main_Group.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Main_Group.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Main_Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Main_Group.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Main_Group.GlowingingSpeed = 5000
        Me.Cmd_MB_Main_Group.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.StandAlone
        Me.Cmd_MB_Main_Group.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Main_Group.Location = New System.Drawing.Point(58, 101)
        Me.Cmd_MB_Main_Group.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Main_Group.Name = "Cmd_MB_Main_Group"
        Me.Cmd_MB_Main_Group.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Main_Group.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Main_Group.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Main_Group.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Main_Group.Radius = 35
        Me.Cmd_MB_Main_Group.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.Cmd_MB_Main_Group.Size = New System.Drawing.Size(132, 65)
        Me.Cmd_MB_Main_Group.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Main_Group.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Horizontal
        Me.Cmd_MB_Main_Group.TabIndex = 2
        Me.Cmd_MB_Main_Group.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Native
        Me.Cmd_MB_Main_Group.Text = "123456789012345"
        Me.Cmd_MB_Main_Group.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Cmd_MB_Main_Group.UseVisualStyleBackColor = True
        '
        'Pnl_Main
        '
        Me.Pnl_Main.Controls.Add(Me.Cmd_MB_Cancel)
        Me.Pnl_Main.Controls.Add(Me.Cmd_Group_NEXT)
        Me.Pnl_Main.Controls.Add(Me.Cmd_Group_PREVIOUS)
        Me.Pnl_Main.Location = New System.Drawing.Point(6, 3)
        Me.Pnl_Main.Name = "Pnl_Main"
        Me.Pnl_Main.Size = New System.Drawing.Size(117, 531)
        Me.Pnl_Main.TabIndex = 1
        '
        'Cmd_MB_Cancel
        '
        Me.Cmd_MB_Cancel.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Up
        Me.Cmd_MB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Cancel.BaseColor = System.Drawing.Color.SaddleBrown
        Me.Cmd_MB_Cancel.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(19, Byte), Integer))
        Me.Cmd_MB_Cancel.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Cancel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Cancel.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Cancel.GlowingingSpeed = 5000
        Me.Cmd_MB_Cancel.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.StandAlone
        Me.Cmd_MB_Cancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Cancel.Location = New System.Drawing.Point(17, 419)
        Me.Cmd_MB_Cancel.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Cancel.Name = "Cmd_MB_Cancel"
        Me.Cmd_MB_Cancel.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Cancel.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Cancel.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Cancel.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.Cmd_MB_Cancel.Size = New System.Drawing.Size(73, 68)
        Me.Cmd_MB_Cancel.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_MB_Cancel.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Horizontal
        Me.Cmd_MB_Cancel.TabIndex = 7
        Me.Cmd_MB_Cancel.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Native
        Me.Cmd_MB_Cancel.Text = "Cancel"
        Me.Cmd_MB_Cancel.UseVisualStyleBackColor = True
        '
        'Cmd_Group_NEXT
        '
        Me.Cmd_Group_NEXT.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Up
        Me.Cmd_Group_NEXT.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Group_NEXT.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Group_NEXT.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Group_NEXT.FlatAppearance.BorderSize = 0
        Me.Cmd_Group_NEXT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Group_NEXT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Group_NEXT.GlowingingSpeed = 5000
        Me.Cmd_Group_NEXT.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.StandAlone
        Me.Cmd_Group_NEXT.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Group_NEXT.Location = New System.Drawing.Point(17, 24)
        Me.Cmd_Group_NEXT.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Group_NEXT.Name = "Cmd_Group_NEXT"
        Me.Cmd_Group_NEXT.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Group_NEXT.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Group_NEXT.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_NEXT.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_NEXT.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.Cmd_Group_NEXT.Size = New System.Drawing.Size(73, 68)
        Me.Cmd_Group_NEXT.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_Group_NEXT.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Horizontal
        Me.Cmd_Group_NEXT.TabIndex = 6
        Me.Cmd_Group_NEXT.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Native
        Me.Cmd_Group_NEXT.Text = "Next"
        Me.Cmd_Group_NEXT.UseVisualStyleBackColor = True
        '
        'Cmd_Group_PREVIOUS
        '
        Me.Cmd_Group_PREVIOUS.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Up
        Me.Cmd_Group_PREVIOUS.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Group_PREVIOUS.BaseColor = System.Drawing.Color.BurlyWood
        Me.Cmd_Group_PREVIOUS.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.FlatAppearance.BorderSize = 0
        Me.Cmd_Group_PREVIOUS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Group_PREVIOUS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Group_PREVIOUS.GlowingingSpeed = 5000
        Me.Cmd_Group_PREVIOUS.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.StandAlone
        Me.Cmd_Group_PREVIOUS.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Group_PREVIOUS.Location = New System.Drawing.Point(17, 101)
        Me.Cmd_Group_PREVIOUS.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Group_PREVIOUS.Name = "Cmd_Group_PREVIOUS"
        Me.Cmd_Group_PREVIOUS.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Group_PREVIOUS.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Yes
        Me.Cmd_Group_PREVIOUS.Size = New System.Drawing.Size(73, 68)
        Me.Cmd_Group_PREVIOUS.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.No
        Me.Cmd_Group_PREVIOUS.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Horizontal
        Me.Cmd_Group_PREVIOUS.TabIndex = 5
        Me.Cmd_Group_PREVIOUS.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Native
        Me.Cmd_Group_PREVIOUS.Text = "Previous"
        Me.Cmd_Group_PREVIOUS.UseVisualStyleBackColor = True
        '
        'Frm_FI_Service_Provider_SELECTION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(765, 537)
        Me.Controls.Add(Me.Pnl_Main)
        Me.Controls.Add(Me.Pnl_Service_Provider)
        Me.Name = "Frm_FI_Service_Provider_SELECTION"
        Me.Text = "Frm_FI_Service_Provider_SELECTION"
        Me.Pnl_Service_Provider.ResumeLayout(False)
        Me.Pnl_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Service_Provider As System.Windows.Forms.Panel
    Friend WithEvents Pnl_Main As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Main_Group As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Group_NEXT As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Group_PREVIOUS As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Cancel As ThinkSoftLib001.ThinkSoftLib001
End Class
