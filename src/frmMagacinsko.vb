Public Class frmMagacinsko

    Private Sub frmMagacinsko_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        frmPrijava.ShowDialog()
        If Prijava <> 1 Then Me.Close()
    End Sub

End Class
