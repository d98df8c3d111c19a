<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Window_Help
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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Mb_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RichTextBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(557, 242)
        Me.Panel1.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(545, 236)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Exit)
        Me.Panel2.Location = New System.Drawing.Point(12, 260)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(557, 63)
        Me.Panel2.TabIndex = 1
        '
        'Cmd_Mb_Exit
        '
        Me.Cmd_Mb_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Bottom
        Me.Cmd_Mb_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Exit.GlowingingSpeed = 50
        Me.Cmd_Mb_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_Mb_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Exit.Location = New System.Drawing.Point(190, 4)
        Me.Cmd_Mb_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Exit.Name = "Cmd_Mb_Exit"
        Me.Cmd_Mb_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.Radius = 30
        Me.Cmd_Mb_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_Mb_Exit.Size = New System.Drawing.Size(177, 54)
        Me.Cmd_Mb_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.SplitText
        Me.Cmd_Mb_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_Mb_Exit.TabIndex = 37
        Me.Cmd_Mb_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.AddReverseOrder
        Me.Cmd_Mb_Exit.Text = "Exit"
        Me.Cmd_Mb_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Window_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(572, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Window_Help"
        Me.Text = "Window Setting Help Screen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Mb_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
