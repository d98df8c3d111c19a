<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Price_Check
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_Sale_Price = New System.Windows.Forms.TextBox()
        Me.Txt_Item_Name = New System.Windows.Forms.TextBox()
        Me.Txt_Item_CD = New System.Windows.Forms.TextBox()
        Me.Txt_Item_CD_Scan = New System.Windows.Forms.TextBox()
        Me.Cmd_Exit = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Txt_Sale_Price)
        Me.Panel1.Controls.Add(Me.Txt_Item_Name)
        Me.Panel1.Controls.Add(Me.Txt_Item_CD)
        Me.Panel1.Controls.Add(Me.Txt_Item_CD_Scan)
        Me.Panel1.Location = New System.Drawing.Point(22, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 334)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(230, 250)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 22)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Price"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(230, 161)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(229, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 22)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Code"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(87, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Scan"
        '
        'Txt_Sale_Price
        '
        Me.Txt_Sale_Price.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Sale_Price.Location = New System.Drawing.Point(18, 275)
        Me.Txt_Sale_Price.Name = "Txt_Sale_Price"
        Me.Txt_Sale_Price.Size = New System.Drawing.Size(502, 32)
        Me.Txt_Sale_Price.TabIndex = 3
        Me.Txt_Sale_Price.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_Item_Name
        '
        Me.Txt_Item_Name.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Item_Name.Location = New System.Drawing.Point(18, 186)
        Me.Txt_Item_Name.Name = "Txt_Item_Name"
        Me.Txt_Item_Name.Size = New System.Drawing.Size(502, 32)
        Me.Txt_Item_Name.TabIndex = 2
        Me.Txt_Item_Name.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_Item_CD
        '
        Me.Txt_Item_CD.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Item_CD.Location = New System.Drawing.Point(18, 102)
        Me.Txt_Item_CD.Name = "Txt_Item_CD"
        Me.Txt_Item_CD.Size = New System.Drawing.Size(502, 32)
        Me.Txt_Item_CD.TabIndex = 1
        Me.Txt_Item_CD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Txt_Item_CD_Scan
        '
        Me.Txt_Item_CD_Scan.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Item_CD_Scan.Location = New System.Drawing.Point(166, 26)
        Me.Txt_Item_CD_Scan.Name = "Txt_Item_CD_Scan"
        Me.Txt_Item_CD_Scan.Size = New System.Drawing.Size(258, 32)
        Me.Txt_Item_CD_Scan.TabIndex = 0
        '
        'Cmd_Exit
        '
        Me.Cmd_Exit.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Exit.Location = New System.Drawing.Point(209, 359)
        Me.Cmd_Exit.Name = "Cmd_Exit"
        Me.Cmd_Exit.Size = New System.Drawing.Size(139, 61)
        Me.Cmd_Exit.TabIndex = 1
        Me.Cmd_Exit.Text = "Exit"
        Me.Cmd_Exit.UseVisualStyleBackColor = True
        '
        'Frm_Price_Check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(557, 429)
        Me.Controls.Add(Me.Cmd_Exit)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Price_Check"
        Me.Text = "Price Check"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Txt_Item_Name As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Item_CD As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Item_CD_Scan As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Sale_Price As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cmd_Exit As System.Windows.Forms.Button
End Class
