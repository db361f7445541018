Public Class FrmTaskAdd

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close disposes a form opened with Show, but only hides one opened with ShowDialog.
        Close()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
