<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Sale_Item_Analysis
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
        Me.Cmd_MB_Select_Location = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Cmd_MB_Item_Hour_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Chk_Void_ItemsOnly = New System.Windows.Forms.CheckBox()
        Me.Cmd_Mb_Item_Locations_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Item_Details = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Bill_Statement = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Dt_From = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_Summary_Type = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_MB_Select_Location)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Dt_To)
        Me.Panel1.Controls.Add(Me.Dt_From)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(765, 479)
        Me.Panel1.TabIndex = 0
        '
        'Cmd_MB_Select_Location
        '
        Me.Cmd_MB_Select_Location.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Select_Location.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Select_Location.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Select_Location.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Select_Location.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Select_Location.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Select_Location.GlowingingSpeed = 5000
        Me.Cmd_MB_Select_Location.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Select_Location.Location = New System.Drawing.Point(281, 90)
        Me.Cmd_MB_Select_Location.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Select_Location.Name = "Cmd_MB_Select_Location"
        Me.Cmd_MB_Select_Location.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Select_Location.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Select_Location.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Location.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Select_Location.Size = New System.Drawing.Size(188, 35)
        Me.Cmd_MB_Select_Location.TabIndex = 8
        Me.Cmd_MB_Select_Location.Tag = "10002"
        Me.Cmd_MB_Select_Location.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VbNewLine
        Me.Cmd_MB_Select_Location.Text = "Select Location"
        Me.Cmd_MB_Select_Location.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Cbo_Summary_Type)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Item_Hour_Summary)
        Me.Panel2.Controls.Add(Me.Chk_Void_ItemsOnly)
        Me.Panel2.Controls.Add(Me.Cmd_Mb_Item_Locations_Summary)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Item_Details)
        Me.Panel2.Controls.Add(Me.Cmd_MB_Bill_Statement)
        Me.Panel2.Location = New System.Drawing.Point(51, 134)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(681, 330)
        Me.Panel2.TabIndex = 8
        '
        'Cmd_MB_Item_Hour_Summary
        '
        Me.Cmd_MB_Item_Hour_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_Hour_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_Hour_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_Hour_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_Hour_Summary.GlowingingSpeed = 5000
        Me.Cmd_MB_Item_Hour_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_Hour_Summary.Location = New System.Drawing.Point(230, 244)
        Me.Cmd_MB_Item_Hour_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_Hour_Summary.Name = "Cmd_MB_Item_Hour_Summary"
        Me.Cmd_MB_Item_Hour_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Hour_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Item_Hour_Summary.TabIndex = 11
        Me.Cmd_MB_Item_Hour_Summary.Tag = "10002"
        Me.Cmd_MB_Item_Hour_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VbNewLine
        Me.Cmd_MB_Item_Hour_Summary.Text = "Item Hour Summary"
        Me.Cmd_MB_Item_Hour_Summary.UseVisualStyleBackColor = True
        '
        'Chk_Void_ItemsOnly
        '
        Me.Chk_Void_ItemsOnly.AutoSize = True
        Me.Chk_Void_ItemsOnly.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Void_ItemsOnly.Location = New System.Drawing.Point(215, 20)
        Me.Chk_Void_ItemsOnly.Name = "Chk_Void_ItemsOnly"
        Me.Chk_Void_ItemsOnly.Size = New System.Drawing.Size(270, 28)
        Me.Chk_Void_ItemsOnly.TabIndex = 10
        Me.Chk_Void_ItemsOnly.Text = "Only Return(Volid) Items"
        Me.Chk_Void_ItemsOnly.UseVisualStyleBackColor = True
        '
        'Cmd_Mb_Item_Locations_Summary
        '
        Me.Cmd_Mb_Item_Locations_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Mb_Item_Locations_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_Mb_Item_Locations_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Mb_Item_Locations_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Mb_Item_Locations_Summary.GlowingingSpeed = 5000
        Me.Cmd_Mb_Item_Locations_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Mb_Item_Locations_Summary.Location = New System.Drawing.Point(229, 120)
        Me.Cmd_Mb_Item_Locations_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Mb_Item_Locations_Summary.Name = "Cmd_Mb_Item_Locations_Summary"
        Me.Cmd_Mb_Item_Locations_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Mb_Item_Locations_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Mb_Item_Locations_Summary.TabIndex = 9
        Me.Cmd_Mb_Item_Locations_Summary.Tag = "10002"
        Me.Cmd_Mb_Item_Locations_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VbNewLine
        Me.Cmd_Mb_Item_Locations_Summary.Text = "Item Location Summary"
        Me.Cmd_Mb_Item_Locations_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Item_Details
        '
        Me.Cmd_MB_Item_Details.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Item_Details.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Item_Details.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Item_Details.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Item_Details.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Item_Details.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Item_Details.GlowingingSpeed = 5000
        Me.Cmd_MB_Item_Details.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Item_Details.Location = New System.Drawing.Point(230, 181)
        Me.Cmd_MB_Item_Details.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Item_Details.Name = "Cmd_MB_Item_Details"
        Me.Cmd_MB_Item_Details.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Item_Details.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Item_Details.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Details.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Item_Details.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Item_Details.TabIndex = 8
        Me.Cmd_MB_Item_Details.Tag = "10002"
        Me.Cmd_MB_Item_Details.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VbNewLine
        Me.Cmd_MB_Item_Details.Text = "Item Detail"
        Me.Cmd_MB_Item_Details.UseVisualStyleBackColor = True
        '
        'Cmd_MB_Bill_Statement
        '
        Me.Cmd_MB_Bill_Statement.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Bill_Statement.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Bill_Statement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Bill_Statement.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Bill_Statement.GlowingingSpeed = 5000
        Me.Cmd_MB_Bill_Statement.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Bill_Statement.Location = New System.Drawing.Point(229, 59)
        Me.Cmd_MB_Bill_Statement.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Bill_Statement.Name = "Cmd_MB_Bill_Statement"
        Me.Cmd_MB_Bill_Statement.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Bill_Statement.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Bill_Statement.TabIndex = 7
        Me.Cmd_MB_Bill_Statement.Tag = "10002"
        Me.Cmd_MB_Bill_Statement.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VbNewLine
        Me.Cmd_MB_Bill_Statement.Text = "Item Summary"
        Me.Cmd_MB_Bill_Statement.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(485, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "To :"
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(372, 41)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(290, 39)
        Me.Dt_To.TabIndex = 6
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(70, 41)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(290, 39)
        Me.Dt_From.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(180, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        '
        'Cbo_Summary_Type
        '
        Me.Cbo_Summary_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Summary_Type.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbo_Summary_Type.FormattingEnabled = True
        Me.Cbo_Summary_Type.Location = New System.Drawing.Point(431, 261)
        Me.Cbo_Summary_Type.Name = "Cbo_Summary_Type"
        Me.Cbo_Summary_Type.Size = New System.Drawing.Size(206, 30)
        Me.Cbo_Summary_Type.TabIndex = 12
        '
        'Frm_Sale_Item_Analysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 503)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Sale_Item_Analysis"
        Me.Text = "Frm_Sale_Item_Analysis"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Cmd_MB_Bill_Statement As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Select_Location As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Item_Details As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Mb_Item_Locations_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Chk_Void_ItemsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Cmd_MB_Item_Hour_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cbo_Summary_Type As System.Windows.Forms.ComboBox
End Class
