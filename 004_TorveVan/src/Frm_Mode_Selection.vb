''' <summary>
''' Fills a checked list on load with the names of modes 1 to 4 from MODE_MASTER, ordered by
''' Order_By. On OK it joins the checked names into one comma-separated string and keeps it in a
''' private field.
''' </summary>
Public Class Frm_Mode_Selection
    Dim XX_Return_String As String = ""
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Frm_Mode_Selection_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim XX As String = ""
        Dim R_Mess As String = ""
        Dim R_DS As DataSet = New DataSet
        XX = "select MODE_NAME from MODE_MASTER where MODE_CODE in (1,2,3,4) order by Order_By"
        R_DS = GetDataSet(XX, R_Mess, "", True)
        ' Row 0 of table 0 holds the first mode name, and each trimmed name becomes one list item.
        For I As Short = 0 To R_DS.Tables(0).Rows.Count - 1
            CheckedListBox1.Items.Add(R_DS.Tables(0).Rows(I).Item(0).ToString.Trim)
        Next
    End Sub

    Private Sub Cmd_OK_Click(sender As Object, e As EventArgs) Handles Cmd_OK.Click
        Dim XX As String = ""
        For Each chkbox As Object In CheckedListBox1.CheckedItems
            XX = XX + chkbox.ToString.Trim + ","
        Next
        ' This drops the trailing comma, so "Cash,Card," becomes "Cash,Card". With nothing
        ' checked, XX stays empty and no substring is taken.
        If XX.Trim <> "" Then XX = XX.Substring(0, XX.Trim.Length - 1)
        XX_Return_String = XX
    End Sub
End Class
