<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Master_Data_Grid
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Dg_Data = New System.Windows.Forms.DataGridView()
        Me.Cmd_MB_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        CType(Me.Dg_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Dg_Data.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Dg_Data.AllowUserToAddRows = True
        Me.Dg_Data.AllowUserToDeleteRows = True
        Me.Dg_Data.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Dg_Data.Location = New System.Drawing.Point(8, 8)
        Me.Dg_Data.Name = "Dg_Data"
        Me.Dg_Data.Size = New System.Drawing.Size(776, 420)
        Me.Dg_Data.TabIndex = 0
        Me.Cmd_MB_Save.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.Cmd_MB_Save.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Save.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Save.Location = New System.Drawing.Point(8, 436)
        Me.Cmd_MB_Save.Name = "Cmd_MB_Save"
        Me.Cmd_MB_Save.Radius = 10
        Me.Cmd_MB_Save.Size = New System.Drawing.Size(120, 40)
        Me.Cmd_MB_Save.TabIndex = 1
        Me.Cmd_MB_Save.Text = "Save"
        Me.Cmd_MB_Exit.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Green
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Green
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(664, 436)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(120, 40)
        Me.Cmd_MB_Exit.TabIndex = 2
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 484)
        Me.Controls.Add(Me.Dg_Data)
        Me.Controls.Add(Me.Cmd_MB_Save)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Name = "Frm_Master_Data_Grid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.Dg_Data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Dg_Data As System.Windows.Forms.DataGridView
    Friend WithEvents Cmd_MB_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
