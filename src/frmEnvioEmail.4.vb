Imports iTextSharp

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class frmEnvioEmail
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    Public Function CreateFont(ByVal size As Integer, Optional ByVal style As Integer = iTextSharp.text.Font.BOLD) As iTextSharp.text.Font
        Dim baseColor As BaseColor = New BaseColor(Color.White)
        Dim f As New iTextSharp.text.Font(iTextSharp.text.Font.FontFamily.TIMES_ROMAN, size, style, baseColor)
        Return f
    End Function
    '========generar pdf
    Public Function generarPdf(ByVal ficha As String) As Boolean


        pathpdf = System.Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + ".pdf"
        Dim d As String = System.Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + ".txt"
        Dim textoRTF As String = My.Computer.FileSystem.ReadAllText(d)


        If textoRTF = "" Then

            MsgBox("Debe introducir el texto a convertir a PDF.", vbExclamation)

            Return False

        End If

        If pathpdf = "" Then

            MsgBox("Debe indicar el fichero PDF destino de la conversión del texto.", vbExclamation)

            Return False

        End If

        Try

            'Cambio a metodo convencional para pasar el rtf a pdf.
            Dim doc As New Document

            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New IO.FileStream(pathpdf, IO.FileMode.Create))
            doc.Open()


            doc.Add(New Paragraph(textoRTF, iTextSharp.text.FontFactory.GetFont("Times", 11, iTextSharp.text.Font.NORMAL)))

            doc.AddAuthor("Luis Pérez")
            doc.AddCreator("Desarrollos Ejemplo 2015")
            doc.AddKeywords("Saint")
            doc.AddSubject("Ds Gestion Pagos")
            doc.AddTitle("Ds Gestion Pagos Saint")
            doc.AddCreationDate()
            doc.Close()

            If System.IO.File.Exists(pathpdf) Then

                Return True

            Else

                Return False

            End If


        Catch ex As Exception

            Return False


        End Try


    End Function

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

        If CheckBox1.Checked = True Then

            If DataGridView1.Rows.Count > 0 Then


                For FilaG1 = 0 To DataGridView1.RowCount - 1

                    DataGridView1.Rows(FilaG1).Cells(6).Value = CheckState.Checked


                Next

            End If
        Else


            If DataGridView1.Rows.Count > 0 Then


                For FilaG1 = 0 To DataGridView1.RowCount - 1
                    DataGridView1.Rows(FilaG1).Cells(6).Value = CheckState.Unchecked
                Next

            End If

        End If

    End Sub

End Class
