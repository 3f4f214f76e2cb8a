Imports System.Net

Public Class InicioTests

    <Fact>
    Sub DescargarArchivoEscribeLoQueBajaYSinRedDevuelveFalse()
        Dim Puerto As Integer
        Dim Libre As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Libre.Start()
        Puerto = CType(Libre.LocalEndpoint, IPEndPoint).Port
        Libre.Stop()
        Using Servidor As New HttpListener
            Servidor.Prefixes.Add("http://127.0.0.1:" & Puerto & "/")
            Servidor.Start()
            Dim Atender = Task.Run(Sub()
                                       Dim Pedido = Servidor.GetContext()
                                       Dim Datos = Text.Encoding.ASCII.GetBytes("2.0.0.0")
                                       Pedido.Response.OutputStream.Write(Datos, 0, Datos.Length)
                                       Pedido.Response.Close()
                                   End Sub)
            Dim Destino = IO.Path.GetTempFileName()
            Assert.True(Descargar_Archivo("http://127.0.0.1:" & Puerto & "/descargas/VersionDsGestionPagos.txt", Destino))
            Assert.Equal("2.0.0.0", IO.File.ReadAllText(Destino))
            Atender.Wait()
        End Using
        Assert.False(Descargar_Archivo("http://127.0.0.1:" & Puerto & "/descargas/VersionDsGestionPagos.txt", IO.Path.GetTempFileName()))
    End Sub

    <Fact>
    Sub AvisoMuestraLaVersionNuevaYContinuarLoCierra()
        NumVersionNew = "9.9.9.9"
        Using Aviso As New frmNewVersion
            Aviso.Show()
            Assert.Equal("9.9.9.9", Aviso.lblNumVersion.Text)
            Aviso.cmdContinuar.PerformClick()
            Assert.False(Aviso.Visible)
        End Using
    End Sub

End Class
