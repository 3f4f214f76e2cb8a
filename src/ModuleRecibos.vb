''' <summary>
''' Looks up the text and figures printed on each receipt and spells whole amounts in Spanish words.
''' Every lookup except BuscarFechaNom goes through BuscarValor. HacerQuery returns an empty table
''' on any failure, so a failed query reads the same as a missing row. Most lookups read
''' CadenaConexSucursal when called, so they query whichever company database
''' ConfiguracionEmpresasBD last selected. Num2Text passes the amount to Letras, which recurses
''' through millions, thousands, hundreds and tens.
''' </summary>
Module ModuleRecibos

    ' The lookups that the receipts print. Each returns "" (0 for amounts) when nothing is found.

    Function BuscarEmpresa(codsuc As String) As String
        Return Convert.ToString(BuscarValor("SELECT DESCRIP FROM swnomsuc WHERE CODSUC = ?", CadenaConexSucursal, codsuc))
    End Function

    Function BuscarEmpresaD1(codsuc As String) As String
        Return Convert.ToString(BuscarValor("SELECT DESCRIPD1 FROM swnomsuc WHERE CODSUC = ?", CadenaConexSucursal, codsuc))
    End Function

    Function BuscarCargo(codcargo As String) As String
        Return Convert.ToString(BuscarValor("SELECT DESCRIP FROM swnomcar WHERE CODCARGO = ?", CadenaConexSucursal, codcargo))
    End Function

    Function BuscarDep(coddir As String) As String
        Return Convert.ToString(BuscarValor("SELECT DESCRIP FROM swnomdir WHERE CODDIR = ?", CadenaConexSucursal, coddir))
    End Function

    Function BuscarBan(codban As String) As String
        Return Convert.ToString(BuscarValor("SELECT DESCRIP FROM swnomban WHERE CODBAN = ?", CadenaConexSucursal, codban))
    End Function

    Function BuscarDias(codnom As Object, ficha As String) As Integer
        ' CInt turns Nothing into 0, which is how a missing row becomes 0 days.
        Return CInt(BuscarValor("SELECT DIAS FROM swnomacu WHERE CODNOM = ? AND FICHA = ?", CadenaConexSucursal, codnom, ficha))
    End Function

    Function BuscarDevengado(codnom As Object, ficha As String) As Decimal
        Return CDec(BuscarValor("SELECT DEVENGADO FROM swnomacu WHERE CODNOM = ? AND FICHA = ?", CadenaConexSucursal, codnom, ficha))
    End Function

    ''' <summary>
    ''' The payroll's period as "dd/MM/yyyy al dd/MM/yyyy".
    ''' </summary>
    Function BuscarFechaNom(codnom As Object) As String
        Dim Tabla As DataTable = HacerQuery("SELECT DPERIODO_INI,DPERIODO_FIN FROM swnomhmv WHERE CODNOM = ?", CadenaConexSucursal, codnom)
        If Tabla.Rows.Count = 0 Then Return ""
        Return Format(Tabla.Rows(0).Item("DPERIODO_INI"), "dd/MM/yyyy") & " al " & Format(Tabla.Rows(0).Item("DPERIODO_FIN"), "dd/MM/yyyy")
    End Function

    Function BuscarFechaVacSalida(codnom As Object, ficha As String) As String
        Return Format(BuscarValor("SELECT FSALIDA FROM swnomacu WHERE CODNOM = ? AND FICHA = ?", CadenaConexSucursal, codnom, ficha), "dd/MM/yyyy")
    End Function

    Function BuscarFechaVacFinal(codnom As Object, ficha As String) As String
        Return Format(BuscarValor("SELECT FFINAL FROM swnomacu WHERE CODNOM = ? AND FICHA = ?", CadenaConexSucursal, codnom, ficha), "dd/MM/yyyy")
    End Function

    Function BuscarFechaVacReintegro(codnom As Object, ficha As String) As String
        Return Format(BuscarValor("SELECT FREINTEGRO FROM swnomacu WHERE CODNOM = ? AND FICHA = ?", CadenaConexSucursal, codnom, ficha), "dd/MM/yyyy")
    End Function

    Function BuscarFooter(codformat As Object) As String
        ' Unlike the other lookups, the footer comes from the program's own database, CadenaConex,
        ' keyed by the format code.
        Return Convert.ToString(BuscarValor("SELECT Footer FROM Ds_GestionPago_Format WHERE CodFormat = ?", CadenaConex, codformat))
    End Function

    ''' <summary>
    ''' The first column of the first row, or Nothing when there is no row or it holds NULL.
    ''' </summary>
    Private Function BuscarValor(sql As String, cadena As String, ParamArray parametros() As Object) As Object
        ' parametros is passed on as the array itself, so HacerQuery binds the same values in the
        ' same order.
        Dim Tabla As DataTable = HacerQuery(sql, cadena, parametros)
        If Tabla.Rows.Count = 0 OrElse IsDBNull(Tabla.Rows(0).Item(0)) Then Return Nothing
        Return Tabla.Rows(0).Item(0)
    End Function

    ''' <summary>
    ''' Spanish writes 0 to 29 as single words, so those are looked up here directly. Entry 0 is
    ''' empty, so a zero remainder adds nothing.
    ''' </summary>
    Private ReadOnly Unidades() As String = {"", "UNO", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE",
        "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISÉIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE",
        "VEINTE", "VEINTIUNO", "VEINTIDÓS", "VEINTITRÉS", "VEINTICUATRO", "VEINTICINCO", "VEINTISÉIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Entries 0 to 2 are never read, because Letras only reaches Decenas for 30 to 99.
    ''' </summary>
    Private ReadOnly Decenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private ReadOnly Centenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    ''' <summary>
    ''' The whole amount in Spanish words, upper case, as the receipts print it: 1234 is
    ''' "MIL DOSCIENTOS TREINTA Y CUATRO"; a negative amount starts with "MENOS ".
    ''' </summary>
    Function Num2Text(valor As Integer) As String
        If valor = 0 Then Return "CERO"
        ' Widening to Long before negating keeps Integer.MinValue from overflowing.
        If valor < 0 Then Return "MENOS " & Letras(-CLng(valor), False)
        Return Letras(valor, False)
    End Function

    ' Before MIL and MILLÓN, UNO is said UN and VEINTIUNO VEINTIÚN (apocope).
    Private Function Letras(n As Long, apocope As Boolean) As String
        If n >= 1000000 Then
            ' Trim drops the space left by a zero remainder, so 2000000 gives "DOS MILLONES".
            ' Because the multiplier takes apocope, 21000000 reads "VEINTIÚN MILLONES".
            Return Trim(If(n \ 1000000 = 1, "UN MILLÓN", Letras(n \ 1000000, True) & " MILLONES") & " " & Letras(n Mod 1000000, apocope))
        ElseIf n >= 1000 Then
            ' 1000 alone reads "MIL", not "UN MIL". 31000 gives Letras(31, True) = "TREINTA Y UN"
            ' plus " MIL".
            Return Trim(If(n \ 1000 = 1, "MIL", Letras(n \ 1000, True) & " MIL") & " " & Letras(n Mod 1000, apocope))
        ElseIf n = 100 Then
            ' Exactly 100 is CIEN, while 101 to 199 use CIENTO. Inside the thousands, 100000
            ' becomes "CIEN MIL".
            Return "CIEN"
        ElseIf n > 100 Then
            Return Trim(Centenas(n \ 100) & " " & Letras(n Mod 100, apocope))
        ElseIf n >= 30 Then
            ' The unit after Y keeps the caller's apocope flag, so 41 reads "CUARENTA Y UNO" alone
            ' but "CUARENTA Y UN MIL" in 41000.
            Return Decenas(n \ 10) & If(n Mod 10 > 0, " Y " & Letras(n Mod 10, apocope), "")
        ElseIf apocope And n = 1 Then
            Return "UN"
        ElseIf apocope And n = 21 Then
            Return "VEINTIÚN"
        End If
        ' 0 returns the empty entry here, which is why Num2Text handles zero itself.
        Return Unidades(n)
    End Function

End Module
