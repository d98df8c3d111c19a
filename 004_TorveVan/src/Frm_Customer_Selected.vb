''' <summary>
''' Shows the customer already on a bill and asks what to do with it, in the shape of
''' Frm_PAX_OR_Customer_Selection. X_Selected_Action is "Change", "Remove", or "" after Exit.
''' </summary>
Public Class Frm_Customer_Selected
    Public X_Selected_Action As String = ""
    Dim XX_CustomerID As Long = 0

    ''' <summary>
    ''' X_Change_Allowed False leaves only Exit. X_Left and X_Top place the form; 0, 0 centres it.
    ''' </summary>
    Public Sub New(ByVal X_CustomerID As Long, ByVal X_Change_Allowed As Boolean, ByVal X_Left As Integer, ByVal X_Top As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_CustomerID = X_CustomerID
        Cmd_MB_Change.Enabled = X_Change_Allowed
        Cmd_MB_Remove.Enabled = X_Change_Allowed
        If X_Left <> 0 Or X_Top <> 0 Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(X_Left, X_Top)
        End If
    End Sub

    Private Sub Frm_Customer_Selected_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select FName,LName,CallerID,Addl1,City from FI_Caller_Master where CallerIDNumber=?", X_Error, XX_CustomerID)
        lbl_Customer.Text = "Customer : " & XX_CustomerID
        If X_Ds IsNot Nothing Then
            If X_Ds.Tables(0).Rows.Count > 0 Then
                With X_Ds.Tables(0).Rows(0)
                    lbl_Customer.Text = (.Item("FName").ToString.Trim & " " & .Item("LName").ToString.Trim).Trim & vbNewLine & _
                        "Mobile : " & .Item("CallerID").ToString.Trim & vbNewLine & _
                        (.Item("Addl1").ToString.Trim & " " & .Item("City").ToString.Trim).Trim
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The buttons hide the form so the caller can read X_Selected_Action.
    ''' </summary>
    Private Sub Cmd_MB_Change_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Change.Click
        X_Selected_Action = "Change"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Remove.Click
        X_Selected_Action = "Remove"
        Me.Hide()
    End Sub

    Private Sub Cmd_MB_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Exit.Click
        X_Selected_Action = ""
        Me.Hide()
    End Sub
End Class
