<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_KOT_Print_Selection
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
        Me.Cmd_MB_Pax = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Customer = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Cmd_MB_Pax
        '
        Me.Cmd_MB_Pax.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.NoMenuArrow
        Me.Cmd_MB_Pax.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Pax.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Pax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Pax.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Pax.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Pax.GlowingingSpeed = 50
        Me.Cmd_MB_Pax.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Pax.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Pax.Location = New System.Drawing.Point(6, 3)
        Me.Cmd_MB_Pax.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Pax.Name = "Cmd_MB_Pax"
        Me.Cmd_MB_Pax.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Pax.Radius = 30
        Me.Cmd_MB_Pax.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.CircleOnly
        Me.Cmd_MB_Pax.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Pax.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.NoSplit
        Me.Cmd_MB_Pax.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Pax.TabIndex = 36
        Me.Cmd_MB_Pax.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.RoundRight
        Me.Cmd_MB_Pax.Text = "PAX"
        Me.Cmd_MB_Pax.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Customer
        '
        Me.Cmd_MB_Customer.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.NoMenuArrow
        Me.Cmd_MB_Customer.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Customer.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Customer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Customer.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Customer.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Customer.GlowingingSpeed = 50
        Me.Cmd_MB_Customer.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Customer.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Customer.Location = New System.Drawing.Point(250, 3)
        Me.Cmd_MB_Customer.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Customer.Name = "Cmd_MB_Customer"
        Me.Cmd_MB_Customer.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Customer.Radius = 30
        Me.Cmd_MB_Customer.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.CircleOnly
        Me.Cmd_MB_Customer.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Customer.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.NoSplit
        Me.Cmd_MB_Customer.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Customer.TabIndex = 37
        Me.Cmd_MB_Customer.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.RoundRight
        Me.Cmd_MB_Customer.Text = "Customer"
        Me.Cmd_MB_Customer.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.NoMenuArrow
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(125, 105)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.CircleOnly
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(128, 96)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.NoSplit
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Exit.TabIndex = 38
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.RoundRight
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_PAX_OR_Customer_Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(383, 207)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Customer)
        Me.Controls.Add(Me.Cmd_MB_Pax)
        Me.Name = "Frm_PAX_OR_Customer_Selection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Select"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cmd_MB_Pax As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Customer As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
