''' <summary>
''' Drives frmEnvioEmail over the DatosDePrueba rows. AbrirEnvio opens the screen and commits a
''' payroll and a format as a user would. Each test then calls one receipt builder, reads the first
''' page of the resulting PDF with TextoPdf and checks its text, and TieneLineasYTotales holds what
''' all three receipt kinds share. Other tests cover Num2Text, lookups with no match, the select-all
''' box and sending mail into a local mail folder.
''' </summary>
Public Class RecibosTests
    Implements IClassFixture(Of DatosDePrueba)

    Public Sub New()
        Conectar()
        ' The served iTextSharp leaves each receipt's FileStream open until it is finalized, and
        ' a receipt for the same ficha in the same second reuses the file name.
        GC.Collect()
        ' Collecting and waiting for finalizers before each test closes those streams, so a test
        ' can rewrite a receipt name that an earlier test left open.
        GC.WaitForPendingFinalizers()
    End Sub

    Private Function AbrirEnvio(codnom As Integer, codformat As Integer) As frmEnvioEmail
        Dim Pantalla As New frmEnvioEmail
        Pantalla.Show()
        ' Both picks go through Elegir, so the committed-selection handlers run and fill the
        ' worker grid that later tests read.
        Elegir(Pantalla.cmbDetNomina, codnom)
        Elegir(Pantalla.cmbFormato, codformat)
        Return Pantalla
    End Function

    ' Worker 9001's printable lines of payroll 901, their totals and net in words.
    Private Sub TieneLineasYTotales(Texto As String)
        For Each Parte In {"COMERCIAL EMPRESA UNO, C.A.", "RIF J-00000001-0", "Cédula y Nombre: V-90000001 - PRUEBA UNO", "Cargo: ANALISTA", "Departamento: ADMINISTRACIÓN",
                           "Cuenta: BANCO UNO - 0101-9001", "SUELDO DE PRUEBA 15.00 Días 500.00", "BONO DE PRUEBA 120.00 120.00", "EXTRA DE PRUEBA 2.00 Sem 30.25",
                           "RETENCIÓN DE PRUEBA 4.00 % 20.00", "650.25 20.00", "Total a Cobrar Bs. 630.25", "*** Son SEISCIENTOS TREINTA CON 25/100 Bolívares ***"}
            Assert.Contains(Parte, Texto)
        Next
        ' The 999 lines flagged as not printable must never reach a receipt.
        Assert.DoesNotContain("OCULTA", Texto)
    End Sub

    <Fact>
    Sub ReciboDeNomina()
        Using Pantalla = AbrirEnvio(901, 1)
            Assert.True(Pantalla.FormatoPagoNomina("9001", "V-90000001", "PRUEBA UNO", "02/01/2020", "1000", "C1", "D1", "B1", "0101-9001", "01"))
            Dim Texto = TextoPdf(Pantalla.pathpdf)
            TieneLineasYTotales(Texto)
            Assert.Contains("RECIBO DE PAGO DE NÓMINA", Texto)
            Assert.Contains("Días: 15 Devengado para calculo: 1,000.00", Texto)
            Assert.Contains("Periodo de Pago del 01/05/2031 al 15/05/2031", Texto)

            ' With no printable line the receipt stops after the headings.
            Pantalla.FormatoPagoNomina("9002", "V-90000002", "PRUEBA DOS", "02/01/2020", "800", "C2", "D2", "B2", "0102-9002", "01")
            Assert.DoesNotContain("Total a Cobrar", TextoPdf(Pantalla.pathpdf))
        End Using
    End Sub

    <Fact>
    Sub ReciboDeVacaciones()
        Using Pantalla = AbrirEnvio(901, 2)
            Assert.True(Pantalla.FormatoPagoVacaciones("9001", "V-90000001", "PRUEBA UNO", "02/01/2020", "1000", "C1", "D1", "B1", "0101-9001", "01"))
            Dim Texto = TextoPdf(Pantalla.pathpdf)
            TieneLineasYTotales(Texto)
            Assert.Contains("Fecha Salida: 01/05/2031 | Fecha Final: 15/05/2031 | Fecha Reintegro: 16/05/2031", Texto)
        End Using
    End Sub

    <Fact>
    Sub ReciboDeUtilidades()
        Using Pantalla = AbrirEnvio(901, 3)
            Assert.True(Pantalla.FormatoPagoUtilidades("9001", "V-90000001", "PRUEBA UNO", "02/01/2020", "1000", "C1", "D1", "B1", "0101-9001", "01"))
            Dim Texto = TextoPdf(Pantalla.pathpdf)
            TieneLineasYTotales(Texto)
            Assert.Contains("RECIBO DE UTILIDADES", Texto)
            Assert.Contains("PARTICIPACIÓN EN LOS BENEFICIOS DEL EJERCICIO.", Texto)
        End Using
    End Sub

    <Fact>
    Sub ReciboDeTexto()
        ' generarPdf turns an existing Recibo_<ficha>.txt in Recibos into the PDF, so that file is
        ' written first into the folder Conectar made.
        IO.File.WriteAllText(IO.Path.Combine(Environment.CurrentDirectory, "Recibos", "Recibo_9001.txt"), "RECIBO EN TEXTO DE PRUEBA UNO")
        Using Pantalla = AbrirEnvio(901, 1)
            Assert.True(Pantalla.generarPdf("9001"))
            Assert.Contains("RECIBO EN TEXTO DE PRUEBA UNO", TextoPdf(Pantalla.pathpdf))
        End Using
    End Sub

    <Theory>
    <InlineData(0, "CERO")>
    <InlineData(7, "SIETE")>
    <InlineData(16, "DIECISÉIS")>
    <InlineData(21, "VEINTIUNO")>
    <InlineData(29, "VEINTINUEVE")>
    <InlineData(45, "CUARENTA Y CINCO")>
    <InlineData(100, "CIEN")>
    <InlineData(101, "CIENTO UNO")>
    <InlineData(500, "QUINIENTOS")>
    <InlineData(1234, "MIL DOSCIENTOS TREINTA Y CUATRO")>
    <InlineData(21000, "VEINTIÚN MIL")>
    <InlineData(131000, "CIENTO TREINTA Y UN MIL")>
    <InlineData(1000000, "UN MILLÓN")>
    <InlineData(2000000, "DOS MILLONES")>
    <InlineData(21001001, "VEINTIÚN MILLONES MIL UNO")>
    <InlineData(-11, "MENOS ONCE")>
    <InlineData(Integer.MaxValue, "DOS MIL CIENTO CUARENTA Y SIETE MILLONES CUATROCIENTOS OCHENTA Y TRES MIL SEISCIENTOS CUARENTA Y SIETE")>
    <InlineData(Integer.MinValue, "MENOS DOS MIL CIENTO CUARENTA Y SIETE MILLONES CUATROCIENTOS OCHENTA Y TRES MIL SEISCIENTOS CUARENTA Y OCHO")>
    Sub Num2TextDiceElMontoEnLetras(Monto As Integer, Letras As String)
        ' The cases cover the short forms before a noun (VEINTIÚN MIL, UN MILLÓN), CIEN against
        ' CIENTO, negatives and both Integer limits. At MinValue, dropping the sign must still
        ' give the full words, not an overflow.
        Assert.Equal(Letras, Num2Text(Monto))
    End Sub

    <Fact>
    Sub BusquedasSinResultadoDevuelvenVacioOCero()
        ' No match gives an empty string, or zero for BuscarDevengado, rather than an exception.
        Assert.Equal("", BuscarEmpresa("ZZ"))
        Assert.Equal("", BuscarFechaNom(0))
        Assert.Equal("", BuscarFechaVacSalida(0, "ZZ"))
        Assert.Equal(0D, BuscarDevengado(0, "ZZ"))
        Assert.Equal("", BuscarFooter(0))
    End Sub

    <Fact>
    Sub MarcarTodosMarcaYDesmarcaCadaTrabajador()
        Using Pantalla = AbrirEnvio(901, 1)
            Assert.Equal({"9001", "9002"}, Pantalla.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(f) CStr(f.Cells(0).Value)))
            Pantalla.CheckBox1.Checked = True
            ' Column 6 holds each worker's check state, which CheckBox1 sets on every row.
            Assert.All(Pantalla.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(f) Assert.Equal(CheckState.Checked, f.Cells(6).Value))
            Pantalla.CheckBox1.Checked = False
            Assert.All(Pantalla.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(f) Assert.Equal(CheckState.Unchecked, f.Cells(6).Value))
        End Using
    End Sub

    <Fact>
    Sub EnviarMandaCadaReciboYAnotaElError()
        ' The mail folder comes from an environment variable with a fallback. Files already in it
        ' are noted so that only the message this send adds is counted.
        Dim Buzon = IO.Path.Combine(If(Environment.GetEnvironmentVariable("RENSATRA_CORREO"), "/tmp/rensatra-correo"), "new")
        Dim Antes = IO.Directory.GetFiles(Buzon)
        Using Pantalla = AbrirEnvio(901, 1)
            Pantalla.CheckBox1.Checked = True
            Pantalla.cmdEnviar.PerformClick()
            Assert.Equal("Enviado", Pantalla.DataGridView1.Rows(0).Cells(5).Value)
            ' Worker 9002 has an empty address, so its status cell must hold error text, neither
            ' Enviado nor nothing.
            Assert.NotEqual("Enviado", Pantalla.DataGridView1.Rows(1).Cells(5).Value)
            Assert.NotNull(Pantalla.DataGridView1.Rows(1).Cells(5).Value)
        End Using
        Dim Nuevo = Assert.Single(IO.Directory.GetFiles(Buzon).Except(Antes))
        Dim Correo = IO.File.ReadAllText(Nuevo)
        Assert.Contains("To: prueba1@empresa1.example", Correo)
        ' The attachment is named after the ficha followed by six digits.
        Assert.Matches("filename=Recibo_9001\d{6}\.pdf", Correo)

        Using Pantalla As New frmEnvioEmail
            Pantalla.Show()
            ' Sending from a fresh screen, with no payroll or format chosen, is answered by one
            ' message box.
            Assert.Equal({"Ds Gestion Pagos"}, Mensajes(Sub() Pantalla.cmdEnviar.PerformClick()))
        End Using
    End Sub

End Class
