<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Recipes_Management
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
        Me.Cmd_MB_Exit = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MBExport_Recipe = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MB_Not_Define_BOM = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_MBImport_Recipe = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Cmd_Receipe_Summary = New ThinkSoftLib001.ThinkSoftLib001()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cmd_Receipe_Summary)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Exit)
        Me.Panel1.Controls.Add(Me.Cmd_MBExport_Recipe)
        Me.Panel1.Controls.Add(Me.Cmd_MB_Not_Define_BOM)
        Me.Panel1.Controls.Add(Me.Cmd_MBImport_Recipe)
        Me.Panel1.Location = New System.Drawing.Point(1, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(391, 343)
        Me.Panel1.TabIndex = 34
        '
        'Cmd_MB_Exit
        '
        Me.Cmd_MB_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Exit.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Exit.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Exit.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Exit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Exit.GlowingingSpeed = 50
        Me.Cmd_MB_Exit.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Exit.Location = New System.Drawing.Point(110, 271)
        Me.Cmd_MB_Exit.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Exit.Name = "Cmd_MB_Exit"
        Me.Cmd_MB_Exit.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Exit.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Exit.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Exit.Radius = 30
        Me.Cmd_MB_Exit.Size = New System.Drawing.Size(165, 62)
        Me.Cmd_MB_Exit.TabIndex = 37
        Me.Cmd_MB_Exit.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Light_Green
        Me.Cmd_MB_Exit.Text = "Exit"
        Me.Cmd_MB_Exit.UseVisualStyleBackColor = False
        '
        'Cmd_MBExport_Recipe
        '
        Me.Cmd_MBExport_Recipe.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MBExport_Recipe.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MBExport_Recipe.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MBExport_Recipe.FlatAppearance.BorderSize = 0
        Me.Cmd_MBExport_Recipe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MBExport_Recipe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MBExport_Recipe.GlowingingSpeed = 50
        Me.Cmd_MBExport_Recipe.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MBExport_Recipe.Location = New System.Drawing.Point(110, 205)
        Me.Cmd_MBExport_Recipe.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MBExport_Recipe.Name = "Cmd_MBExport_Recipe"
        Me.Cmd_MBExport_Recipe.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MBExport_Recipe.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MBExport_Recipe.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBExport_Recipe.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBExport_Recipe.Radius = 30
        Me.Cmd_MBExport_Recipe.Size = New System.Drawing.Size(165, 62)
        Me.Cmd_MBExport_Recipe.TabIndex = 36
        Me.Cmd_MBExport_Recipe.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Light_Green
        Me.Cmd_MBExport_Recipe.Text = "Export Recipe"
        Me.Cmd_MBExport_Recipe.UseVisualStyleBackColor = False
        '
        'Cmd_MB_Not_Define_BOM
        '
        Me.Cmd_MB_Not_Define_BOM.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MB_Not_Define_BOM.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MB_Not_Define_BOM.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MB_Not_Define_BOM.FlatAppearance.BorderSize = 0
        Me.Cmd_MB_Not_Define_BOM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MB_Not_Define_BOM.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MB_Not_Define_BOM.GlowingingSpeed = 50
        Me.Cmd_MB_Not_Define_BOM.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MB_Not_Define_BOM.Location = New System.Drawing.Point(110, 73)
        Me.Cmd_MB_Not_Define_BOM.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MB_Not_Define_BOM.Name = "Cmd_MB_Not_Define_BOM"
        Me.Cmd_MB_Not_Define_BOM.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MB_Not_Define_BOM.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MB_Not_Define_BOM.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Not_Define_BOM.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MB_Not_Define_BOM.Radius = 30
        Me.Cmd_MB_Not_Define_BOM.Size = New System.Drawing.Size(165, 62)
        Me.Cmd_MB_Not_Define_BOM.TabIndex = 35
        Me.Cmd_MB_Not_Define_BOM.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Light_Green
        Me.Cmd_MB_Not_Define_BOM.Text = "List of items not defined Recipe"
        Me.Cmd_MB_Not_Define_BOM.UseVisualStyleBackColor = False
        '
        'Cmd_MBImport_Recipe
        '
        Me.Cmd_MBImport_Recipe.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_MBImport_Recipe.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_MBImport_Recipe.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_MBImport_Recipe.FlatAppearance.BorderSize = 0
        Me.Cmd_MBImport_Recipe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_MBImport_Recipe.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_MBImport_Recipe.GlowingingSpeed = 50
        Me.Cmd_MBImport_Recipe.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_MBImport_Recipe.Location = New System.Drawing.Point(110, 7)
        Me.Cmd_MBImport_Recipe.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_MBImport_Recipe.Name = "Cmd_MBImport_Recipe"
        Me.Cmd_MBImport_Recipe.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_MBImport_Recipe.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_MBImport_Recipe.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Recipe.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_MBImport_Recipe.Radius = 30
        Me.Cmd_MBImport_Recipe.Size = New System.Drawing.Size(165, 62)
        Me.Cmd_MBImport_Recipe.TabIndex = 34
        Me.Cmd_MBImport_Recipe.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Light_Green
        Me.Cmd_MBImport_Recipe.Text = "Import Recipe"
        Me.Cmd_MBImport_Recipe.UseVisualStyleBackColor = False
        '
        'Cmd_Receipe_Summary
        '
        Me.Cmd_Receipe_Summary.BackColor = System.Drawing.Color.Transparent
        Me.Cmd_Receipe_Summary.BaseColor = System.Drawing.Color.YellowGreen
        Me.Cmd_Receipe_Summary.BaseStrokeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Cmd_Receipe_Summary.FlatAppearance.BorderSize = 0
        Me.Cmd_Receipe_Summary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cmd_Receipe_Summary.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd_Receipe_Summary.GlowingingSpeed = 50
        Me.Cmd_Receipe_Summary.ImageSize = New System.Drawing.Size(24, 24)
        Me.Cmd_Receipe_Summary.Location = New System.Drawing.Point(110, 139)
        Me.Cmd_Receipe_Summary.MenuListPosition = New System.Drawing.Point(0, 0)
        Me.Cmd_Receipe_Summary.Name = "Cmd_Receipe_Summary"
        Me.Cmd_Receipe_Summary.OnColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.Cmd_Receipe_Summary.OnStrokeColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.Cmd_Receipe_Summary.PressColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Receipe_Summary.PressStrokeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cmd_Receipe_Summary.Radius = 30
        Me.Cmd_Receipe_Summary.Size = New System.Drawing.Size(165, 62)
        Me.Cmd_Receipe_Summary.TabIndex = 38
        Me.Cmd_Receipe_Summary.testdcs = ThinkSoftLib001.ThinkSoftLib001.MB_Testdcs.Light_Green
        Me.Cmd_Receipe_Summary.Text = "Recipe Summary"
        Me.Cmd_Receipe_Summary.UseVisualStyleBackColor = False
        '
        'Frm_Recipes_Management
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(392, 360)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Recipes_Management"
        Me.Text = "Please Select Option"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Cmd_MB_Exit As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MBExport_Recipe As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MBImport_Recipe As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_MB_Not_Define_BOM As ThinkSoftLib001.ThinkSoftLib001
    Friend WithEvents Cmd_Receipe_Summary As ThinkSoftLib001.ThinkSoftLib001
End Class
