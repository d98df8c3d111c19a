''' <summary>
''' Switches billing to another mode from a billing picker (Frm_Counter_Selection's Mode button):
''' one button per active Mode_Master_Link row, that is each mode and each of its links (a delivery
''' platform, say). A button sets M_Mode_Code_Link and M_Mode_Name_Link and runs that mode's billing;
''' the caller resets the link afterwards.
''' </summary>
Public Class Frm_Select_Mode
    Dim Cmd_MB_Button_Array() As ThinkSoftLib001.ThinkSoftLib001
    Dim XX_Caller_Form As Form

    Public Sub New(ByVal X_Caller_Form As Form)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        XX_Caller_Form = X_Caller_Form
    End Sub

    Private Sub Frm_Select_Mode_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim X_Error As String = ""
        Dim X_Ds As DataSet = GetDataSet_With_Parameters("select Mode_Code_Master,Mode_Code_Link,Mode_Name_Link from Mode_Master_Link where Status=? order by Mode_Code_Master,Order_By,Mode_Code_Link", X_Error, "Yes")
        If X_Ds Is Nothing Then Exit Sub
        Pnl_Main.Controls.Clear()
        ReDim Cmd_MB_Button_Array(X_Ds.Tables(0).Rows.Count)
        For I As Integer = 0 To X_Ds.Tables(0).Rows.Count - 1
            Cmd_MB_Button_Array(I) = New ThinkSoftLib001.ThinkSoftLib001()
            Cmd_MB_Button_Array(I).Width = 140
            Cmd_MB_Button_Array(I).Height = 70
            ' Three to a row.
            Cmd_MB_Button_Array(I).Left = (I Mod 3) * 145
            Cmd_MB_Button_Array(I).Top = (I \ 3) * 75
            Cmd_MB_Button_Array(I).Radius = 10
            Cmd_MB_Button_Array(I).BaseColor = Color.Sienna
            Cmd_MB_Button_Array(I).ForeColor = Color.White
            Cmd_MB_Button_Array(I).Font = New Font("Arial", 12.0F, FontStyle.Bold)
            Cmd_MB_Button_Array(I).TabStop = False
            Cmd_MB_Button_Array(I).Text = X_Ds.Tables(0).Rows(I).Item("Mode_Name_Link").ToString.Trim
            ' Tag: master mode, link code and link name, "|"-separated.
            Cmd_MB_Button_Array(I).Tag = X_Ds.Tables(0).Rows(I).Item("Mode_Code_Master").ToString.Trim & "|" & X_Ds.Tables(0).Rows(I).Item("Mode_Code_Link").ToString.Trim & "|" & X_Ds.Tables(0).Rows(I).Item("Mode_Name_Link").ToString.Trim
            AddHandler Cmd_MB_Button_Array(I).Click, AddressOf Button_Action
            Pnl_Main.Controls.Add(Cmd_MB_Button_Array(I))
        Next
        Resize_Form(Me)
    End Sub

    Private Sub Button_Action(ByVal sender As Object, ByVal e As EventArgs)
        Dim X_Tag() As String = sender.Tag.ToString.Split("|"c)
        M_Mode_Code_Link = CShort(X_Tag(1))
        ' Link 0 is the mode itself, which carries no link name in the caption.
        M_Mode_Name_Link = If(M_Mode_Code_Link = 0, "", X_Tag(2))
        Me.Hide()
        If XX_Caller_Form IsNot Nothing Then XX_Caller_Form.Hide()
        M_Proc_Invoice(CType(CInt(X_Tag(0)), Mode_Type))
        M_Mode_Name_Link = ""
    End Sub

    Private Sub Cmd_MB_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cmd_MB_Cancel.Click
        ' Hide ends the modal ShowDialog without disposing the form.
        Me.Hide()
    End Sub
End Class
