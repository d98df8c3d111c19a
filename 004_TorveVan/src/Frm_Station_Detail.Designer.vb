<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Station_Detail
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
        Me.Txt_Station_Details = New System.Windows.Forms.RichTextBox
        Me.Cmd_Mb_Exit = New ThinkSoftLib001.ThinkSoftLib001
        Me.SuspendLayout()
        '
        'Txt_Station_Details
        '
        Me.Txt_Station_Details.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Station_Details.Location = New System.Drawing.Point(1, 2)
        Me.Txt_Station_Details.Name = "Txt_Station_Details"
        Me.Txt_Station_Details.ReadOnly = True
        Me.Txt_Station_Details.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.Txt_Station_Details.Size = New System.Drawing.Size(602, 182)
        Me.Txt_Station_Details.TabIndex = 37
        Me.Txt_Station_Details.Text = ""
        Me.Txt_Station_Details.WordWrap = False
        '
        'Cmd_Mb_Exit
        '
        Me.Cmd_Mb_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_Mb_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Exit.GlowingingSpeed = 50
        Me.Cmd_Mb_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_Mb_Exit.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Exit.Location = New System.Drawing.Point(240, 194)
        Me.Cmd_Mb_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Exit.Name = "Cmd_Mb_Exit"
        Me.Cmd_Mb_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Exit.Radius = 30
        Me.Cmd_Mb_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.None
        Me.Cmd_Mb_Exit.Size = New System.Drawing.Size(122, 60)
        Me.Cmd_Mb_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Right
        Me.Cmd_Mb_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_Mb_Exit.TabIndex = 38
        Me.Cmd_Mb_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VBbutton1
        Me.Cmd_Mb_Exit.Text = "Exit"
        Me.Cmd_Mb_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Station_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(602, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cmd_Mb_Exit)
        Me.Controls.Add(Me.Txt_Station_Details)
        Me.Name = "Frm_Station_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Station Detail"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_Station_Details As System.Windows.Forms.RichTextBox
    Friend WithEvents Cmd_Mb_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
