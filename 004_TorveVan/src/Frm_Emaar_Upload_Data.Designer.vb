<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Emaar_Upload_Data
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Cmd_MD_Fill_Data = New ThinkSoftLib001.ThinkSoftLib001()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Upload_URL = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Unit_No = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Upload = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.Location = New System.Drawing.Point(60, 16)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(120, 20)
        Me.Dt_From.TabIndex = 0
        Me.Dt_From.CustomFormat = "dd-MMM-yyyy"
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.Location = New System.Drawing.Point(230, 16)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(120, 20)
        Me.Dt_To.TabIndex = 1
        Me.Dt_To.CustomFormat = "dd-MMM-yyyy"
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        '
        'Cmd_MD_Fill_Data
        '
        Me.Cmd_MD_Fill_Data.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Fill_Data.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MD_Fill_Data.ForeColor = System.Drawing.Color.White
        Me.Cmd_MD_Fill_Data.Location = New System.Drawing.Point(370, 6)
        Me.Cmd_MD_Fill_Data.Name = "Cmd_MD_Fill_Data"
        Me.Cmd_MD_Fill_Data.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MD_Fill_Data.Radius = 10
        Me.Cmd_MD_Fill_Data.Size = New System.Drawing.Size(120, 40)
        Me.Cmd_MD_Fill_Data.TabIndex = 2
        Me.Cmd_MD_Fill_Data.Text = "Show"
        Me.Cmd_MD_Fill_Data.UseVisualStyleBackColor = False
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "0,0,0,0,0,85,Columns:"
        Me.fg1.Location = New System.Drawing.Point(12, 56)
        Me.fg1.Name = "fg1"
        Me.fg1.Size = New System.Drawing.Size(660, 250)
        Me.fg1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Upload Address (URL) :"
        '
        'Txt_Upload_URL
        '
        Me.Txt_Upload_URL.Location = New System.Drawing.Point(170, 316)
        Me.Txt_Upload_URL.Name = "Txt_Upload_URL"
        Me.Txt_Upload_URL.Size = New System.Drawing.Size(502, 20)
        Me.Txt_Upload_URL.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 350)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Unit / Lease No :"
        '
        'Txt_Unit_No
        '
        Me.Txt_Unit_No.Location = New System.Drawing.Point(170, 346)
        Me.Txt_Unit_No.Name = "Txt_Unit_No"
        Me.Txt_Unit_No.Size = New System.Drawing.Size(200, 20)
        Me.Txt_Unit_No.TabIndex = 5
        '
        'Cmd_MB_Upload
        '
        Me.Cmd_MB_Upload.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Upload.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Upload.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Upload.Location = New System.Drawing.Point(412, 396)
        Me.Cmd_MB_Upload.Name = "Cmd_MB_Upload"
        Me.Cmd_MB_Upload.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Upload.Radius = 10
        Me.Cmd_MB_Upload.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Upload.TabIndex = 6
        Me.Cmd_MB_Upload.Text = "Upload"
        Me.Cmd_MB_Upload.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(552, 396)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(120, 45)
        Me.Cmd_MB_Exit.TabIndex = 7
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Emaar_Upload_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(684, 452)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Cmd_MD_Fill_Data)
        Me.Controls.Add(Me.fg1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_Upload_URL)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Unit_No)
        Me.Controls.Add(Me.Cmd_MB_Upload)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Emaar_Upload_Data"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emaar Upload - Day wise Sale"
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cmd_MD_Fill_Data As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Upload_URL As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Unit_No As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Upload As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
