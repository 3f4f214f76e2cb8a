''' <summary>
''' Checks the database screens and helpers against the DatosDePrueba rows: the frmNominas search,
''' saving and reloading a format in frmConfigRecibos, how HacerQuery and NonQuery bind and fail,
''' and switching company databases. xUnit builds a new instance for every test, so the
''' constructor's Conectar resets the shared connection strings each time.
''' </summary>
Public Class BaseDatosTests
    Implements IClassFixture(Of DatosDePrueba)

    Public Sub New()
        Conectar()
    End Sub

    <Fact>
    Sub NominasListaLosTiposYBuscaEntreFechas()
        Using Pantalla As New frmNominas
            Pantalla.Show()
            Assert.Equal(2, Pantalla.cmbNominas.Items.Count)
            Assert.False(Pantalla.cmdBuscar.Enabled)
            Pantalla.cmdBuscar.Enabled = True
            ' Searching before a payroll type is chosen is answered by one message box.
            Assert.Equal({"Ds Gestion Pagos"}, Mensajes(Sub() Pantalla.cmdBuscar.PerformClick()))

            Elegir(Pantalla.cmbNominas, 1)
            Assert.True(Pantalla.cmdBuscar.Enabled)
            ' Payroll 901 is dated 2031-05-10 23:59 and 902 2031-05-12 00:00.
            Pantalla.dtpDesde.Value = #5/10/2031#
            ' Since 901, at 23:59 on the 10th, is found with Hasta also on the 10th, the search
            ' must reach the end of the Hasta day. The next search, on the 11th only, must also
            ' leave out 902, which is dated the 12th.
            Pantalla.dtpHasta.Value = #5/10/2031#
            Pantalla.cmdBuscar.PerformClick()
            Assert.Equal(1, Pantalla.DataGridView1.Rows.Count)
            Dim Fila = Pantalla.DataGridView1.Rows(0)
            ' The code is shown padded to six digits and the dates as day/month/year.
            Assert.Equal({"000901", "NÓMINA DE PRUEBA", "C", "01/05/2031", "15/05/2031", "15/05/2031"}, Fila.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))

            Pantalla.dtpDesde.Value = #5/11/2031#
            Pantalla.dtpHasta.Value = #5/11/2031#
            Pantalla.cmdBuscar.PerformClick()
            Assert.Equal(0, Pantalla.DataGridView1.Rows.Count)
        End Using
    End Sub

    <Fact>
    Sub ConfigRecibosGuardaYVuelveAMostrarElFormato()
        Using Pantalla As New frmConfigRecibos
            Pantalla.Show()
            Elegir(Pantalla.cmbFormato, 91)
            Assert.Equal("CABECERA DE PRUEBA", Pantalla.txtHeader.Text)
            Assert.Equal("PIE DE PRUEBA", Pantalla.txtFooter.Text)
            Assert.True(Pantalla.chkActivo.Checked)

            ' The apostrophe must survive the save and come back unchanged on reload.
            Pantalla.txtHeader.Text = "RECIBO DE O'HIGGINS"
            Pantalla.chkActivo.Checked = False
            Assert.Equal({"DsGestionPagos"}, Mensajes(Sub() Pantalla.btnGuardar.PerformClick()))
            Assert.Equal("", Pantalla.txtHeader.Text)
            Assert.False(Pantalla.btnGuardar.Enabled)

            Elegir(Pantalla.cmbFormato, 91)
            Assert.Equal("RECIBO DE O'HIGGINS", Pantalla.txtHeader.Text)
            Assert.False(Pantalla.chkActivo.Checked)
            Pantalla.cmdLimpiar.PerformClick()
            Assert.Equal("", Pantalla.txtFooter.Text)
            Assert.False(Pantalla.txtHeader.Enabled)
        End Using
    End Sub

    <Fact>
    Sub HacerQueryEnlazaEnOrdenYNonQueryDiceSiFallo()
        ' The ? placeholders are bound in argument order: 2 to CODTIP, then %DOS to DESCRIP.
        Dim Tabla = HacerQuery("SELECT DESCRIP FROM swnomtip WHERE CODTIP = ? AND DESCRIP LIKE ?", CadenaConex, 2, "%DOS")
        Assert.Equal("NÓMINA SEMANAL - EMPRESA DOS", Tabla.Rows(0).Item("DESCRIP"))
        ' A missing table or an unusable driver yields an empty table, not an exception. NonQuery
        ' gives False on success and True on failure.
        Assert.Equal(0, HacerQuery("SELECT DESCRIP FROM no_existe", CadenaConex).Rows.Count)
        Assert.Equal(0, HacerQuery("SELECT 1", "Driver={Ninguno};").Rows.Count)
        Assert.False(NonQuery("UPDATE swnomtip SET DESCRIP = DESCRIP WHERE CODTIP = 2", CadenaConex))
        Assert.True(NonQuery("UPDATE no_existe SET DESCRIP = ''", CadenaConex))
    End Sub

    <Fact>
    Sub ConfiguracionEmpresasBDLlegaALaOtraEmpresa()
        Assert.Equal(0, HacerQuery("SELECT CODNOM FROM swnomhmv WHERE CODNOM = 101", CadenaConexSucursal).Rows.Count)
        ' The same connection variable afterwards reaches a database where payroll 101 exists.
        ConfiguracionEmpresasBD(2)
        Assert.Equal("SEMANA 1 DE ENERO 2026", HacerQuery("SELECT DESCRIP FROM swnomhmv WHERE CODNOM = 101", CadenaConexSucursal).Rows(0).Item(0))
    End Sub

End Class
