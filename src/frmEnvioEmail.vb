Imports System.Net.Mail
Imports iTextSharp

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class frmEnvioEmail
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ' The file that the last receipt function wrote; Enviar attaches it to the mail.
    Friend pathpdf As String

    Private Sub frmEnvioEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The payroll list is read through the branch connection, while the format list comes from
        ' the main connection and holds only formats whose Activo equals 1.
        cmbDetNomina.DataSource = HacerQuery("SELECT CODNOM,DESCRIP FROM swnomhmv ORDER BY CODNOM", CadenaConexSucursal)
        cmbDetNomina.DisplayMember = "DESCRIP"
        cmbDetNomina.ValueMember = "CODNOM"
        cmbDetNomina.SelectedValue = 0
        cmbFormato.DataSource = HacerQuery("SELECT CodFormat,Descrip FROM Ds_GestionPago_Format WHERE Activo = ? ORDER BY CodFormat", CadenaConex, 1)
        cmbFormato.DisplayMember = "Descrip"
        cmbFormato.ValueMember = "CodFormat"
        cmbFormato.SelectedValue = 0
    End Sub

    Private Sub cmbDetNomina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDetNomina.SelectionChangeCommitted
        ' Clearing first removes the workers, ticks and Resultado texts left from the payroll
        ' chosen before.
        DataGridView1.Rows.Clear()
        ' Only the workers whose FICHA is linked to the chosen CODNOM in swnommdt are listed,
        ' ordered by FICHA.
        Dim Tabla As DataTable = HacerQuery("SELECT FICHA,CEDULA,NOMBRE,EMAIL,SUELDO FROM swnomtra WHERE FICHA IN (SELECT Ficha FROM swnommdt WHERE CODNOM = ?) ORDER BY FICHA", CadenaConexSucursal, cmbDetNomina.SelectedValue)
        For Each Trabajador As DataRow In Tabla.Rows
            ' Values fill cells 0 to 4 in this order, so FICHA stays in cell 0 for Enviar, while
            ' cell 5 (result) and cell 6 (tick) start empty.
            DataGridView1.Rows.Add(Trabajador("FICHA"), Trabajador("CEDULA"), Trabajador("NOMBRE"), Trabajador("EMAIL"), Trabajador("SUELDO"))
        Next
    End Sub

    ''' <summary>
    ''' Writes the receipt of each ticked worker with the function of the chosen format and mails
    ''' it through the SmtpClient of App.config's mailSettings. Each row's Resultado tells how it
    ''' went; one worker's failure does not stop the others.
    ''' </summary>
    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' The check is on the shown text, so an empty list or a cleared selection stops the run
        ' before any row is touched.
        If cmbDetNomina.Text = "" Or cmbFormato.Text = "" Then
            MessageBox.Show("Debe seleccionar una nómina y un recibo.", "Ds Gestion Pagos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        For Each Fila As DataGridViewRow In DataGridView1.Rows
            ' Cell 6 is the tick column; an empty cell converts to False, so rows never ticked are
            ' skipped.
            If CBool(Fila.Cells(6).Value) Then
                Try
                    ' The worker is read again by FICHA; if no row comes back, Rows(0) throws and
                    ' the Catch writes that message into the row.
                    Dim T As DataRow = HacerQuery("SELECT FICHA,CEDULA,NOMBRE,FECHAINGRESO,SUELDO,CODCARGO,CODDIR,CODBANCOB,CUENTACOB,CODSUC,EMAIL FROM swnomtra WHERE FICHA = ?", CadenaConexSucursal, Fila.Cells(0).Value).Rows(0)
                    Dim FechaIngreso As String = Format(T("FECHAINGRESO"), "dd/MM/yyyy")
                    Dim Generado As Boolean
                    ' Format codes 1, 2 and 3 each have their own receipt function; any other code
                    ' falls to generarPdf, which needs a prepared text file for that FICHA.
                    Select Case cmbFormato.SelectedValue
                        Case 1
                            Generado = FormatoPagoNomina(T("FICHA"), T("CEDULA"), T("NOMBRE"), FechaIngreso, T("SUELDO"), T("CODCARGO"), T("CODDIR"), T("CODBANCOB"), T("CUENTACOB"), T("CODSUC"))
                        Case 2
                            Generado = FormatoPagoVacaciones(T("FICHA"), T("CEDULA"), T("NOMBRE"), FechaIngreso, T("SUELDO"), T("CODCARGO"), T("CODDIR"), T("CODBANCOB"), T("CUENTACOB"), T("CODSUC"))
                        Case 3
                            Generado = FormatoPagoUtilidades(T("FICHA"), T("CEDULA"), T("NOMBRE"), FechaIngreso, T("SUELDO"), T("CODCARGO"), T("CODDIR"), T("CODBANCOB"), T("CUENTACOB"), T("CODSUC"))
                        Case Else
                            Generado = generarPdf(T("FICHA"))
                    End Select
                    If Generado Then
                        ' Using disposes the message and its attachment, which frees the PDF file
                        ' handle before the next worker's receipt is written.
                        Using Correo As New MailMessage, Servidor As New SmtpClient
                            Correo.To.Add(T("EMAIL"))
                            Correo.Subject = cmbFormato.Text
                            Correo.Body = cmbFormato.Text & ": " & cmbDetNomina.Text
                            ' The attachment is whatever file pathpdf names after the receipt
                            ' function above has run.
                            Correo.Attachments.Add(New Attachment(pathpdf))
                            Servidor.Send(Correo)
                        End Using
                        Fila.Cells(5).Value = "Enviado"
                    Else
                        Fila.Cells(5).Value = "Recibo no generado"
                    End If
                Catch ex As Exception
                    ' Errors from the query, the receipt function or Send are caught here, so the
                    ' loop moves on to the next ticked worker.
                    Fila.Cells(5).Value = ex.Message
                End Try
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns white Times Roman text of the given size, bold unless another style is passed.
    ''' </summary>
    Public Function CreateFont(ByVal size As Integer, Optional ByVal style As Integer = iTextSharp.text.Font.BOLD) As iTextSharp.text.Font
        Dim baseColor As BaseColor = New BaseColor(Color.White)
        Dim f As New iTextSharp.text.Font(iTextSharp.text.Font.TIMES_ROMAN, size, style, baseColor)
        Return f
    End Function
    '========generar pdf
    Public Function generarPdf(ByVal ficha As String) As Boolean


        ' Receipts live under Recibos in the working directory; for example, FICHA 0012 gives
        ' Recibos\Recibo_0012.pdf, read from Recibo_0012.txt.
        pathpdf = System.Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + ".pdf"
        Dim rutaTexto As String = System.Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + ".txt"
        ' A missing text file throws here, outside the Try, so the exception reaches the caller's
        ' Catch.
        Dim texto As String = My.Computer.FileSystem.ReadAllText(rutaTexto)


        If texto = "" Then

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

            ' FileMode.Create overwrites an earlier receipt for the same FICHA.
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New IO.FileStream(pathpdf, IO.FileMode.Create))
            doc.Open()


            ' The whole text goes into one paragraph in 11-point Times.
            doc.Add(New Paragraph(texto, iTextSharp.text.FontFactory.GetFont("Times", 11, iTextSharp.text.Font.NORMAL)))

            doc.AddAuthor("Luis Pérez")
            doc.AddCreator("Desarrollos Ejemplo 2015")
            doc.AddKeywords("Saint")
            doc.AddSubject("Ds Gestion Pagos")
            doc.AddTitle("Ds Gestion Pagos Saint")
            doc.AddCreationDate()
            ' Closing the document finishes writing the PDF to disk, so it must come before the
            ' existence check.
            doc.Close()

            If System.IO.File.Exists(pathpdf) Then

                Return True

            Else

                Return False

            End If


        Catch ex As Exception

            ' Any iTextSharp or file error returns False, and Enviar then marks the row "Recibo no
            ' generado".
            Return False


        End Try


    End Function

    ''' <summary>
    ''' Copies the header tick into cell 6 of every grid row, ticking or unticking all workers at
    ''' once.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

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
