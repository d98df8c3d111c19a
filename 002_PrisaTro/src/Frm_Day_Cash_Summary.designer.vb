<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Day_Cash_Summary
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
        Me.Dt_To = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MD_Sale_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Payment_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Payment_Detail = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Collection_Detail_BillWise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Collection_Detail_ItemWise = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Check_From_Sale_Header = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Collection_Detail_ItemWise_With_Costing = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Collection_Detail_BillWise_MultiRow = New ThinkSoftLib001.ThinkSoftLib001()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'Dt_From
        '
        Me.Dt_From.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.Dt_From.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_From.Location = New System.Drawing.Point(130, 4)
        Me.Dt_From.Name = "Dt_From"
        Me.Dt_From.Size = New System.Drawing.Size(303, 32)
        Me.Dt_From.TabIndex = 1
        '
        'Dt_To
        '
        Me.Dt_To.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.Dt_To.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dt_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_To.Location = New System.Drawing.Point(130, 50)
        Me.Dt_To.Name = "Dt_To"
        Me.Dt_To.Size = New System.Drawing.Size(303, 32)
        Me.Dt_To.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 5000
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(269, 417)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MB_Exit.TabIndex = 4
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Summary
        '
        Me.Cmd_MD_Sale_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Summary.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Summary.Location = New System.Drawing.Point(62, 91)
        Me.Cmd_MD_Sale_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Summary.Name = "Cmd_MD_Sale_Summary"
        Me.Cmd_MD_Sale_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Summary.TabIndex = 5
        Me.Cmd_MD_Sale_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_MD_Sale_Summary.Text = "Cash Summary"
        Me.Cmd_MD_Sale_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_MD_Sale_Detail
        '
        Me.Cmd_MD_Sale_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MD_Sale_Detail.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_MD_Sale_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MD_Sale_Detail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MD_Sale_Detail.GlowingingSpeed = 5000
        Me.Cmd_MD_Sale_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MD_Sale_Detail.Location = New System.Drawing.Point(269, 91)
        Me.Cmd_MD_Sale_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MD_Sale_Detail.Name = "Cmd_MD_Sale_Detail"
        Me.Cmd_MD_Sale_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MD_Sale_Detail.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_MD_Sale_Detail.TabIndex = 6
        Me.Cmd_MD_Sale_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_MD_Sale_Detail.Text = "Cash Detail"
        Me.Cmd_MD_Sale_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_Payment_Summary
        '
        Me.Cmd_Payment_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Payment_Summary.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Payment_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Payment_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_Payment_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Payment_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Payment_Summary.GlowingingSpeed = 5000
        Me.Cmd_Payment_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Payment_Summary.Location = New System.Drawing.Point(62, 154)
        Me.Cmd_Payment_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Payment_Summary.Name = "Cmd_Payment_Summary"
        Me.Cmd_Payment_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Payment_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Payment_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Summary.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Payment_Summary.TabIndex = 7
        Me.Cmd_Payment_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Payment_Summary.Text = "Collection Summary"
        Me.Cmd_Payment_Summary.UseVisualStyleBackColor = True
        '
        'Cmd_Payment_Detail
        '
        Me.Cmd_Payment_Detail.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Payment_Detail.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Payment_Detail.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Payment_Detail.FlatAppearance.BorderSize = 0
        Me.Cmd_Payment_Detail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Payment_Detail.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Payment_Detail.GlowingingSpeed = 5000
        Me.Cmd_Payment_Detail.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Payment_Detail.Location = New System.Drawing.Point(269, 154)
        Me.Cmd_Payment_Detail.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Payment_Detail.Name = "Cmd_Payment_Detail"
        Me.Cmd_Payment_Detail.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Payment_Detail.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Payment_Detail.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Detail.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Payment_Detail.Size = New System.Drawing.Size(188, 57)
        Me.Cmd_Payment_Detail.TabIndex = 8
        Me.Cmd_Payment_Detail.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Payment_Detail.Text = "Collection Detail"
        Me.Cmd_Payment_Detail.UseVisualStyleBackColor = True
        '
        'Cmd_Collection_Detail_BillWise
        '
        Me.Cmd_Collection_Detail_BillWise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Collection_Detail_BillWise.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.FlatAppearance.BorderSize = 0
        Me.Cmd_Collection_Detail_BillWise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Collection_Detail_BillWise.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Collection_Detail_BillWise.GlowingingSpeed = 5000
        Me.Cmd_Collection_Detail_BillWise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Collection_Detail_BillWise.Location = New System.Drawing.Point(62, 217)
        Me.Cmd_Collection_Detail_BillWise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Collection_Detail_BillWise.Name = "Cmd_Collection_Detail_BillWise"
        Me.Cmd_Collection_Detail_BillWise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise.Size = New System.Drawing.Size(188, 63)
        Me.Cmd_Collection_Detail_BillWise.TabIndex = 9
        Me.Cmd_Collection_Detail_BillWise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Collection_Detail_BillWise.Text = "Collection Detail Bill Wise"
        Me.Cmd_Collection_Detail_BillWise.UseVisualStyleBackColor = True
        '
        'Cmd_Collection_Detail_ItemWise
        '
        Me.Cmd_Collection_Detail_ItemWise.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Collection_Detail_ItemWise.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.FlatAppearance.BorderSize = 0
        Me.Cmd_Collection_Detail_ItemWise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Collection_Detail_ItemWise.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Collection_Detail_ItemWise.GlowingingSpeed = 5000
        Me.Cmd_Collection_Detail_ItemWise.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Collection_Detail_ItemWise.Location = New System.Drawing.Point(62, 286)
        Me.Cmd_Collection_Detail_ItemWise.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Collection_Detail_ItemWise.Name = "Cmd_Collection_Detail_ItemWise"
        Me.Cmd_Collection_Detail_ItemWise.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise.Size = New System.Drawing.Size(188, 63)
        Me.Cmd_Collection_Detail_ItemWise.TabIndex = 10
        Me.Cmd_Collection_Detail_ItemWise.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Collection_Detail_ItemWise.Text = "Collection Detail Item Wise"
        Me.Cmd_Collection_Detail_ItemWise.UseVisualStyleBackColor = True
        '
        'Cmd_Check_From_Sale_Header
        '
        Me.Cmd_Check_From_Sale_Header.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Check_From_Sale_Header.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.FlatAppearance.BorderSize = 0
        Me.Cmd_Check_From_Sale_Header.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Check_From_Sale_Header.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Check_From_Sale_Header.GlowingingSpeed = 5000
        Me.Cmd_Check_From_Sale_Header.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Check_From_Sale_Header.Location = New System.Drawing.Point(62, 411)
        Me.Cmd_Check_From_Sale_Header.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Check_From_Sale_Header.Name = "Cmd_Check_From_Sale_Header"
        Me.Cmd_Check_From_Sale_Header.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Check_From_Sale_Header.Size = New System.Drawing.Size(188, 63)
        Me.Cmd_Check_From_Sale_Header.TabIndex = 11
        Me.Cmd_Check_From_Sale_Header.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Check_From_Sale_Header.Text = "Check Imported Data From Sale Header"
        Me.Cmd_Check_From_Sale_Header.UseVisualStyleBackColor = True
        '
        'Cmd_Collection_Detail_ItemWise_With_Costing
        '
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.FlatAppearance.BorderSize = 0
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.GlowingingSpeed = 5000
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.Location = New System.Drawing.Point(269, 286)
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.Name = "Cmd_Collection_Detail_ItemWise_With_Costing"
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.Size = New System.Drawing.Size(188, 63)
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.TabIndex = 12
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.Text = "Collection Detail Item Wise (WITH COSTING)"
        Me.Cmd_Collection_Detail_ItemWise_With_Costing.UseVisualStyleBackColor = True
        '
        'Cmd_Collection_Detail_BillWise_MultiRow
        '
        Me.Cmd_Collection_Detail_BillWise_MultiRow.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Collection_Detail_BillWise_MultiRow.BaseColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.FlatAppearance.BorderSize = 0
        Me.Cmd_Collection_Detail_BillWise_MultiRow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Collection_Detail_BillWise_MultiRow.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.GlowingingSpeed = 5000
        Me.Cmd_Collection_Detail_BillWise_MultiRow.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Collection_Detail_BillWise_MultiRow.Location = New System.Drawing.Point(269, 217)
        Me.Cmd_Collection_Detail_BillWise_MultiRow.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Collection_Detail_BillWise_MultiRow.Name = "Cmd_Collection_Detail_BillWise_MultiRow"
        Me.Cmd_Collection_Detail_BillWise_MultiRow.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Collection_Detail_BillWise_MultiRow.Size = New System.Drawing.Size(188, 63)
        Me.Cmd_Collection_Detail_BillWise_MultiRow.TabIndex = 13
        Me.Cmd_Collection_Detail_BillWise_MultiRow.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.VISTA
        Me.Cmd_Collection_Detail_BillWise_MultiRow.Text = "Collection Detail Bill Wise (MultiRow)"
        Me.Cmd_Collection_Detail_BillWise_MultiRow.UseVisualStyleBackColor = True
        '
        'Frm_Day_Cash_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 486)
        Me.Controls.Add(Me.Cmd_Collection_Detail_BillWise_MultiRow)
        Me.Controls.Add(Me.Cmd_Collection_Detail_ItemWise_With_Costing)
        Me.Controls.Add(Me.Cmd_Check_From_Sale_Header)
        Me.Controls.Add(Me.Cmd_Collection_Detail_ItemWise)
        Me.Controls.Add(Me.Cmd_Collection_Detail_BillWise)
        Me.Controls.Add(Me.Cmd_Payment_Detail)
        Me.Controls.Add(Me.Cmd_Payment_Summary)
        Me.Controls.Add(Me.Cmd_MD_Sale_Detail)
        Me.Controls.Add(Me.Cmd_MD_Sale_Summary)
        Me.Controls.Add(Me.Cmd_MB_Exit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Dt_To)
        Me.Controls.Add(Me.Dt_From)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frm_Day_Cash_Summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Day Wise Cash Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MD_Sale_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Payment_Summary As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Payment_Detail As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Collection_Detail_BillWise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Collection_Detail_ItemWise As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Check_From_Sale_Header As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Collection_Detail_ItemWise_With_Costing As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Collection_Detail_BillWise_MultiRow As ThinkSoftLib001.ThinkSoftLib001
End Class
