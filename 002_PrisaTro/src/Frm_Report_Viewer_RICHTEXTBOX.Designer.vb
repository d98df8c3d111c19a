<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Report_Viewer_RICHTEXTBOX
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
        Me.Pnl_FG = New System.Windows.Forms.Panel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_Header = New System.Windows.Forms.RichTextBox()
        Me.btnExportPDF = New System.Windows.Forms.Button()
        Me.Cmd_MD_Print_Report = New ThinkSoftLib001.ThinkSoftLib001()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Pnl_FG.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pnl_FG
        '
        Me.Pnl_FG.Controls.Add(Me.ListBox1)
        Me.Pnl_FG.Controls.Add(Me.RichTextBox1)
        Me.Pnl_FG.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pnl_FG.Location = New System.Drawing.Point(12, 61)
        Me.Pnl_FG.Name = "Pnl_FG"
        Me.Pnl_FG.Size = New System.Drawing.Size(768, 423)
        Me.Pnl_FG.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(768, 223)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Txt_Header)
        Me.Panel1.Controls.Add(Me.btnExportPDF)
        Me.Panel1.Controls.Add(Me.Cmd_MD_Print_Report)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(768, 42)
        Me.Panel1.TabIndex = 1
        '
        'Txt_Header
        '
        Me.Txt_Header.Location = New System.Drawing.Point(3, 3)
        Me.Txt_Header.Name = "Txt_Header"
        Me.Txt_Header.ReadOnly = True
        Me.Txt_Header.Size = New System.Drawing.Size(628, 34)
        Me.Txt_Header.TabIndex = 2
        Me.Txt_Header.Text = ""
        '
        'btnExportPDF
        '
        Me.btnExportPDF.Location = New System.Drawing.Point(671, 20)
        Me.btnExportPDF.Name = "btnExportPDF"
        Me.btnExportPDF.Size = New System.Drawing.Size(75, 23)
        Me.btnExportPDF.TabIndex = 1
        Me.btnExportPDF.Text = "Button1"
        Me.btnExportPDF.UseVisualStyleBackColor = True
        Me.btnExportPDF.Visible = False
        '
        'Cmd_MD_Print_Report
        '
        Me.Cmd_MD_Print_Report.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MD_Print_Report.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Print_Report.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Print_Report.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Print_Report.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Print_Report.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Print_Report.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Print_Report.GlowingingSpeed = 5000
        Me.Cmd_MD_Print_Report.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MD_Print_Report.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Print_Report.Location = New System.Drawing.Point(637, 3)
        Me.Cmd_MD_Print_Report.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Print_Report.Name = "Cmd_MD_Print_Report"
        Me.Cmd_MD_Print_Report.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Print_Report.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Print_Report.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Print_Report.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Print_Report.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Normal
        Me.Cmd_MD_Print_Report.Size = New System.Drawing.Size(128, 35)
        Me.Cmd_MD_Print_Report.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Left
        Me.Cmd_MD_Print_Report.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.SplitLeft
        Me.Cmd_MD_Print_Report.TabIndex = 0
        Me.Cmd_MD_Print_Report.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MoveOut
        Me.Cmd_MD_Print_Report.Text = "Print Report"
        Me.Cmd_MD_Print_Report.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 14
        Me.ListBox1.Location = New System.Drawing.Point(49, 261)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(611, 88)
        Me.ListBox1.TabIndex = 1
        '
        'Frm_Report_Viewer_RICHTEXTBOX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(792, 496)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Pnl_FG)
        Me.Name = "Frm_Report_Viewer_RICHTEXTBOX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Viewer"
        Me.Pnl_FG.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_FG As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Cmd_MD_Print_Report As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents btnExportPDF As Button
    Friend WithEvents Txt_Header As RichTextBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents ListBox1 As ListBox
End Class
