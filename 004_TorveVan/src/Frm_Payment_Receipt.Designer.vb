<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Payment_Receipt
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
        Me.Cbo_Mode = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Amount = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Pay_To = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Pay_Notes = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_Payment_Method = New System.Windows.Forms.ComboBox()
        Me.Cmd_MB_Key_Board = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Save = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 19)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Payment / Receipt"
        '
        'Cbo_Mode
        '
        Me.Cbo_Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Mode.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Mode.Location = New System.Drawing.Point(200, 20)
        Me.Cbo_Mode.Name = "Cbo_Mode"
        Me.Cbo_Mode.Size = New System.Drawing.Size(290, 26)
        Me.Cbo_Mode.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 19)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Amount"
        '
        'Txt_Amount
        '
        Me.Txt_Amount.BackColor = System.Drawing.Color.White
        Me.Txt_Amount.ReadOnly = True
        Me.Txt_Amount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Amount.Location = New System.Drawing.Point(200, 60)
        Me.Txt_Amount.Name = "Txt_Amount"
        Me.Txt_Amount.Size = New System.Drawing.Size(290, 26)
        Me.Txt_Amount.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 19)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Pay To / Received From"
        '
        'Txt_Pay_To
        '
        Me.Txt_Pay_To.MaxLength = 100
        Me.Txt_Pay_To.Tag = "Pay To / Received From"
        Me.Txt_Pay_To.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Pay_To.Location = New System.Drawing.Point(200, 100)
        Me.Txt_Pay_To.Name = "Txt_Pay_To"
        Me.Txt_Pay_To.Size = New System.Drawing.Size(290, 26)
        Me.Txt_Pay_To.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 19)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Notes"
        '
        'Txt_Pay_Notes
        '
        Me.Txt_Pay_Notes.MaxLength = 250
        Me.Txt_Pay_Notes.Tag = "Notes"
        Me.Txt_Pay_Notes.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Pay_Notes.Location = New System.Drawing.Point(200, 140)
        Me.Txt_Pay_Notes.Name = "Txt_Pay_Notes"
        Me.Txt_Pay_Notes.Size = New System.Drawing.Size(290, 26)
        Me.Txt_Pay_Notes.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 19)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Payment Method"
        '
        'Cbo_Payment_Method
        '
        Me.Cbo_Payment_Method.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Payment_Method.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Payment_Method.Location = New System.Drawing.Point(200, 180)
        Me.Cbo_Payment_Method.Name = "Cbo_Payment_Method"
        Me.Cbo_Payment_Method.Size = New System.Drawing.Size(290, 26)
        Me.Cbo_Payment_Method.TabIndex = 4
        '
        'Cmd_MB_Key_Board
        '
        Me.Cmd_MB_Key_Board.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Solid
        Me.Cmd_MB_Key_Board.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Key_Board.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Key_Board.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Key_Board.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Key_Board.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Key_Board.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Key_Board.GlowingingSpeed = 5000
        Me.Cmd_MB_Key_Board.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Key_Board.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Key_Board.Location = New System.Drawing.Point(12, 230)
        Me.Cmd_MB_Key_Board.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Key_Board.Name = "Cmd_MB_Key_Board"
        Me.Cmd_MB_Key_Board.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Key_Board.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Key_Board.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Key_Board.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Key_Board.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Gradient
        Me.Cmd_MB_Key_Board.Size = New System.Drawing.Size(150, 35)
        Me.Cmd_MB_Key_Board.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Key_Board.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_Key_Board.TabIndex = 10
        Me.Cmd_MB_Key_Board.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Solid
        Me.Cmd_MB_Key_Board.Text = "Key Board"
        Me.Cmd_MB_Key_Board.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Save
        '
        Me.Cmd_MB_Save.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Solid
        Me.Cmd_MB_Save.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Save.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Save.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Save.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Save.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Save.GlowingingSpeed = 5000
        Me.Cmd_MB_Save.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Save.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Save.Location = New System.Drawing.Point(200, 230)
        Me.Cmd_MB_Save.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Save.Name = "Cmd_MB_Save"
        Me.Cmd_MB_Save.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Save.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Save.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Save.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Gradient
        Me.Cmd_MB_Save.Size = New System.Drawing.Size(140, 35)
        Me.Cmd_MB_Save.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Save.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_Save.TabIndex = 11
        Me.Cmd_MB_Save.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Solid
        Me.Cmd_MB_Save.Text = "Save"
        Me.Cmd_MB_Save.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.Solid
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Single
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(350, 230)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Gradient
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(140, 35)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.left
        Me.Cmd_MB_Exit.TabIndex = 12
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Solid
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Payment_Receipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(504, 280)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Cmd_MB_Save)
        Me.Controls.Add(Me.Cmd_MB_Key_Board)
        Me.Controls.Add(Me.Cbo_Payment_Method)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Txt_Pay_Notes)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Pay_To)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_Amount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Cbo_Mode)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Payment_Receipt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payment/Receipt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Mode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Amount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Pay_To As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Pay_Notes As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Payment_Method As System.Windows.Forms.ComboBox
    Friend WithEvents Cmd_MB_Key_Board As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Save As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
