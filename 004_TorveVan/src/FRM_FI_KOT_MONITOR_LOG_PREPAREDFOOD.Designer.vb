<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD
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
        Me.lbl_ref_no = New System.Windows.Forms.Label()
        Me.lbl_Giisftr_Header_ID = New System.Windows.Forms.Label()
        Me.lbl_kot_no = New System.Windows.Forms.Label()
        Me.lbl_kot_Datetime = New System.Windows.Forms.Label()
        Me.Lbl_Qty = New System.Windows.Forms.Label()
        Me.lbl_Item_Desc = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_Process_For_Handover = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Mb_Hide = New ThinkSoftLib001.ThinkSoftLib001()
        Me.lbl_D_C_P_REF_NO = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_Prepare_Time = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.lbl_Prepare_Time)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lbl_D_C_P_REF_NO)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lbl_ref_no)
        Me.Panel1.Controls.Add(Me.lbl_Giisftr_Header_ID)
        Me.Panel1.Controls.Add(Me.lbl_kot_no)
        Me.Panel1.Controls.Add(Me.lbl_kot_Datetime)
        Me.Panel1.Controls.Add(Me.Lbl_Qty)
        Me.Panel1.Controls.Add(Me.lbl_Item_Desc)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(-1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(598, 374)
        Me.Panel1.TabIndex = 0
        '
        'lbl_ref_no
        '
        Me.lbl_ref_no.BackColor = System.Drawing.Color.Black
        Me.lbl_ref_no.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ref_no.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_ref_no.Location = New System.Drawing.Point(169, 262)
        Me.lbl_ref_no.Name = "lbl_ref_no"
        Me.lbl_ref_no.Size = New System.Drawing.Size(91, 23)
        Me.lbl_ref_no.TabIndex = 11
        Me.lbl_ref_no.Text = "refno"
        '
        'lbl_Giisftr_Header_ID
        '
        Me.lbl_Giisftr_Header_ID.BackColor = System.Drawing.Color.Black
        Me.lbl_Giisftr_Header_ID.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Giisftr_Header_ID.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_Giisftr_Header_ID.Location = New System.Drawing.Point(169, 199)
        Me.lbl_Giisftr_Header_ID.Name = "lbl_Giisftr_Header_ID"
        Me.lbl_Giisftr_Header_ID.Size = New System.Drawing.Size(91, 23)
        Me.lbl_Giisftr_Header_ID.TabIndex = 10
        Me.lbl_Giisftr_Header_ID.Text = "invoice no"
        '
        'lbl_kot_no
        '
        Me.lbl_kot_no.BackColor = System.Drawing.Color.Black
        Me.lbl_kot_no.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kot_no.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_kot_no.Location = New System.Drawing.Point(169, 167)
        Me.lbl_kot_no.Name = "lbl_kot_no"
        Me.lbl_kot_no.Size = New System.Drawing.Size(91, 23)
        Me.lbl_kot_no.TabIndex = 9
        Me.lbl_kot_no.Text = "kotno"
        '
        'lbl_kot_Datetime
        '
        Me.lbl_kot_Datetime.BackColor = System.Drawing.Color.Black
        Me.lbl_kot_Datetime.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_kot_Datetime.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_kot_Datetime.Location = New System.Drawing.Point(169, 104)
        Me.lbl_kot_Datetime.Name = "lbl_kot_Datetime"
        Me.lbl_kot_Datetime.Size = New System.Drawing.Size(354, 23)
        Me.lbl_kot_Datetime.TabIndex = 8
        Me.lbl_kot_Datetime.Text = "kotdatetime"
        '
        'Lbl_Qty
        '
        Me.Lbl_Qty.BackColor = System.Drawing.Color.Black
        Me.Lbl_Qty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Qty.ForeColor = System.Drawing.Color.LawnGreen
        Me.Lbl_Qty.Location = New System.Drawing.Point(169, 74)
        Me.Lbl_Qty.Name = "Lbl_Qty"
        Me.Lbl_Qty.Size = New System.Drawing.Size(91, 23)
        Me.Lbl_Qty.TabIndex = 7
        Me.Lbl_Qty.Text = "Qty"
        '
        'lbl_Item_Desc
        '
        Me.lbl_Item_Desc.BackColor = System.Drawing.Color.Black
        Me.lbl_Item_Desc.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Item_Desc.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_Item_Desc.Location = New System.Drawing.Point(169, 5)
        Me.lbl_Item_Desc.Name = "lbl_Item_Desc"
        Me.lbl_Item_Desc.Size = New System.Drawing.Size(382, 61)
        Me.lbl_Item_Desc.TabIndex = 6
        Me.lbl_Item_Desc.Text = "Item Name"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(31, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 23)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Reference No"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(31, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Invoice No"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(31, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "KOT No"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(31, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "KOT DateTime"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Qty"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Item Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cmd_Process_For_Handover)
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Hide)
        Me.Panel2.Location = New System.Drawing.Point(1, 380)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(586, 81)
        Me.Panel2.TabIndex = 2
        '
        'Cmd_Process_For_Handover
        '
        Me.Cmd_Process_For_Handover.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.LowerRight
        Me.Cmd_Process_For_Handover.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Process_For_Handover.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.FlatAppearance.BorderSize = 0
        Me.Cmd_Process_For_Handover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Process_For_Handover.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Process_For_Handover.ForeColor = System.Drawing.Color.White
        Me.Cmd_Process_For_Handover.GlowingingSpeed = 50
        Me.Cmd_Process_For_Handover.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Alone
        Me.Cmd_Process_For_Handover.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Process_For_Handover.Location = New System.Drawing.Point(446, 18)
        Me.Cmd_Process_For_Handover.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Process_For_Handover.Name = "Cmd_Process_For_Handover"
        Me.Cmd_Process_For_Handover.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Process_For_Handover.Radius = 30
        Me.Cmd_Process_For_Handover.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.BaseColor
        Me.Cmd_Process_For_Handover.Size = New System.Drawing.Size(132, 53)
        Me.Cmd_Process_For_Handover.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Active
        Me.Cmd_Process_For_Handover.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Edge
        Me.Cmd_Process_For_Handover.TabIndex = 37
        Me.Cmd_Process_For_Handover.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MB
        Me.Cmd_Process_For_Handover.Text = "Prepared"
        Me.Cmd_Process_For_Handover.UseVisualStyleBackColor = False
        '
        'Cmd_Mb_Hide
        '
        Me.Cmd_Mb_Hide.Arrow = ThinkSoftLib001.ThinkSoftLib001.MB_Arrow.LowerRight
        Me.Cmd_Mb_Hide.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Hide.BaseColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.BaseStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Hide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Hide.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Hide.ForeColor = System.Drawing.Color.White
        Me.Cmd_Mb_Hide.GlowingingSpeed = 50
        Me.Cmd_Mb_Hide.GroupPosition = ThinkSoftLib001.ThinkSoftLib001.MB_GroupPos.Alone
        Me.Cmd_Mb_Hide.ImageSize = New System.Drawing.Size(50, 50)
        Me.Cmd_Mb_Hide.Location = New System.Drawing.Point(3, 18)
        Me.Cmd_Mb_Hide.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Hide.Name = "Cmd_Mb_Hide"
        Me.Cmd_Mb_Hide.OnColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.OnStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.PressColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.PressStrokeColor = System.Drawing.Color.Indigo
        Me.Cmd_Mb_Hide.Radius = 30
        Me.Cmd_Mb_Hide.ShowBase = ThinkSoftLib001.ThinkSoftLib001.MB_ShowBase.BaseColor
        Me.Cmd_Mb_Hide.Size = New System.Drawing.Size(132, 53)
        Me.Cmd_Mb_Hide.SplitButton = ThinkSoftLib001.ThinkSoftLib001.MB_SplitButton.Active
        Me.Cmd_Mb_Hide.SplitLocation = ThinkSoftLib001.ThinkSoftLib001.MB_SplitLocation.Edge
        Me.Cmd_Mb_Hide.TabIndex = 36
        Me.Cmd_Mb_Hide.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.MB
        Me.Cmd_Mb_Hide.Text = "Close"
        Me.Cmd_Mb_Hide.UseVisualStyleBackColor = False
        '
        'lbl_D_C_P_REF_NO
        '
        Me.lbl_D_C_P_REF_NO.BackColor = System.Drawing.Color.Black
        Me.lbl_D_C_P_REF_NO.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_D_C_P_REF_NO.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_D_C_P_REF_NO.Location = New System.Drawing.Point(169, 229)
        Me.lbl_D_C_P_REF_NO.Name = "lbl_D_C_P_REF_NO"
        Me.lbl_D_C_P_REF_NO.Size = New System.Drawing.Size(91, 23)
        Me.lbl_D_C_P_REF_NO.TabIndex = 13
        Me.lbl_D_C_P_REF_NO.Text = "refno"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(31, 229)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(132, 23)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Tbl/Ctr Ref"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Black
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(31, 133)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 23)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Prepare Time"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Prepare_Time
        '
        Me.lbl_Prepare_Time.BackColor = System.Drawing.Color.Black
        Me.lbl_Prepare_Time.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Prepare_Time.ForeColor = System.Drawing.Color.LawnGreen
        Me.lbl_Prepare_Time.Location = New System.Drawing.Point(169, 133)
        Me.lbl_Prepare_Time.Name = "lbl_Prepare_Time"
        Me.lbl_Prepare_Time.Size = New System.Drawing.Size(354, 23)
        Me.lbl_Prepare_Time.TabIndex = 15
        Me.lbl_Prepare_Time.Text = "Prepare Time"
        '
        'FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(591, 466)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "FRM_FI_KOT_MONITOR_LOG_PREPAREDFOOD"
        Me.Text = "Food Preparation Confirmation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_Process_For_Handover As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Hide As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents lbl_Item_Desc As System.Windows.Forms.Label
    Friend WithEvents lbl_ref_no As System.Windows.Forms.Label
    Friend WithEvents lbl_Giisftr_Header_ID As System.Windows.Forms.Label
    Friend WithEvents lbl_kot_no As System.Windows.Forms.Label
    Friend WithEvents lbl_kot_Datetime As System.Windows.Forms.Label
    Friend WithEvents Lbl_Qty As System.Windows.Forms.Label
    Friend WithEvents lbl_D_C_P_REF_NO As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl_Prepare_Time As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
