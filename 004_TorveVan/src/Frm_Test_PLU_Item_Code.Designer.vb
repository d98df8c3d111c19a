<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Test_PLU_Item_Code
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
        Me.Txt_PLU_Code = New System.Windows.Forms.TextBox()
        Me.Lbl_Item_Cd = New System.Windows.Forms.Label()
        Me.Txt_Item_Cd = New System.Windows.Forms.TextBox()
        Me.Lbl_Amount = New System.Windows.Forms.Label()
        Me.Txt_Amount = New System.Windows.Forms.TextBox()
        Me.Lbl_Weight = New System.Windows.Forms.Label()
        Me.Txt_Weight = New System.Windows.Forms.TextBox()
        Me.Lbl_Rate = New System.Windows.Forms.Label()
        Me.Txt_Rate = New System.Windows.Forms.TextBox()
        Me.Lbl_Item_Desc = New System.Windows.Forms.Label()
        Me.Txt_Item_Desc = New System.Windows.Forms.TextBox()
        Me.Lbl_Qty = New System.Windows.Forms.Label()
        Me.Txt_Qty = New System.Windows.Forms.TextBox()
        Me.Lbl_Price = New System.Windows.Forms.Label()
        Me.Txt_Price = New System.Windows.Forms.TextBox()
        Me.Cmd_MB_Test = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "PLU / Bar Code :"
        '
        'Txt_PLU_Code
        '
        Me.Txt_PLU_Code.Location = New System.Drawing.Point(170, 18)
        Me.Txt_PLU_Code.Name = "Txt_PLU_Code"
        Me.Txt_PLU_Code.Size = New System.Drawing.Size(300, 20)
        Me.Txt_PLU_Code.TabIndex = 0
        '
        'Lbl_Item_Cd
        '
        Me.Lbl_Item_Cd.AutoSize = True
        Me.Lbl_Item_Cd.Location = New System.Drawing.Point(20, 62)
        Me.Lbl_Item_Cd.Name = "Lbl_Item_Cd"
        Me.Lbl_Item_Cd.Text = "Item Code :"
        '
        'Txt_Item_Cd
        '
        Me.Txt_Item_Cd.Location = New System.Drawing.Point(170, 58)
        Me.Txt_Item_Cd.Name = "Txt_Item_Cd"
        Me.Txt_Item_Cd.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Item_Cd.TabIndex = 1
        Me.Txt_Item_Cd.ReadOnly = True
        '
        'Lbl_Amount
        '
        Me.Lbl_Amount.AutoSize = True
        Me.Lbl_Amount.Location = New System.Drawing.Point(20, 94)
        Me.Lbl_Amount.Name = "Lbl_Amount"
        Me.Lbl_Amount.Text = "Amount :"
        '
        'Txt_Amount
        '
        Me.Txt_Amount.Location = New System.Drawing.Point(170, 90)
        Me.Txt_Amount.Name = "Txt_Amount"
        Me.Txt_Amount.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Amount.TabIndex = 2
        Me.Txt_Amount.ReadOnly = True
        '
        'Lbl_Weight
        '
        Me.Lbl_Weight.AutoSize = True
        Me.Lbl_Weight.Location = New System.Drawing.Point(20, 126)
        Me.Lbl_Weight.Name = "Lbl_Weight"
        Me.Lbl_Weight.Text = "Weight :"
        '
        'Txt_Weight
        '
        Me.Txt_Weight.Location = New System.Drawing.Point(170, 122)
        Me.Txt_Weight.Name = "Txt_Weight"
        Me.Txt_Weight.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Weight.TabIndex = 3
        Me.Txt_Weight.ReadOnly = True
        '
        'Lbl_Rate
        '
        Me.Lbl_Rate.AutoSize = True
        Me.Lbl_Rate.Location = New System.Drawing.Point(20, 158)
        Me.Lbl_Rate.Name = "Lbl_Rate"
        Me.Lbl_Rate.Text = "Rate :"
        '
        'Txt_Rate
        '
        Me.Txt_Rate.Location = New System.Drawing.Point(170, 154)
        Me.Txt_Rate.Name = "Txt_Rate"
        Me.Txt_Rate.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Rate.TabIndex = 4
        Me.Txt_Rate.ReadOnly = True
        '
        'Lbl_Item_Desc
        '
        Me.Lbl_Item_Desc.AutoSize = True
        Me.Lbl_Item_Desc.Location = New System.Drawing.Point(20, 190)
        Me.Lbl_Item_Desc.Name = "Lbl_Item_Desc"
        Me.Lbl_Item_Desc.Text = "Item Name :"
        '
        'Txt_Item_Desc
        '
        Me.Txt_Item_Desc.Location = New System.Drawing.Point(170, 186)
        Me.Txt_Item_Desc.Name = "Txt_Item_Desc"
        Me.Txt_Item_Desc.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Item_Desc.TabIndex = 5
        Me.Txt_Item_Desc.ReadOnly = True
        '
        'Lbl_Qty
        '
        Me.Lbl_Qty.AutoSize = True
        Me.Lbl_Qty.Location = New System.Drawing.Point(20, 222)
        Me.Lbl_Qty.Name = "Lbl_Qty"
        Me.Lbl_Qty.Text = "Qty :"
        '
        'Txt_Qty
        '
        Me.Txt_Qty.Location = New System.Drawing.Point(170, 218)
        Me.Txt_Qty.Name = "Txt_Qty"
        Me.Txt_Qty.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Qty.TabIndex = 6
        Me.Txt_Qty.ReadOnly = True
        '
        'Lbl_Price
        '
        Me.Lbl_Price.AutoSize = True
        Me.Lbl_Price.Location = New System.Drawing.Point(20, 254)
        Me.Lbl_Price.Name = "Lbl_Price"
        Me.Lbl_Price.Text = "Price :"
        '
        'Txt_Price
        '
        Me.Txt_Price.Location = New System.Drawing.Point(170, 250)
        Me.Txt_Price.Name = "Txt_Price"
        Me.Txt_Price.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Price.TabIndex = 7
        Me.Txt_Price.ReadOnly = True
        '
        'Cmd_MB_Test
        '
        Me.Cmd_MB_Test.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Test.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Test.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Test.Location = New System.Drawing.Point(170, 288)
        Me.Cmd_MB_Test.Name = "Cmd_MB_Test"
        Me.Cmd_MB_Test.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Test.Radius = 10
        Me.Cmd_MB_Test.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Test.TabIndex = 8
        Me.Cmd_MB_Test.Text = "Test"
        Me.Cmd_MB_Test.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(330, 288)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_MB_Exit.Radius = 10
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(140, 45)
        Me.Cmd_MB_Exit.TabIndex = 9
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Frm_Test_PLU_Item_Code
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 344)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_PLU_Code)
        Me.Controls.Add(Me.Lbl_Item_Cd)
        Me.Controls.Add(Me.Txt_Item_Cd)
        Me.Controls.Add(Me.Lbl_Amount)
        Me.Controls.Add(Me.Txt_Amount)
        Me.Controls.Add(Me.Lbl_Weight)
        Me.Controls.Add(Me.Txt_Weight)
        Me.Controls.Add(Me.Lbl_Rate)
        Me.Controls.Add(Me.Txt_Rate)
        Me.Controls.Add(Me.Lbl_Item_Desc)
        Me.Controls.Add(Me.Txt_Item_Desc)
        Me.Controls.Add(Me.Lbl_Qty)
        Me.Controls.Add(Me.Txt_Qty)
        Me.Controls.Add(Me.Lbl_Price)
        Me.Controls.Add(Me.Txt_Price)
        Me.Controls.Add(Me.Cmd_MB_Test)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Test_PLU_Item_Code"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test PLU Item Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_PLU_Code As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Item_Cd As System.Windows.Forms.Label
    Friend WithEvents Txt_Item_Cd As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Amount As System.Windows.Forms.Label
    Friend WithEvents Txt_Amount As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Weight As System.Windows.Forms.Label
    Friend WithEvents Txt_Weight As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Rate As System.Windows.Forms.Label
    Friend WithEvents Txt_Rate As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Item_Desc As System.Windows.Forms.Label
    Friend WithEvents Txt_Item_Desc As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Qty As System.Windows.Forms.Label
    Friend WithEvents Txt_Qty As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Price As System.Windows.Forms.Label
    Friend WithEvents Txt_Price As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_MB_Test As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
End Class
