''' <summary>
''' Main menu form: each menu item opens one screen with ShowDialog, which blocks the menu until
''' that screen closes, and Salir closes the menu itself.
''' </summary>
Public Class frmPrincipal

    Private Sub mnuEnvioEmail_Click(sender As Object, e As EventArgs) Handles mnuEnvioEmail.Click
        Dim Pantalla As New frmEnvioEmail
        Pantalla.ShowDialog()
    End Sub

    Private Sub mnuNominas_Click(sender As Object, e As EventArgs) Handles mnuNominas.Click
        Dim Pantalla As New frmNominas
        Pantalla.ShowDialog()
    End Sub

    Private Sub mnuConfigRecibos_Click(sender As Object, e As EventArgs) Handles mnuConfigRecibos.Click
        Dim Pantalla As New frmConfigRecibos
        Pantalla.ShowDialog()
    End Sub

    Private Sub mnuSalir_Click(sender As Object, e As EventArgs) Handles mnuSalir.Click
        Me.Close()
    End Sub

End Class
