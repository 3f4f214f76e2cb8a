Imports System.Configuration
Imports System.Reflection
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the stand-in databases of App.config (stubs/servicios.sh loads them) and
''' the tests' own rows, payrolls 901 and 902 with workers 9001 and 9002 in empresa1 and format 91.
''' </summary>
Public Class DatosDePrueba
    Implements IDisposable

    ''' <summary>
    ''' Borrar runs first, so rows left by an interrupted run are removed before the same keys are
    ''' inserted again. Every insert goes through Ejecutar, so one failed statement stops the
    ''' fixture.
    ''' </summary>
    Public Sub New()
        Conectar()
        Borrar()
        Ejecutar("INSERT INTO Ds_GestionPago_Format VALUES (91, 'FORMATO DE PRUEBA', 'CABECERA DE PRUEBA', 'PIE DE PRUEBA', 1)", CadenaConex)
        Ejecutar("INSERT INTO swnomhmv VALUES (901, 'NÓMINA DE PRUEBA', 'C', '2031-05-01', '2031-05-15', '2031-05-15', '2031-05-10 23:59'), " &
                 "(902, 'OTRA NÓMINA DE PRUEBA', 'C', '2031-05-16', '2031-05-31', '2031-05-31', '2031-05-12 00:00')", CadenaConexSucursal)
        Ejecutar("INSERT INTO swnomtra VALUES ('9001', 'V-90000001', 'PRUEBA UNO', '2020-01-02', 1000, 'C1', 'D1', 'B1', '0101-9001', '01', 'prueba1@empresa1.example'), " &
                 "('9002', 'V-90000002', 'PRUEBA DOS', '2020-01-02', 800, 'C2', 'D2', 'B2', '0102-9002', '01', '')", CadenaConexSucursal)
        ' Lines flagged 'S' are printable and 'N' are not. For 9001 the 'A' amounts add to 500 +
        ' 120 + 30.25 = 650.25 and the one 'D' line is 20, the totals RecibosTests expects. Worker
        ' 9002 gets only a hidden line.
        Ejecutar("INSERT INTO swnommdt VALUES (901, '9001', 'SUELDO DE PRUEBA', 'D', 15, 'A', 500, 'S'), (901, '9001', 'BONO DE PRUEBA', 'M', 120, 'A', 120, 'S'), " &
                 "(901, '9001', 'EXTRA DE PRUEBA', 'H', 2, 'A', 30.25, 'S'), (901, '9001', 'RETENCIÓN DE PRUEBA', 'P', 4, 'D', 20, 'S'), " &
                 "(901, '9001', 'LÍNEA OCULTA', 'M', 1, 'A', 999, 'N'), (901, '9002', 'LÍNEA OCULTA', 'M', 1, 'A', 999, 'N')", CadenaConexSucursal)
        Ejecutar("INSERT INTO swnomacu VALUES (901, '9001', 15, 1000, '2031-05-01', '2031-05-15', '2031-05-16')", CadenaConexSucursal)
    End Sub

    ''' <summary>
    ''' Only the test keys are deleted. The format lives in the CadenaConex database and the payroll
    ''' tables in the CadenaConexSucursal one.
    ''' </summary>
    Private Sub Borrar()
        Ejecutar("DELETE FROM Ds_GestionPago_Format WHERE CodFormat = 91", CadenaConex)
        For Each Tabla In {"swnomhmv", "swnommdt", "swnomacu"}
            Ejecutar("DELETE FROM " & Tabla & " WHERE CODNOM IN (901, 902)", CadenaConexSucursal)
        Next
        Ejecutar("DELETE FROM swnomtra WHERE FICHA IN ('9001', '9002')", CadenaConexSucursal)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Conectar runs again because a test such as ConfiguracionEmpresasBD(2) may have repointed
        ' the shared connection strings, and cleanup must reach the databases the rows went to.
        Conectar()
        Borrar()
    End Sub

End Class

Module Ayudas

    ''' <summary>
    ''' Reads the connection strings as Sub Main does, and makes the Recibos folder.
    ''' </summary>
    Sub Conectar()
        CadenaConex = ConfigurationManager.ConnectionStrings("CadenaConex").ConnectionString
        CadenaConexSucursal = ConfigurationManager.ConnectionStrings("CadenaConexSucursal").ConnectionString
        IO.Directory.CreateDirectory(IO.Path.Combine(Environment.CurrentDirectory, "Recibos"))
    End Sub

    Sub Ejecutar(sql As String, cadena As String)
        ' NonQuery returns True when the statement fails, so a failed statement becomes a failed
        ' assertion whose message is the SQL.
        Assert.False(NonQuery(sql, cadena), sql)
    End Sub

    ''' <summary>
    ''' Chooses an item as a user does, raising SelectionChangeCommitted.
    ''' </summary>
    Sub Elegir(combo As ComboBox, valor As Object)
        combo.SelectedValue = valor
        ' Setting SelectedValue from code does not raise SelectionChangeCommitted, so the
        ' protected raiser is invoked through reflection to run the form's handler.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs accion, closing each message box that it shows; returns their captions.
    ''' </summary>
    Function Mensajes(accion As Action) As List(Of String)
        Dim Vistos As New List(Of String)
        ' A Windows Forms timer ticks through the UI message loop, and a modal box keeps that loop
        ' running while accion is blocked inside it. Each 100 ms tick can therefore close the box
        ' and let accion go on. If no box appears, the list is empty.
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   For Each Mensaje In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                       Vistos.Add(Mensaje.Text)
                                       Mensaje.Close()
                                   Next
                               End Sub
        Reloj.Start()
        accion()
        Reloj.Dispose()
        Return Vistos
    End Function

    ''' <summary>
    ''' The text of a PDF's first page, its strings joined by blanks.
    ''' </summary>
    Function TextoPdf(ruta As String) As String
        Dim Lector As New iTextSharp.text.pdf.PdfReader(IO.File.ReadAllBytes(ruta))
        ' ISO-8859-1 maps every byte to one character, so the raw content stream survives as text.
        ' The regex then takes the literal before each Tj operator, in stream order.
        Dim Contenido As String = Text.Encoding.GetEncoding("ISO-8859-1").GetString(Lector.GetPageContent(1))
        Lector.Close()
        Return String.Join(" ", Regex.Matches(Contenido, "\((.*?)\)Tj").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
    End Function

End Module
