Imports System.Net

Public Class InicioTests

    Private Function PuertoLibre() As Integer
        ' Port 0 lets the system pick an unused port. The listener stops at once, so the test's
        ' HttpListener can take that port.
        Dim Libre As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Libre.Start()
        PuertoLibre = CType(Libre.LocalEndpoint, IPEndPoint).Port
        Libre.Stop()
    End Function

    ''' <summary>
    ''' Answers the next request on the listener with datos.
    ''' </summary>
    Private Function Responder(Servidor As HttpListener, datos As String) As Task
        ' GetContext blocks until one request arrives, so it runs on a task, and waiting on that
        ' task shows the request was served.
        Return Task.Run(Sub()
                            Dim Pedido = Servidor.GetContext()
                            Dim Bytes = Text.Encoding.ASCII.GetBytes(datos)
                            Pedido.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                            Pedido.Response.Close()
                        End Sub)
    End Function

    <Fact>
    Sub DescargarArchivoEscribeLoQueBajaYSinRedDevuelveFalse()
        Dim Puerto = PuertoLibre()
        Using Servidor As New HttpListener
            Servidor.Prefixes.Add("http://127.0.0.1:" & Puerto & "/")
            Servidor.Start()
            Dim Atender = Responder(Servidor, "2.0.0.0")
            Dim Destino = IO.Path.GetTempFileName()
            Assert.True(Descargar_Archivo("http://127.0.0.1:" & Puerto & "/descargas/VersionDsGestionPagos.txt", Destino))
            Assert.Equal("2.0.0.0", IO.File.ReadAllText(Destino))
            Atender.Wait()
        End Using
        ' The listener is disposed by now, so nothing answers on that port and Descargar_Archivo
        ' must return False.
        Assert.False(Descargar_Archivo("http://127.0.0.1:" & Puerto & "/descargas/VersionDsGestionPagos.txt", IO.Path.GetTempFileName()))
    End Sub

    <Fact>
    Sub AvisoMuestraLaVersionNuevaYContinuarLoCierra()
        NumVersionNew = "9.9.9.9"
        Using Aviso As New frmNewVersion
            Aviso.Show()
            Assert.Equal("9.9.9.9", Aviso.lblNumVersion.Text)

            ' The download folder's host is reached through a proxy on this machine. A download
            ' that is not the updater that App.config names is not run, and the notice stays open.
            Dim Puerto = PuertoLibre()
            ' The default proxy is process-wide, so the current one is kept here and restored
            ' afterwards for later requests.
            Dim Proxy = WebRequest.DefaultWebProxy
            Using Servidor As New HttpListener
                ' The + wildcard accepts any host name, since a proxied request still names the
                ' download host.
                Servidor.Prefixes.Add("http://+:" & Puerto & "/")
                Servidor.Start()
                WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Puerto)
                Dim Atender = Responder(Servidor, "OTRO PROGRAMA")
                Aviso.Button1.PerformClick()
                Atender.Wait()
            End Using
            WebRequest.DefaultWebProxy = Proxy
            Assert.False(Aviso.IsDisposed)

            Aviso.cmdContinuar.PerformClick()
            ' Continuar must leave the notice no longer visible.
            Assert.False(Aviso.Visible)
        End Using
    End Sub

End Class
