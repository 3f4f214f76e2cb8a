Imports System.Data.Odbc

Module BaseDatos

    ''' <summary>
    ''' Runs a query on the connection string cadena and returns its rows. The values in
    ''' parametros bind in order to the ? marks of the SQL. Any failure returns an empty table and
    ''' its exception is discarded, never rethrown.
    ''' </summary>
    Function HacerQuery(sql As String, cadena As String, ParamArray parametros() As Object) As DataTable
        Dim Tabla As New DataTable
        Try
            Using Conexion As New OdbcConnection(cadena), Comando As New OdbcCommand(sql, Conexion)
                For Each Valor In parametros
                    Comando.Parameters.AddWithValue("", Valor)
                Next
                Conexion.Open()
                Using Adaptador As New OdbcDataAdapter(Comando)
                    Adaptador.Fill(Tabla)
                End Using
            End Using
        Catch ex As Exception
            Return New DataTable
        End Try
        Return Tabla
    End Function

    ''' <summary>
    ''' Runs one statement on the connection string cadena. It returns False when the statement
    ''' ran and True when it failed; the exception is discarded, never rethrown.
    ''' </summary>
    Function NonQuery(sql As String, cadena As String) As Boolean
        Try
            Using Conexion As New OdbcConnection(cadena), Comando As New OdbcCommand(sql, Conexion)
                Conexion.Open()
                Comando.ExecuteNonQuery()
            End Using
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function

End Module
