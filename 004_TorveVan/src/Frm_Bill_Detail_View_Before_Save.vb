' Shows bill lines in a read-only grid, fg1, filled one of two ways. When no dataset is passed,
' the caller's grid fg is copied cell for cell. Otherwise the first table of the dataset is bound
' directly and the window is titled "Item Summary". In both cases column widths are set and then
' scaled by M_Form_Ratio_Width.
Imports C1.Win.C1FlexGrid

Public Class Frm_Bill_Detail_View_Before_Save

    Public Sub New(ByVal X_Bill_No As String, ByVal Un_Settle As Boolean, ByVal fg As C1FlexGrid, ByVal XX_Ds As DataSet)
        InitializeComponent()
        Dim Ds As DataSet
        Dim i As Int16

        ' Only Nothing selects the grid copy path; any dataset, even one with no rows, is bound
        ' instead.
        If XX_Ds Is Nothing = True Then



            Ds = New DataSet
            ' The copy goes through a temporary file, with fixed cells
            ' included.
            Dim Tmp_File As String = System.IO.Path.GetTempFileName()
            Try
                fg.SaveGrid(Tmp_File, FileFormatEnum.Binary, FileFlags.IncludeFixedCells)

                fg1.LoadGrid(Tmp_File, FileFormatEnum.Binary, FileFlags.IncludeFixedCells)
            Finally
                ' Runs even when saving or loading throws, so the temporary file is always
                ' removed.
                System.IO.File.Delete(Tmp_File)
            End Try

            fg1.Cols(0).Width = 25
            fg1.Cols(1).Width = 400
            fg1.Cols(2).Width = 60
            fg1.Cols(3).Width = 60
            fg1.Cols(4).Width = 70
            fg1.Cols(6).Width = 180

            ' Starts at 1, so here only the columns after the first are locked.
            For i = 1 To fg1.Cols.Count - 1
                fg1.Cols(i).AllowEditing = False
            Next

            If M_Form_Ratio_Width <> 1 Then
                fg1.Font = New Font("Arial", 12, FontStyle.Bold)
                ' With a ratio of 1.5, column 1 grows from 400 to 600.
                fg1.Cols(1).Width = fg1.Cols(1).Width * M_Form_Ratio_Width
                fg1.Cols(2).Width = fg1.Cols(2).Width * M_Form_Ratio_Width
                fg1.Cols(3).Width = fg1.Cols(3).Width * M_Form_Ratio_Width
            End If
        Else
            fg1.DataSource = XX_Ds.Tables(0)
            fg1.Cols(0).Width = 400
            fg1.Cols(1).Width = 60
            fg1.Cols(2).Width = 60
            fg1.Cols(3).Width = 60

            For i = 0 To fg1.Cols.Count - 1
                fg1.Cols(i).AllowEditing = False
            Next
            ' Applied unconditionally here; a ratio of 1 leaves the widths unchanged, and column 0
            ' keeps 400.
            fg1.Cols(1).Width = fg1.Cols(1).Width * M_Form_Ratio_Width
            fg1.Cols(2).Width = fg1.Cols(2).Width * M_Form_Ratio_Width
            fg1.Cols(3).Width = fg1.Cols(3).Width * M_Form_Ratio_Width

            Main.M_Proc_Fg_Beautification(fg1, True)

            fg1.Font = New Font("Arial", 14, FontStyle.Bold)
            Me.Text = "Item Summary"
        End If
    End Sub

    Private Sub Frm_Bill_Detail_View_Before_Save_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Main.Resize_Form(Me)
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        ' Hiding rather than closing keeps the form and its grid contents for showing again.
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Memories_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
End Class
