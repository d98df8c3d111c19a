<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Images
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Images))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "report.ico")
        Me.ImageList1.Images.SetKeyName(1, "add.jpg")
        Me.ImageList1.Images.SetKeyName(2, "add_01.jpg")
        Me.ImageList1.Images.SetKeyName(3, "test.jpg")
        Me.ImageList1.Images.SetKeyName(4, "kajtest01.png")
        Me.ImageList1.Images.SetKeyName(5, "new1.jpg")
        Me.ImageList1.Images.SetKeyName(6, "MODIFY.jpg")
        Me.ImageList1.Images.SetKeyName(7, "view.jpg")
        Me.ImageList1.Images.SetKeyName(8, "delete.jpg")
        Me.ImageList1.Images.SetKeyName(9, "HELP.jpg")
        Me.ImageList1.Images.SetKeyName(10, "PRINT.jpg")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "A1.ico")
        Me.ImageList2.Images.SetKeyName(1, "enter")
        Me.ImageList2.Images.SetKeyName(2, "cancel")
        Me.ImageList2.Images.SetKeyName(3, "enter3")
        Me.ImageList2.Images.SetKeyName(4, "table")
        '
        'Frm_Images
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 266)
        Me.Name = "Frm_Images"
        Me.Text = "Frm_Images"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
