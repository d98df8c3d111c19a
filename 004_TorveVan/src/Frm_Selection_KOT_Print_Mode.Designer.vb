<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Selection_KOT_Print_Mode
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_KOT_Monitor = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_KOT = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MB_KOT_Monitor)
        Me.Panel1.Controls.Add(Me.Cmd_MB_KOT)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(378, 260)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_MB_KOT_Monitor
        '
        Me.Cmd_MB_KOT_Monitor.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.top
        Me.Cmd_MB_KOT_Monitor.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_KOT_Monitor.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_KOT_Monitor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_KOT_Monitor.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_KOT_Monitor.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_KOT_Monitor.GlowingingSpeed = 50
        Me.Cmd_MB_KOT_Monitor.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.notgrouped
        Me.Cmd_MB_KOT_Monitor.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_KOT_Monitor.Location = New System.Drawing.Point(242, 21)
        Me.Cmd_MB_KOT_Monitor.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_KOT_Monitor.Name = "Cmd_MB_KOT_Monitor"
        Me.Cmd_MB_KOT_Monitor.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT_Monitor.Radius = 30
        Me.Cmd_MB_KOT_Monitor.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.yes
        Me.Cmd_MB_KOT_Monitor.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_KOT_Monitor.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.yes
        Me.Cmd_MB_KOT_Monitor.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_KOT_Monitor.TabIndex = 39
        Me.Cmd_MB_KOT_Monitor.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.singleclick
        Me.Cmd_MB_KOT_Monitor.Text = "KOT Monitor"
        Me.Cmd_MB_KOT_Monitor.UseVisualStyleBackColor = False
        '
        'Cmd_MB_KOT
        '
        Me.Cmd_MB_KOT.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.top
        Me.Cmd_MB_KOT.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_KOT.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_KOT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_KOT.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_KOT.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_KOT.GlowingingSpeed = 50
        Me.Cmd_MB_KOT.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.notgrouped
        Me.Cmd_MB_KOT.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_KOT.Location = New System.Drawing.Point(8, 21)
        Me.Cmd_MB_KOT.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_KOT.Name = "Cmd_MB_KOT"
        Me.Cmd_MB_KOT.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_KOT.Radius = 30
        Me.Cmd_MB_KOT.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.yes
        Me.Cmd_MB_KOT.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_KOT.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.yes
        Me.Cmd_MB_KOT.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_KOT.TabIndex = 38
        Me.Cmd_MB_KOT.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.singleclick
        Me.Cmd_MB_KOT.Text = "KOT"
        Me.Cmd_MB_KOT.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.top
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.notgrouped
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(122, 141)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.yes
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.yes
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_Exit.TabIndex = 40
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.singleclick
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Selection_KOT_Print_Mode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Selection_KOT_Print_Mode"
        Me.Text = "Please Select"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_KOT_Monitor As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_KOT As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
