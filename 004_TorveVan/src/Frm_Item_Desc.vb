' Shows an item description in a dialog that closes only once the text is non-blank, and can
' launch osk.exe from the application folder. Every message goes through MsgBoxThinkSoft, shown
' modally and then disposed.
Imports System.Windows.Forms
Public Class Frm_Item_Desc
    Public Sub New(ByVal X_Item_CD As String, ByVal X_Item_Desc As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' X_Item_Desc must not be Nothing, since Trim is called on it.
        Txt_Item_Desc.Text = X_Item_Desc.Trim()

    End Sub
    Private Sub Frm_Item_Desc_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub Cmd_MN_Ok_Click(sender As Object, e As EventArgs) Handles Cmd_MN_Ok.Click
        ' Whitespace-only text counts as empty, so the form stays open after the message.
        If Txt_Item_Desc.Text.Trim() = "" Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please Enter Item Description.......!", "", True, MsgBoxStyle.OkOnly, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Cmd_OSK_Click(sender As Object, e As EventArgs) Handles Cmd_OSK.Click
        ' Only the application directory is checked; no other path is tried.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\osk.exe") = False Then
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, "Please copy osk.exe file in application Directory.....!", "", True, MsgBoxStyle.OkOnly, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
            Exit Sub
        End If

        ' Start failures become a message instead of escaping the click handler.
        Try
            Dim P As New Process()
            P.StartInfo.FileName = My.Application.Info.DirectoryPath + "\osk.exe"
            P.Start()
        Catch ex As Exception
            Dim MsgBoxThinkSoft As New MsgBoxThinkSoft(General_Variables.M_MsgBox_Title, ex.Message.Trim(), "", True, MsgBoxStyle.OkOnly, True)
            MsgBoxThinkSoft.ShowDialog()
            MsgBoxThinkSoft.Dispose()
        End Try
    End Sub
End Class
