' Shows one image file, named at construction, in a picture box stretched to fit, and can also
' hand that file to the shell to open in a maximized window. The constructor stores the path and
' the caller name, and both are read once the form loads. The caller name decides whether the form
' is resized after the image is placed.
Imports System.Drawing.Imaging
Imports System.IO

Public Class Frm_Image_Display
    Dim _originalSize As New Size
    Dim _scale As Single = 1.0
    Dim _scaleDelta As Single = 0.0005
    Dim _ratWidth As Double
    Dim _ratHeight As Double
    Private XX_File_Name_With_Path As String
    Private XX_CallerName As String
    Public Sub New(ByVal X_File_Name_With_Path As String, ByVal X_CallerName As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_File_Name_With_Path = X_File_Name_With_Path
        XX_CallerName = X_CallerName
    End Sub
    
    Private Sub Frm_Image_Display_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PutImage()

        ' Only these two caller names trigger Resize_Form; any other caller keeps the form at its
        ' designer size.
        If XX_CallerName = "InvoiceDesign" Or XX_CallerName = "ReceiptDesign" Then
            Resize_Form(Me)
        End If

    End Sub
    Private Sub PutImage()
        Dim xXFileName_With_Path As String
        xXFileName_With_Path = XX_File_Name_With_Path
        Try
            ' The file is opened read-only but with ReadWrite sharing, so it can still be loaded
            ' while another process holds it open for writing.
            Using fs As New FileStream(xXFileName_With_Path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using srcImage As Image = Image.FromStream(fs)
                    ' Image.FromStream needs its stream open for the image's lifetime, so the
                    ' picture box gets an independent Bitmap copy, letting the stream and source
                    ' image both be disposed here.
                    PictureBox1.Image = New Bitmap(srcImage)
                End Using
                PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            End Using
        Catch ex As Exception
            ' A missing, locked or non-image file ends here with the exception text, before the
            ' picture box is assigned.
            MsgBox(ex.Message, MsgBoxStyle.Information, M_MsgBox_Title)
        End Try
    End Sub

    Private Sub Frm_Image_Display_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
    End Sub

    Private Sub Cmd_View_In_Window_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_View_In_Window.Click


        ' Nothing happens if the file is gone; disposing the returned Process only releases its
        ' handle and does not end the launched program.
        If My.Computer.FileSystem.FileExists(XX_File_Name_With_Path) Then
            Dim startInfo As New System.Diagnostics.ProcessStartInfo
            startInfo.FileName = XX_File_Name_With_Path
            startInfo.WindowStyle = ProcessWindowStyle.Maximized

            ' start the application w/info
            Using pStartInfo As System.Diagnostics.Process = Process.Start(startInfo)
            End Using

        End If
    End Sub


    
End Class
