''' <summary>
''' Splash shown from Sub main while the main screen loads; Frm_Main_Entry disposes it once its
''' loading is done.
''' </summary>
Public Class Frm_StartUp_Form
    Private Sub Frm_StartUp_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_Title.Text = M_MsgBox_Title
        lbl_Station.Text = M_FI_StationMaster.StationName
    End Sub

    Private Sub Frm_StartUp_Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Paints at once; the main screen's loading holds the message loop until it is done.
        Me.Refresh()
    End Sub
End Class
