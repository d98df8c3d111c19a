Imports System.IO
Imports System.Drawing.Printing
Public Class Frm_Report_Viewer_RICHTEXTBOX
    Private XX_Header As String
    Private XX_Report_Ds As DataSet
    Private streamToPrint As StringReader
    ''' <summary>
    ''' The header goes into Txt_Header, which exists only after InitializeComponent runs.
    ''' </summary>
    Public Sub New(ByVal X_Header As String, ByVal X_Ds As DataSet)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Txt_Header.Text = X_Header
        XX_Report_Ds = X_Ds
    End Sub

    Private Sub Frm_Report_Viewer_RICHTEXTBOX_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both controls show the rows of the data set passed to the constructor.
        Dim XX_Lines As New List(Of String)
        If XX_Report_Ds IsNot Nothing Then
            For Each XX_Table As DataTable In XX_Report_Ds.Tables
                For Each XX_Row As DataRow In XX_Table.Rows
                    XX_Lines.Add(String.Join(vbTab, XX_Row.ItemArray))
                Next
            Next
        End If
        RichTextBox1.Lines = XX_Lines.ToArray()
        ListBox1.Items.AddRange(XX_Lines.ToArray())

    End Sub

    Private Sub Cmd_MD_Print_Report_Click(sender As Object, e As EventArgs) Handles Cmd_MD_Print_Report.Click

        ' The reader is kept in a field so each PrintPage call resumes where the previous page
        ' stopped; each click starts again from the first line.
        streamToPrint = New StringReader(Me.RichTextBox1.Text)
        Dim pd As New System.Drawing.Printing.PrintDocument()
        AddHandler pd.PrintPage,
             AddressOf Me.PrintDocument1_PrintPage
        ' Print raises PrintPage once per page until a handler leaves HasMorePages False.
        pd.Print()

    End Sub

    Protected Sub ExportToPDF(sender As Object, e As EventArgs) Handles btnExportPDF.Click
        Dim XX_File_Name As String = ""
        Dim XX_MsgBox_Desc As String = ""

        Dim XX_Ds As New DataSet
        XX_Ds = GetDataSet("select item_cd,item_desc from fi_itmmast", XX_MsgBox_Desc, "", True)

    End Sub

    Private Sub PrintDocument1_PrintPage( _
       ByVal sender As Object, _
       ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim intCounter As Integer = 0
        Dim intRows As Single = 0
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim yPos As Single = 0

        ' Calculate the number of rows to be printed on a page.
        intRows = e.MarginBounds.Height / RichTextBox1.Font.GetHeight(e.Graphics)

        ' Read the text file one line at a time.
        Dim line As String = streamToPrint.ReadLine()


        ' intRows can be fractional. For example, a margin height of 900 with a font height of 15
        ' gives 60 rows.
        While intCounter < intRows And line IsNot Nothing

            ' Calculate the vertical position of the line.
            yPos = topMargin + (intCounter * RichTextBox1.Font.GetHeight(e.Graphics))

            ' Print the line.
            e.Graphics.DrawString(line, RichTextBox1.Font, Brushes.Black, leftMargin, yPos, New StringFormat())

            intCounter = intCounter + 1

            ' Read the next line from the text file.
            If intCounter < intRows Then
                line = streamToPrint.ReadLine()
            End If

            End While


        ' Find out whether there are any more lines in the text file.
        If line IsNot Nothing AndAlso streamToPrint.Peek() <> -1 Then

            ' If there is, then send the HasMorePages property to true.
            e.HasMorePages = True

        Else

            ' Otherwise set HasMorePages to false.
            e.HasMorePages = False

        End If

    End Sub


End Class
