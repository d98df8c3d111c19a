''' <summary>
''' Customer picker for delivery (caller type 0) and corporate (1) bills: the active customers of
''' that type, narrowed by what is typed in the search box (name, mobile or address).
''' XX_Entered_String is the chosen customer's CallerIDNumber, or "" after Exit.
''' </summary>
Public Class Frm_Select_Customer
    Public XX_Entered_String As String = ""
    Dim XX_Caller_Type As Integer
    Dim X_Ds As DataSet

    ''' <summary>
    ''' X_Mobile_No and X_Name, when given, start the search.
    ''' </summary>
    Public Sub New(ByVal X_Caption As String, ByVal X_Caller_Type As Integer, ByVal X_Mobile_No As String, ByVal X_Name As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If X_Caption.Trim <> "" Then Me.Text = X_Caption.Trim
        XX_Caller_Type = X_Caller_Type
        Txt_Search.Text = (X_Mobile_No.Trim & " " & X_Name.Trim).Trim
    End Sub

    Private Sub Frm_Select_Customer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Load_Customers()
        Main.Resize_Form(Me)
        Txt_Search.Focus()
    End Sub

    ''' <summary>
    ''' The active customers of the caller type, narrowed by the search box.
    ''' </summary>
    Private Sub Load_Customers()
        Dim X_Error As String = ""
        If XX_Caller_Type = 1 Then
            X_Ds = GetDataSet(X_Str_Caller_Corporate_List_Active_Only, X_Error, "", True)
        Else
            X_Ds = GetDataSet(X_Str_Caller_LOCAL_List_Active_only, X_Error, "", True)
        End If
        If X_Ds Is Nothing Then Exit Sub
        fg1.DataSource = X_Ds.Tables(0)
        M_Proc_Fg_Beautification(fg1, True)
        fg1.Font = New Font("Arial", 12, FontStyle.Bold)
        fg1.AllowEditing = False
        fg1.Cols(fg1.Cols.IndexOf("FName")).Width = 200
        fg1.Cols(fg1.Cols.IndexOf("CallerID")).Width = 130
        Filter_Customers()
    End Sub

    ''' <summary>
    ''' Keeps the rows whose name, mobile or first address line holds the search text.
    ''' </summary>
    Private Sub Filter_Customers()
        If X_Ds Is Nothing Then Exit Sub
        ' The filter's own marks ([, ], *, %) are left out of the search; quotes are doubled.
        Dim X_Text As String = Txt_Search.Text.Trim.Replace("[", "").Replace("]", "").Replace("*", "").Replace("%", "").Replace("'", "''")
        If X_Text = "" Then
            X_Ds.Tables(0).DefaultView.RowFilter = ""
        Else
            X_Ds.Tables(0).DefaultView.RowFilter = "FName like '%" & X_Text & "%' or CallerID like '%" & X_Text & "%' or Addl1 like '%" & X_Text & "%'"
        End If
        If fg1.Rows.Count > 1 Then fg1.Row = 1
    End Sub

    Private Sub Txt_Search_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Search.TextChanged
        Filter_Customers()
    End Sub

    Private Sub Cmd_MB_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Select.Click
        If fg1.Row < 1 Then Exit Sub
        XX_Entered_String = fg1(fg1.Row, fg1.Cols.IndexOf("CallerIDNumber")).ToString.Trim
        ' Hide keeps the instance, so XX_Entered_String stays readable.
        Me.Hide()
    End Sub

    Private Sub fg1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg1.DoubleClick
        Cmd_MB_Select_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A new customer of the dialog's type (Local, or Corporate for caller type 1) through the
    ''' Customer Master; once saved, the customer's row is chosen as Select chooses it.
    ''' </summary>
    Private Sub Cmd_Mb_Create_Customer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Mb_Create_Customer.Click
        ' Reset before the dialog so a value above 0 afterwards means a customer was just created.
        M_Pass_Created_New_x_CallerIDNumber = 0
        Dim x_form As New Frm_Customer_Master(0, False, False, IIf(XX_Caller_Type = 1, "Corporate", "Local"), "ADD", True, "Customer")
        x_form.ShowDialog()
        x_form.Dispose()
        If M_Pass_Created_New_x_CallerIDNumber = 0 Then Exit Sub
        Txt_Search.Text = ""
        Load_Customers()
        For I As Int32 = 1 To fg1.Rows.Count - 1
            If Val(fg1(I, fg1.Cols.IndexOf("CallerIDNumber")).ToString) = M_Pass_Created_New_x_CallerIDNumber Then
                fg1.Row = I
                Cmd_MB_Select_Click(sender, e)
                Exit For
            End If
        Next
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_MB_Exit.Click
        XX_Entered_String = ""
        Me.Hide()
    End Sub
End Class
