''' <summary>
''' Downloads a URL to a local file, returning True on success and False instead of throwing.
''' </summary>
Module ModuleInternet

    Function Descargar_Archivo(Url As String, Path_Destino As String) As Boolean
        Try
            Dim Client As New Net.WebClient
            Client.DownloadFile(Url, Path_Destino)
            Return True
        Catch ex As Exception
            ' Every exception from creating the client or downloading ends here, so callers see
            ' only False.
            Return False
        End Try

    End Function

End Module
