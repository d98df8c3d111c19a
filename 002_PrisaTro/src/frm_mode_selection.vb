''' <summary>
''' Lets the user tick modes read from MODE_MASTER and turns the ticked names into a comma-separated
''' list of mode codes. Load fills the list with names for codes 1 to 4 in Order_By order. OK looks
''' up each checked name's code with a second query, stores the joined codes in XX_Return_String and
''' hides the form, so the instance and its field remain readable afterwards.
''' </summary>
Public Class Frm_Mode_Selection
    Public XX_Return_String As String = ""
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Call Resize_Form(Me)

    End Sub

    Private Sub Frm_Mode_Selection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadData()

    End Sub
    Private Sub LoadData()
        Dim SQL As String = ""
        Dim Msg As String = ""
        Dim DsgetData As New DataSet
        SQL = "select MODE_NAME from MODE_MASTER where MODE_CODE in (1,2,3,4) order by Order_By"
        DsgetData = GetDataSet(SQL, Msg, "", True)
        For ints As Int16 = 0 To DsgetData.Tables(0).Rows.Count - 1
            Me.CheckedListBox1.Items.Add(DsgetData.Tables(0).Rows(ints).Item(0).ToString.Trim)
        Next

    End Sub

    Private Sub Cmd_OK_Click(sender As Object, e As EventArgs) Handles Cmd_OK.Click
        Dim L_X_STRING As String = ""
        For Each selecteditem In CheckedListBox1.CheckedItems
            L_X_STRING = L_X_STRING & Get_Mode_ID(selecteditem.ToString) & ","
        Next
        ' Drops the trailing comma, for example "1,3," becomes "1,3"; no ticked items leaves an
        ' empty string.
        If L_X_STRING.Trim <> "" Then
            L_X_STRING = L_X_STRING.Substring(0, L_X_STRING.Trim.Length - 1)
        End If
        XX_Return_String = L_X_STRING
        Me.Hide()
    End Sub
    Private Function Get_Mode_ID(ByVal X_Name As String) As Int16
        Dim SQL As String = ""
        Dim Msg As String = ""
        Dim DsgetData As New DataSet
        Dim L_CODE As Int16 = 0
        ' Doubling single quotes lets names containing apostrophes still match inside the SQL
        ' literal.
        SQL = "select MODE_CODE from MODE_MASTER where MODE_NAME='" & X_Name.Trim.Replace("'", "''") & "'"
        DsgetData = GetDataSet(SQL, Msg, "", True)
        ' An unmatched name yields code 0.
        If DsgetData.Tables(0).Rows.Count > 0 Then
            L_CODE = CShort(DsgetData.Tables(0).Rows(0).Item(0).ToString.Trim)
        End If
        Get_Mode_ID = L_CODE
        DsgetData = Nothing
    End Function
End Class
