Imports System.IO

''' <summary>
''' Customer-facing window on the second monitor. While a bill is open it shows the items and totals
''' the billing screen leaves in the M_Frm_Second_Screen_ globals; otherwise it shows the pictures of
''' the SlideShow folder, M_SLIDEELAPSETIME seconds each. Execute_Receipt shows the change of a
''' settled bill for M_RESTARTTIME seconds.
''' </summary>
Public Class Frm_Second_Screen
    Dim X_Slide_Files As New List(Of String)
    Dim X_Slide_Index As Integer = -1
    Dim X_Slide_Seconds As Integer = 0
    Dim X_Receipt_Until As Date = Date.MinValue
    ''' <summary>
    ''' The item rows last shown, so the list is rebuilt only when they change.
    ''' </summary>
    Dim X_Last_Bill As String = ""

    Private Sub Frm_Second_Screen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller places the form on the second monitor; it then covers that monitor.
        Me.Bounds = Screen.FromPoint(Me.Location).Bounds
        Pnl_Bill.Width = Me.Width \ 2
        Pnl_Receipt.Left = (Me.Width - Pnl_Receipt.Width) \ 2
        Pnl_Receipt.Top = (Me.Height - Pnl_Receipt.Height) \ 2
        Show_Bill()
        Next_Slide()
        Timer1.Enabled = True
    End Sub

    Public Sub Execute_Receipt(ByVal X_Net_Amount As Double, ByVal X_Tendered_Amount As Double, ByVal X_Return_Amount As Double)
        lbl_Receipt_Net.Text = "Bill Amount : " & FormatNumber(X_Net_Amount, M_Company_Data.Rate_Decimal, TriState.True)
        lbl_Receipt_Tendered.Text = "Tendered : " & FormatNumber(X_Tendered_Amount, M_Company_Data.Rate_Decimal, TriState.True)
        lbl_Receipt_Return.Text = "Return : " & FormatNumber(X_Return_Amount, M_Company_Data.Rate_Decimal, TriState.True)
        X_Receipt_Until = Now.AddSeconds(M_RESTARTTIME)
        Pnl_Receipt.Visible = True
        Pnl_Receipt.BringToFront()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Pnl_Receipt.Visible And Now >= X_Receipt_Until Then Pnl_Receipt.Visible = False
        Show_Bill()
        X_Slide_Seconds = X_Slide_Seconds + 1
        If X_Slide_Seconds >= Math.Max(M_SLIDEELAPSETIME, 1) Then Next_Slide()
    End Sub

    Private Sub Show_Bill()
        Dim F1 As C1.Win.C1FlexGrid.C1FlexGrid = M_Frm_Second_Screen_F1
        ' A bill is open while the billing screen has left a bill number or item rows.
        Dim X_Bill_Open As Boolean = M_Frm_Second_Screen_lbl_bill_no.Trim <> "" Or F1.Rows.Count > 1
        Pnl_Bill.Visible = X_Bill_Open
        If X_Bill_Open = False Then
            X_Last_Bill = ""
            Exit Sub
        End If
        lbl_bill_no.Text = "Bill No : " & M_Frm_Second_Screen_lbl_bill_no
        lbl_Bill_Date.Text = "Date : " & M_Frm_Second_Screen_lbl_Bill_Date
        lbl_pax.Text = "PAX : " & M_Frm_Second_Screen_lbl_pax
        lbl_tables.Text = M_Frm_Second_Screen_lbl_tables
        lbl_Gross_Value.Text = "Gross : " & FormatNumber(M_Frm_Second_Screen_lbl_Gross_Value, M_Company_Data.Rate_Decimal, TriState.True)
        lbl_Discount_Value.Text = "Discount : " & FormatNumber(M_Frm_Second_Screen_lbl_Discount_Value, M_Company_Data.Rate_Decimal, TriState.True)
        lbl_Net_Value.Text = "Net : " & FormatNumber(M_Frm_Second_Screen_lbl_Net_Value, M_Company_Data.Rate_Decimal, TriState.True)

        Dim X_Items As New DataTable("Items")
        X_Items.Columns.Add("Item", GetType(String))
        X_Items.Columns.Add("Qty", GetType(Double))
        X_Items.Columns.Add("Rate", GetType(Double))
        X_Items.Columns.Add("Amount", GetType(Double))
        Dim X_Signature As String = ""
        For R As Integer = 1 To F1.Rows.Count - 1
            Dim X_Qty As Double = Val(Cell_Text(F1, R, "Qty"))
            Dim X_Rate As Double = Val(Cell_Text(F1, R, "Rate"))
            X_Items.Rows.Add(Cell_Text(F1, R, "Name"), X_Qty, X_Rate, X_Qty * X_Rate)
            X_Signature = X_Signature & Cell_Text(F1, R, "Name") & "|" & X_Qty & "|" & X_Rate & vbLf
        Next
        If X_Signature = X_Last_Bill And fg1.DataSource IsNot Nothing Then Exit Sub
        X_Last_Bill = X_Signature
        fg1.DataSource = X_Items
        fg1.Cols(fg1.Cols.IndexOf("Item")).Width = 250
        For Each X_Col As String In New String() {"Qty", "Rate", "Amount"}
            fg1.Cols(fg1.Cols.IndexOf(X_Col)).Style.Format = M_Company_Data.Digit_Format
        Next
        ' The newest line is the one in view.
        If fg1.Rows.Count > 1 Then fg1.Row = fg1.Rows.Count - 1
    End Sub

    Private Function Cell_Text(ByVal F1 As C1.Win.C1FlexGrid.C1FlexGrid, ByVal R As Integer, ByVal X_Col_Name As String) As String
        Dim X_Col As Integer = F1.Cols.IndexOf(X_Col_Name)
        If X_Col < 0 Then Return ""
        If F1(R, X_Col) Is Nothing OrElse IsDBNull(F1(R, X_Col)) Then Return ""
        Return F1(R, X_Col).ToString.Trim
    End Function

    ''' <summary>
    ''' Shows the next picture; the folder is read again after the last one, so pictures added
    ''' meanwhile join the show.
    ''' </summary>
    Private Sub Next_Slide()
        X_Slide_Seconds = 0
        If X_Slide_Index + 1 >= X_Slide_Files.Count Then
            X_Slide_Index = -1
            X_Slide_Files.Clear()
            Dim X_Folder As String = Path.Combine(My.Application.Info.DirectoryPath, "SlideShow")
            If Directory.Exists(X_Folder) Then
                For Each X_File As String In Directory.GetFiles(X_Folder)
                    If Array.IndexOf(New String() {".jpg", ".jpeg", ".png", ".bmp", ".gif"}, Path.GetExtension(X_File).ToLower) >= 0 Then X_Slide_Files.Add(X_File)
                Next
                X_Slide_Files.Sort()
            End If
        End If
        If X_Slide_Files.Count = 0 Then Exit Sub
        X_Slide_Index = X_Slide_Index + 1
        Try
            ' Read through a stream copy, so the file stays free to be replaced.
            Dim X_Old As Image = Pic_Slide.Image
            Using X_Stream As New FileStream(X_Slide_Files(X_Slide_Index), FileMode.Open, FileAccess.Read)
                Pic_Slide.Image = New Bitmap(Image.FromStream(X_Stream))
            End Using
            If X_Old IsNot Nothing Then X_Old.Dispose()
        Catch ex As Exception
            ' A file that is no picture is skipped.
        End Try
    End Sub
End Class
