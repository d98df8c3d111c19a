<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Bill_Detail_View_Before_Save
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Bill_Detail_View_Before_Save))
        Me.Pnl_Bill_Details = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_CustomerID = New System.Windows.Forms.Label()
        Me.lbl_bill_note = New System.Windows.Forms.Label()
        Me.Cmd_MB_Memories = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_Net_Value = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_Discount_Value = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_Gross_Value = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_tables = New System.Windows.Forms.Label()
        Me.lbl_tables_caption = New System.Windows.Forms.Label()
        Me.lbl_user_name = New System.Windows.Forms.Label()
        Me.lbl_Station_ID = New System.Windows.Forms.Label()
        Me.lbl_pax = New System.Windows.Forms.Label()
        Me.lbl_Bill_Date = New System.Windows.Forms.Label()
        Me.lbl_bill_no = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_pax_caption = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.fg1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Pnl_Bill_Details.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pnl_Bill_Details
        '
        Me.Pnl_Bill_Details.Controls.Add(Me.Panel1)
        Me.Pnl_Bill_Details.Controls.Add(Me.Cmd_MB_Exit)
        Me.Pnl_Bill_Details.Controls.Add(Me.fg1)
        Me.Pnl_Bill_Details.Location = New System.Drawing.Point(6, 5)
        Me.Pnl_Bill_Details.Name = "Pnl_Bill_Details"
        Me.Pnl_Bill_Details.Size = New System.Drawing.Size(684, 476)
        Me.Pnl_Bill_Details.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_CustomerID)
        Me.Panel1.Controls.Add(Me.lbl_bill_note)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Memories)
        Me.Panel1.Controls.Add(Me.lbl_Net_Value)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lbl_Discount_Value)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lbl_Gross_Value)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lbl_tables)
        Me.Panel1.Controls.Add(Me.lbl_tables_caption)
        Me.Panel1.Controls.Add(Me.lbl_user_name)
        Me.Panel1.Controls.Add(Me.lbl_Station_ID)
        Me.Panel1.Controls.Add(Me.lbl_pax)
        Me.Panel1.Controls.Add(Me.lbl_Bill_Date)
        Me.Panel1.Controls.Add(Me.lbl_bill_no)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lbl_pax_caption)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(184, 75)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(229, 36)
        Me.Panel1.TabIndex = 37
        Me.Panel1.Visible = False
        '
        'lbl_CustomerID
        '
        Me.lbl_CustomerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CustomerID.Location = New System.Drawing.Point(85, 11)
        Me.lbl_CustomerID.Name = "lbl_CustomerID"
        Me.lbl_CustomerID.Size = New System.Drawing.Size(59, 14)
        Me.lbl_CustomerID.TabIndex = 45
        Me.lbl_CustomerID.Text = "0"
        Me.lbl_CustomerID.Visible = False
        '
        'lbl_bill_note
        '
        Me.lbl_bill_note.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_note.Location = New System.Drawing.Point(37, 0)
        Me.lbl_bill_note.Name = "lbl_bill_note"
        Me.lbl_bill_note.Size = New System.Drawing.Size(137, 14)
        Me.lbl_bill_note.TabIndex = 44
        Me.lbl_bill_note.Text = "bill note"
        Me.lbl_bill_note.Visible = False
        '
        'Cmd_MB_Memories
        '
        Me.Cmd_MB_Memories.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Memories.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Memories.BaseColor = System.Drawing.Color.ForestGreen
        Me.Cmd_MB_Memories.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.Cmd_MB_Memories.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Memories.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Memories.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Memories.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Memories.GlowingingSpeed = 5000
        Me.Cmd_MB_Memories.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Memories.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Memories.Location = New System.Drawing.Point(224, 66)
        Me.Cmd_MB_Memories.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Memories.Name = "Cmd_MB_Memories"
        Me.Cmd_MB_Memories.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Memories.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Memories.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Memories.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Memories.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Dynamic
        Me.Cmd_MB_Memories.Size = New System.Drawing.Size(57, 54)
        Me.Cmd_MB_Memories.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Memories.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Memories.TabIndex = 43
        Me.Cmd_MB_Memories.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Memories.Text = "Memories"
        Me.Cmd_MB_Memories.UseVisualStyleBackColor = True
        Me.Cmd_MB_Memories.Visible = False
        '
        'lbl_Net_Value
        '
        Me.lbl_Net_Value.BackColor = System.Drawing.Color.YellowGreen
        Me.lbl_Net_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Net_Value.Location = New System.Drawing.Point(101, 103)
        Me.lbl_Net_Value.Name = "lbl_Net_Value"
        Me.lbl_Net_Value.Size = New System.Drawing.Size(119, 18)
        Me.lbl_Net_Value.TabIndex = 42
        Me.lbl_Net_Value.Text = "XXXXXXXXX"
        Me.lbl_Net_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 18)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Net Value"
        '
        'lbl_Discount_Value
        '
        Me.lbl_Discount_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Discount_Value.Location = New System.Drawing.Point(101, 86)
        Me.lbl_Discount_Value.Name = "lbl_Discount_Value"
        Me.lbl_Discount_Value.Size = New System.Drawing.Size(119, 18)
        Me.lbl_Discount_Value.TabIndex = 40
        Me.lbl_Discount_Value.Text = "XXXXXXXXX"
        Me.lbl_Discount_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 18)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Discount"
        '
        'lbl_Gross_Value
        '
        Me.lbl_Gross_Value.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Gross_Value.Location = New System.Drawing.Point(101, 69)
        Me.lbl_Gross_Value.Name = "lbl_Gross_Value"
        Me.lbl_Gross_Value.Size = New System.Drawing.Size(119, 18)
        Me.lbl_Gross_Value.TabIndex = 38
        Me.lbl_Gross_Value.Text = "XXXXXXXXX"
        Me.lbl_Gross_Value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 18)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Gross Value"
        '
        'lbl_tables
        '
        Me.lbl_tables.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables.Location = New System.Drawing.Point(261, 41)
        Me.lbl_tables.Name = "lbl_tables"
        Me.lbl_tables.Size = New System.Drawing.Size(128, 14)
        Me.lbl_tables.TabIndex = 35
        Me.lbl_tables.Text = "XXX"
        '
        'lbl_tables_caption
        '
        Me.lbl_tables_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tables_caption.Location = New System.Drawing.Point(196, 41)
        Me.lbl_tables_caption.Name = "lbl_tables_caption"
        Me.lbl_tables_caption.Size = New System.Drawing.Size(59, 14)
        Me.lbl_tables_caption.TabIndex = 34
        Me.lbl_tables_caption.Text = "Table"
        '
        'lbl_user_name
        '
        Me.lbl_user_name.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_user_name.Location = New System.Drawing.Point(261, 26)
        Me.lbl_user_name.Name = "lbl_user_name"
        Me.lbl_user_name.Size = New System.Drawing.Size(128, 14)
        Me.lbl_user_name.TabIndex = 33
        Me.lbl_user_name.Text = "XXX"
        '
        'lbl_Station_ID
        '
        Me.lbl_Station_ID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Station_ID.Location = New System.Drawing.Point(261, 11)
        Me.lbl_Station_ID.Name = "lbl_Station_ID"
        Me.lbl_Station_ID.Size = New System.Drawing.Size(139, 14)
        Me.lbl_Station_ID.TabIndex = 32
        Me.lbl_Station_ID.Text = "x"
        '
        'lbl_pax
        '
        Me.lbl_pax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax.Location = New System.Drawing.Point(37, 41)
        Me.lbl_pax.Name = "lbl_pax"
        Me.lbl_pax.Size = New System.Drawing.Size(153, 14)
        Me.lbl_pax.TabIndex = 31
        Me.lbl_pax.Text = "xxx"
        '
        'lbl_Bill_Date
        '
        Me.lbl_Bill_Date.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Bill_Date.Location = New System.Drawing.Point(37, 27)
        Me.lbl_Bill_Date.Name = "lbl_Bill_Date"
        Me.lbl_Bill_Date.Size = New System.Drawing.Size(137, 14)
        Me.lbl_Bill_Date.TabIndex = 30
        Me.lbl_Bill_Date.Text = "Bill Date"
        '
        'lbl_bill_no
        '
        Me.lbl_bill_no.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_bill_no.Location = New System.Drawing.Point(37, 11)
        Me.lbl_bill_no.Name = "lbl_bill_no"
        Me.lbl_bill_no.Size = New System.Drawing.Size(137, 14)
        Me.lbl_bill_no.TabIndex = 29
        Me.lbl_bill_no.Text = "New"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(196, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 14)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Server"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(196, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 14)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Station ID"
        '
        'lbl_pax_caption
        '
        Me.lbl_pax_caption.AutoSize = True
        Me.lbl_pax_caption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_pax_caption.Location = New System.Drawing.Point(-3, 41)
        Me.lbl_pax_caption.Name = "lbl_pax_caption"
        Me.lbl_pax_caption.Size = New System.Drawing.Size(26, 14)
        Me.lbl_pax_caption.TabIndex = 26
        Me.lbl_pax_caption.Text = "Pax"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-3, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 14)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 14)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Bill No"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.None
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.Maroon
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.ForeColor = System.Drawing.Color.White
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.None
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(274, 427)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.Dynamic
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(136, 45)
        Me.Cmd_MB_Exit.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.None
        Me.Cmd_MB_Exit.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.None
        Me.Cmd_MB_Exit.TabIndex = 34
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.None
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'fg1
        '
        Me.fg1.ColumnInfo = "2,0,0,0,0,85,Columns:"
        Me.fg1.ExtendLastCol = True
        Me.fg1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fg1.Location = New System.Drawing.Point(3, 7)
        Me.fg1.Name = "fg1"
        Me.fg1.Rows.Count = 10
        Me.fg1.Rows.DefaultSize = 17
        Me.fg1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.CellRange
        Me.fg1.Size = New System.Drawing.Size(678, 417)
        Me.fg1.StyleInfo = resources.GetString("fg1.StyleInfo")
        Me.fg1.TabIndex = 8
        '
        'Frm_Bill_Detail_View_Before_Save
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(692, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.Pnl_Bill_Details)
        Me.Name = "Frm_Bill_Detail_View_Before_Save"
        Me.Text = "Item Detail Screen"
        Me.Pnl_Bill_Details.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.fg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pnl_Bill_Details As System.Windows.Forms.Panel
    Public WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_CustomerID As System.Windows.Forms.Label
    Friend WithEvents lbl_bill_note As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Memories As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Net_Value As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl_Discount_Value As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Gross_Value As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_tables As System.Windows.Forms.Label
    Friend WithEvents lbl_tables_caption As System.Windows.Forms.Label
    Friend WithEvents lbl_user_name As System.Windows.Forms.Label
    Friend WithEvents lbl_Station_ID As System.Windows.Forms.Label
    Friend WithEvents lbl_pax As System.Windows.Forms.Label
    Friend WithEvents lbl_Bill_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_bill_no As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_pax_caption As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
