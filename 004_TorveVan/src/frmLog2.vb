''' <summary>
''' Hides the form and cancels the close when the user closes it, so the instance and its ListBox1
''' entries persist until Clear All empties them.
''' </summary>
Public Class frmLog2

    Private Sub frmLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click
        ListBox1.Items.Clear()
    End Sub

End Class
