Imports System.Configuration
Imports System.Data.Odbc

Module ModulePrincipal

    ' CadenaConex is the program's own database: payroll types, receipt formats and which
    ' database holds each type's company. CadenaConexSucursal is that company's payroll database.
    Public CadenaConex As String
    Public CadenaConexSucursal As String
    Public NumVersionNew As String

    Sub Main()
        Application.EnableVisualStyles()
        CadenaConex = ConfigurationManager.ConnectionStrings("CadenaConex").ConnectionString
        CadenaConexSucursal = ConfigurationManager.ConnectionStrings("CadenaConexSucursal").ConnectionString
        If BuscarVersion() Then Application.Run(New frmPrincipal)
    End Sub

    ''' <summary>
    ''' Fetches the newest version number from the download folder. When it came and differs from
    ''' the running version, the new-version notice is shown; when it did not come, nothing is.
    ''' Returns False when the notice ended the program to run the updater.
    ''' </summary>
    Function BuscarVersion() As Boolean
        Dim Archivo As String = IO.Path.GetTempFileName()
        If Descargar_Archivo("http://descargas.example/descargas/VersionDsGestionPagos.txt", Archivo) Then
            Dim Version As String = My.Computer.FileSystem.ReadAllText(Archivo).Trim
            If Version <> My.Application.Info.Version.ToString Then
                NumVersionNew = Version
                Dim Aviso As New frmNewVersion
                Aviso.ShowDialog()
                ' Application.Exit, which the notice calls once the updater starts, disposes it;
                ' Continuar only closes it.
                Return Not Aviso.IsDisposed
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Points CadenaConexSucursal at the database that holds the company of the payroll type
    ''' codtip, on the same server and login as CadenaConex.
    ''' </summary>
    Sub ConfiguracionEmpresasBD(codtip As Integer)
        Dim Tabla As DataTable = HacerQuery("SELECT BASEDATOS FROM Ds_GestionPago_Empresa WHERE CODTIP = ?", CadenaConex, codtip)
        If Tabla.Rows.Count > 0 Then
            Dim Cadena As New OdbcConnectionStringBuilder(CadenaConex)
            Cadena("Database") = Tabla.Rows(0).Item("BASEDATOS")
            CadenaConexSucursal = Cadena.ConnectionString
        End If
    End Sub

    ''' <summary>
    ''' Turns the text of a DateTimePicker into 'yyyy-MM-dd', as the SQL's cast('...' As Date) reads it.
    ''' </summary>
    Function FechaMysql(Fecha As String) As String
        Return Format(CDate(Fecha), "yyyy-MM-dd")
    End Function

End Module
