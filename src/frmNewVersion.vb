''' <summary>
''' Tells the user a newer version exists and offers three ways forward: open the download link in
''' the browser, continue with the current program, or download the updater, verify it and run it.
''' On load it shows the version held in NumVersionNew. Installing downloads the updater through
''' Descargar_Archivo and compares its SHA-256 with an App.config value. It launches the file and
''' exits the application only when both steps succeed.
''' </summary>
Public Class frmNewVersion

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs)


        End

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        LinkLabel1.LinkVisited = True

        'Aquí va su direccion de la pagina de descarga de la version.
        System.Diagnostics.Process.Start("http://descargas.example/descargas/ActualizadorDsGestionPagos.exe")
    End Sub

    Private Sub frmNewVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' NumVersionNew must already be set before the form loads.
        lblNumVersion.Text = NumVersionNew
    End Sub

    Private Sub cmdContinuar_Click(sender As Object, e As EventArgs) Handles cmdContinuar.Click

        ' Closes only this form, so the program keeps running on its current version.
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Cursor.Current = Cursors.WaitCursor

        Dim Carpeta As String
        ' This is the process working directory, which need not be the executable's folder.
        Carpeta = System.Environment.CurrentDirectory() & "\"

        Dim Descargado As Boolean = Descargar_Archivo("http://descargas.example/descargas/ActualizadorDsGestionPagos.exe", Carpeta + "ActualizadorDsGestionPagos.exe")

        If Descargado Then

            ' Only the updater whose SHA-256 App.config names is run; any other download is not.
            If System.IO.File.Exists(Carpeta + "ActualizadorDsGestionPagos.exe") = True AndAlso
                String.Equals(BitConverter.ToString(Security.Cryptography.SHA256.Create().ComputeHash(IO.File.ReadAllBytes(Carpeta + "ActualizadorDsGestionPagos.exe"))).Replace("-", ""),
                              Configuration.ConfigurationManager.AppSettings("HashActualizador"), StringComparison.OrdinalIgnoreCase) Then

                System.Diagnostics.Process.Start(Carpeta + "ActualizadorDsGestionPagos.exe")

                Application.Exit()

            End If

        End If

        ' Reached when the download fails or the hash does not match, so the form stays open.
        Cursor.Current = Cursors.Default

    End Sub


End Class
