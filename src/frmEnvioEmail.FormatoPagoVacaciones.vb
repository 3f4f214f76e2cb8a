' Builds a landscape, letter-size PDF receipt for one employee's vacation payment and writes it to
' the Recibos folder under the current directory. The function stacks full-width iTextSharp tables
' in order: the issue date, the company name and note looked up by branch code, the format title,
' the employee details resolved through lookup helpers, and the vacation dates for the payroll
' selected in cmbDetNomina. It then queries that payroll's assignment and deduction lines for the
' given ficha through HacerQuery. It prints those lines with totals, the net amount in words via
' Num2Text, a footer and a signature block. The document must be opened before any Add and closed
' at the end, which completes the file.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class frmEnvioEmail
    Inherits Form

    ''' <summary>
    ''' All inputs arrive as strings. The codes are passed to lookup helpers that return display
    ''' text, and sueldo goes to FormatNumber, so it must be numeric text or the call throws.
    ''' </summary>
    Public Function FormatoPagoVacaciones(ficha As String, cedula As String, nombre As String, fechaingreso As String, sueldo As String, codcargo As String, coddir As String, codbancob As String, cuentacob As String, codsuc As String) As Boolean

        ' The path is stored in the form-level pathpdf field, not returned. The name joins ficha
        ' with the current time as HHmmss, so ficha "0042" at 14:05:09 gives
        ' Recibo_0042140509.pdf. Two runs for the same ficha within one second target the same
        ' file, and FileMode.Create overwrites it. The Recibos folder must already exist, because
        ' FileStream does not create directories.
        pathpdf = Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + Format(Now, "HHmmss") + ".pdf"
        Dim documento As New Document(PageSize.LETTER)
        ' Rotate swaps the letter page's width and height, so every table below is laid out on a
        ' landscape page.
        documento.SetPageSize(documento.PageSize.Rotate())
        documento.AddAuthor("Pedro Gómez")
        documento.AddCreator("Pedro Gómez")
        documento.AddCreationDate()
        documento.AddTitle("Ds Gestion de Pagos")
        documento.AddSubject("Ds Gestion de Pagos")
        documento.AddKeywords("saint")
        ' GetInstance binds the writer to the document and opens the output stream, so the file is
        ' created on disk at this point, before any content exists.
        Dim PDFWriter As PdfWriter = PdfWriter.GetInstance(documento, New FileStream(pathpdf, FileMode.Create))
        PDFWriter.ViewerPreferences = PdfWriter.PageModeUseThumbs
        PDFWriter.ViewerPreferences = PdfWriter.PageLayoutTwoColumnLeft

        ' Content can only be added after Open. Every documento.Add below depends on this call
        ' coming first.
        documento.Open()
        ' This single font variable is reassigned before each block. Each cell takes whatever font
        ' is current when its Paragraph is built, so moving a reassignment changes the look of
        ' every cell built after it.
        Dim fuente As iTextSharp.text.Font = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.NORMAL))

        ' A one-column table at 100% width with a borderless cell acts as a full-width text line.
        ' The same pattern is repeated for each header line below.
        Dim tableheader = New PdfPTable(1)
        tableheader.WidthPercentage = 100
        Dim cellheadertitle = New PdfPCell(New Paragraph("Emitido el " + Format(Now, "dd/MM/yyyy"), fuente))
        cellheadertitle.HorizontalAlignment = Element.ALIGN_RIGHT
        cellheadertitle.VerticalAlignment = 1
        cellheadertitle.Border = 0
        tableheader.addcell(cellheadertitle)
        documento.Add(tableheader)

        ' Both the company name and the italic note below it come from the branch code codsuc, not
        ' from the employee.
        Dim nombreempresa As String = BuscarEmpresa(codsuc)
        Dim titulo1 = New PdfPTable(1)
        titulo1.WidthPercentage = 100
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 12, iTextSharp.text.Font.BOLD))
        Dim titulo1_1 = New PdfPCell(New Paragraph(nombreempresa, fuente))
        titulo1_1.HorizontalAlignment = Element.ALIGN_LEFT
        titulo1_1.VerticalAlignment = 1
        titulo1_1.Border = 0
        titulo1.addcell(titulo1_1)
        documento.Add(titulo1)

        Dim titulo1_nota = New PdfPTable(1)
        titulo1_nota.WidthPercentage = 100
        Dim nombreempresanota As String = BuscarEmpresaD1(codsuc)
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 7, iTextSharp.text.Font.ITALIC))
        Dim titulo1_2 = New PdfPCell(New Paragraph(nombreempresanota, fuente))
        titulo1_2.HorizontalAlignment = Element.ALIGN_LEFT
        titulo1_2.VerticalAlignment = 1
        titulo1_2.Border = 0
        titulo1_nota.addcell(titulo1_2)
        documento.Add(titulo1_nota)

        Dim titulo2 = New PdfPTable(1)
        titulo2.WidthPercentage = 100
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 12, iTextSharp.text.Font.BOLD))
        ' The title is the visible text of the cmbFormato selection. The footer near the end
        ' instead uses its SelectedValue.
        Dim titulo2_1 = New PdfPCell(New Paragraph(cmbFormato.Text, fuente))
        titulo2_1.HorizontalAlignment = Element.ALIGN_CENTER
        titulo2_1.VerticalAlignment = 1
        titulo2_1.Border = 0
        titulo2.addcell(titulo2_1)
        documento.Add(titulo2)

        ' A single one-column table holds six employee lines that share the 10pt italic font. It
        ' is added to the document only after the last of them.
        Dim titulo3 = New PdfPTable(1)
        titulo3.WidthPercentage = 100
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.ITALIC))
        Dim titulo3_1 = New PdfPCell(New Paragraph("Cédula y Nombre: " + cedula + " - " + nombre, fuente))
        titulo3_1.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_1.VerticalAlignment = 1
        titulo3_1.Border = 0
        titulo3.addcell(titulo3_1)

        Dim titulo3_2 = New PdfPCell(New Paragraph("F. Ingreso: " + fechaingreso, fuente))
        titulo3_2.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_2.VerticalAlignment = 1
        titulo3_2.Border = 0
        titulo3.addcell(titulo3_2)

        Dim nombrecargo As String = BuscarCargo(codcargo)
        Dim titulo3_3 = New PdfPCell(New Paragraph("Cargo: " + nombrecargo, fuente))
        titulo3_3.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_3.VerticalAlignment = 1
        titulo3_3.Border = 0
        titulo3.addcell(titulo3_3)

        Dim nombredep As String = BuscarDep(coddir)
        Dim titulo3_4 = New PdfPCell(New Paragraph("Departamento: " + nombredep, fuente))
        titulo3_4.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_4.VerticalAlignment = 1
        titulo3_4.Border = 0
        titulo3.addcell(titulo3_4)

        Dim nombrebancob As String = BuscarBan(codbancob)
        Dim titulo3_5 = New PdfPCell(New Paragraph("Cuenta: " + nombrebancob + " - " + cuentacob, fuente))
        titulo3_5.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_5.VerticalAlignment = 1
        titulo3_5.Border = 0
        titulo3.addcell(titulo3_5)

        ' FormatNumber renders the salary with two decimals and digit grouping from the current
        ' culture.
        Dim titulo3_6 = New PdfPCell(New Paragraph("Salario Mensual Actual: " + FormatNumber(sueldo, 2) + " Bs.", fuente))
        titulo3_6.HorizontalAlignment = Element.ALIGN_LEFT
        titulo3_6.VerticalAlignment = 1
        titulo3_6.Border = 0
        titulo3.addcell(titulo3_6)

        documento.Add(titulo3)

        ' All three date lookups use the same pair: the selected payroll code and the ficha. The
        ' dates therefore describe the vacation period of this payroll run.
        Dim FechaSalida As String = BuscarFechaVacSalida(cmbDetNomina.SelectedValue, ficha)
        Dim FechaFinal As String = BuscarFechaVacFinal(cmbDetNomina.SelectedValue, ficha)
        Dim FechaReintegro As String = BuscarFechaVacReintegro(cmbDetNomina.SelectedValue, ficha)

        Dim cabecerafechas = New PdfPTable(1)
        cabecerafechas.WidthPercentage = 100
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.BOLD))
        Dim cellcabecera = New PdfPCell(New Paragraph("Fecha Salida: " + FechaSalida + " | Fecha Final: " + FechaFinal + " | Fecha Reintegro: " + FechaReintegro + "", fuente))
        cellcabecera.HorizontalAlignment = Element.ALIGN_RIGHT
        cellcabecera.VerticalAlignment = 1
        cellcabecera.Border = 0
        cabecerafechas.addcell(cellcabecera)
        documento.Add(cabecerafechas)

        'Cuerpo de la nomina
        Dim tablebodyEncabezado = New PdfPTable(4)
        tablebodyEncabezado.WidthPercentage = 100
        ' Widths are relative, so 50/20/15/15 gives the description half the row. The detail,
        ' subtotal and total tables reuse the same array so that their columns line up under this
        ' header, even though they are separate tables.
        Dim widthsEncabezado() As Single = New Single() {50, 20, 15, 15}
        tablebodyEncabezado.setWidths(widthsEncabezado)
        fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.BOLD))
        Dim cellencabezadodesc = New PdfPCell(New Paragraph("Descripción", fuente))
        Dim cellencabezadoref = New PdfPCell(New Paragraph("Ref", fuente))
        Dim cellencabezadoasig = New PdfPCell(New Paragraph("Asig Bs.", fuente))
        Dim cellencabezadoded = New PdfPCell(New Paragraph("Ded Bs.", fuente))
        cellencabezadodesc.HorizontalAlignment = Element.ALIGN_LEFT
        cellencabezadodesc.VerticalAlignment = 1
        cellencabezadoref.HorizontalAlignment = Element.ALIGN_LEFT
        cellencabezadoref.VerticalAlignment = 1
        cellencabezadoasig.HorizontalAlignment = Element.ALIGN_RIGHT
        cellencabezadoasig.VerticalAlignment = 1
        cellencabezadoded.HorizontalAlignment = Element.ALIGN_RIGHT
        cellencabezadoded.VerticalAlignment = 1
        cellencabezadodesc.Border = 0
        cellencabezadoref.Border = 0
        cellencabezadoasig.Border = 0
        cellencabezadoded.Border = 0
        cellencabezadodesc.backgroundcolor = BaseColor.LightGray
        cellencabezadoref.backgroundcolor = BaseColor.LightGray
        cellencabezadoasig.backgroundcolor = BaseColor.LightGray
        cellencabezadoded.backgroundcolor = BaseColor.LightGray

        tablebodyEncabezado.addcell(cellencabezadodesc)
        tablebodyEncabezado.addcell(cellencabezadoref)
        tablebodyEncabezado.addcell(cellencabezadoasig)
        tablebodyEncabezado.addcell(cellencabezadoded)


        ' The header is added on its own, so the column titles appear even when the query below
        ' returns no rows.
        documento.Add(tablebodyEncabezado)

        Dim consulta As String = ""
        ' Ref formats VALOR by UNIDAD: 'M' shows it plain, 'D' appends "Días", 'P' appends "%",
        ' and any other unit appends "Sem". MONTO is split by TIPCON into Asignacion or Deduccion,
        ' so each row carries a nonzero amount in at most one of them. Only lines flagged
        ' IMPDET='S' are included. Ordering by TIPCON lists all 'A' rows before the 'D' rows.
        ' Single quotes in both values are doubled before concatenation.
        consulta = "SELECT DESCRIP,IIF(UNIDAD='M',cast(VALOR as varchar(50)),IIF(UNIDAD='D',CONCAT(VALOR ,' ', 'Días'),IIF(UNIDAD='P',CONCAT(VALOR ,' ', '%'), CONCAT(VALOR ,' ', 'Sem') ))) as Ref, IIF(TIPCON='A',MONTO,0)  AS Asignacion, IIF(TIPCON='D',MONTO,0) AS Deduccion FROM swnommdt WHERE  CODNOM = '" & Replace(CStr(cmbDetNomina.SelectedValue), "'", "''") & "' AND " &
                   "Ficha = '" & Replace(ficha, "'", "''") & "' AND TIPCON IN ('A','D') AND IMPDET='S' ORDER BY TIPCON ASC "
        Dim DrTable As New DataTable
        ' The query runs against the branch connection string CadenaConexSucursal.
        DrTable = HacerQuery(consulta, CadenaConexSucursal)


        'Cuerpo de la nomina
        If DrTable.Rows.Count > 0 Then
            ' This block is reached only when rows exist. With no rows, the detail lines, totals,
            ' amount in words, footer and signature are all skipped. The PDF is still closed with
            ' just the header and the function still returns True.
            Dim tablebodyTitulo = New PdfPTable(4)
            tablebodyTitulo.WidthPercentage = 100
            Dim widthsTitulo() As Single = New Single() {50, 20, 15, 15}
            tablebodyTitulo.setWidths(widthsTitulo)
            Dim totalAsignaciones As Decimal = 0
            Dim totalDeducciones As Decimal = 0
            For i As Integer = 0 To DrTable.Rows.Count - 1

                ' Each amount is made positive and then rounded to two decimals through
                ' FormatNumber, whose string is converted back to Decimal. For example, -125.456
                ' becomes 125.456, then "125.46", then 125.46. The other column of the row is 0
                ' and contributes nothing.
                Dim asig As Decimal = FormatNumber(IIf(DrTable.Rows(i)("Asignacion") < 0, DrTable.Rows(i)("Asignacion") * -1, DrTable.Rows(i)("Asignacion")), 2)
                Dim deduc As Decimal = FormatNumber(IIf(DrTable.Rows(i)("Deduccion") < 0, DrTable.Rows(i)("Deduccion") * -1, DrTable.Rows(i)("Deduccion")), 2)

                ' The totals accumulate these rounded absolute values, so deductions always add to
                ' totalDeducciones as positive numbers, whatever sign the database stores.
                totalAsignaciones = totalAsignaciones + asig
                totalDeducciones = totalDeducciones + deduc

                fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.BOLD))

                Dim celldescrip = New PdfPCell(New Paragraph(DrTable.Rows(i)("DESCRIP"), fuente))
                Dim cellref = New PdfPCell(New Paragraph(DrTable.Rows(i)("Ref"), fuente))
                ' A zero shows as an empty cell, so each line shows its amount only under its own
                ' column. A nonzero amount is printed as its absolute stored value without
                ' two-decimal formatting. IIf evaluates both branches before choosing one.
                Dim cellasig = New PdfPCell(New Paragraph(IIf(DrTable.Rows(i)("Asignacion") = 0, "", IIf(DrTable.Rows(i)("Asignacion") < 0, DrTable.Rows(i)("Asignacion") * -1, DrTable.Rows(i)("Asignacion"))), fuente))
                Dim cellded = New PdfPCell(New Paragraph(IIf(DrTable.Rows(i)("Deduccion") = 0, "", IIf(DrTable.Rows(i)("Deduccion") < 0, DrTable.Rows(i)("Deduccion") * -1, DrTable.Rows(i)("Deduccion"))), fuente))


                celldescrip.HorizontalAlignment = Element.ALIGN_LEFT
                celldescrip.VerticalAlignment = 1
                cellref.HorizontalAlignment = Element.ALIGN_LEFT
                cellref.VerticalAlignment = 1
                cellasig.HorizontalAlignment = Element.ALIGN_RIGHT
                cellasig.VerticalAlignment = 1
                cellded.HorizontalAlignment = Element.ALIGN_RIGHT
                cellded.VerticalAlignment = 1

                celldescrip.Border = 0
                cellref.Border = 0
                cellasig.Border = 0
                cellded.Border = 0

                celldescrip.backgroundcolor = BaseColor.WHITE
                cellref.backgroundcolor = BaseColor.WHITE
                cellasig.backgroundcolor = BaseColor.WHITE
                cellded.backgroundcolor = BaseColor.WHITE

                tablebodyTitulo.addcell(celldescrip)
                tablebodyTitulo.addcell(cellref)
                tablebodyTitulo.addcell(cellasig)
                tablebodyTitulo.addcell(cellded)

            Next
            ' All detail cells go into one table that is added after the loop. Every fourth cell
            ' starts a new row, in the order description, ref, assignment, deduction.
            documento.Add(tablebodyTitulo)

            ' The net total is assignments minus deductions. It is split for the words line: for
            ' 1234.56, Int gives 1234, the remainder 0.56 formats as "0.56", and Right keeps "56",
            ' giving "Son <words> CON 56/100". Int floors, so -10.25 gives -11 with remainder
            ' 0.75, which shows as "75".
            Dim vartotal As Double = totalAsignaciones - totalDeducciones
            Dim entero As Integer = Int(vartotal)
            Dim deci As Double = vartotal - entero
            Dim cent As String = Format(deci, "0.00")
            Dim textNumeros As String = "*** Son " & Num2Text(entero) & " CON " & Strings.Right(cent, 2) & "/100 Bolívares *** "

            ' In the subtotal row, a blank cell spans the description and ref columns. The two
            ' totals then sit under the Asig and Ded columns.
            Dim tableSeparador = New PdfPTable(4)
            tableSeparador.WidthPercentage = 100
            Dim widthsSeparador() As Single = New Single() {50, 20, 15, 15}
            tableSeparador.setWidths(widthsSeparador)
            fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 9, iTextSharp.text.Font.BOLD))
            Dim cellseparador = New PdfPCell(New Paragraph("", fuente))
            Dim cellseparadorAsignaciones = New PdfPCell(New Paragraph(FormatNumber(totalAsignaciones, 2), fuente))
            Dim cellseparadorDeduciones = New PdfPCell(New Paragraph(FormatNumber(totalDeducciones, 2), fuente))
            cellseparador.colspan = 2
            cellseparador.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparador.VerticalAlignment = 1
            cellseparadorAsignaciones.HorizontalAlignment = Element.ALIGN_RIGHT
            cellseparadorAsignaciones.VerticalAlignment = 1
            cellseparadorDeduciones.HorizontalAlignment = Element.ALIGN_RIGHT
            cellseparadorDeduciones.VerticalAlignment = 1
            cellseparador.Border = 0
            cellseparadorAsignaciones.Border = 0
            cellseparadorDeduciones.Border = 0
            cellseparador.backgroundcolor = BaseColor.LightGray
            cellseparadorAsignaciones.backgroundcolor = BaseColor.LightGray
            cellseparadorDeduciones.backgroundcolor = BaseColor.LightGray
            tableSeparador.addcell(cellseparador)
            tableSeparador.addcell(cellseparadorAsignaciones)
            tableSeparador.addcell(cellseparadorDeduciones)

            documento.Add(tableSeparador)

            ' The first row of this table is a blank cell (1 column), then the label (2 columns),
            ' then the net value (1 column) on cyan, which fills all four columns. Every later
            ' cell spans 4 and takes a full row.
            Dim tableSeparadorTotal = New PdfPTable(4)
            tableSeparadorTotal.WidthPercentage = 100
            Dim widthsSeparadorTotal() As Single = New Single() {50, 20, 15, 15}
            tableSeparadorTotal.setWidths(widthsSeparadorTotal)
            fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.BOLD))
            Dim cellseparadorblanco = New PdfPCell(New Paragraph("", fuente))
            Dim cellseparadorTotal = New PdfPCell(New Paragraph("Total a Cobrar Bs.", fuente))
            Dim cellseparadorTotalValor = New PdfPCell(New Paragraph(FormatNumber(vartotal, 2), fuente))
            cellseparadorTotal.colspan = 2

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorTotal.HorizontalAlignment = Element.ALIGN_RIGHT
            cellseparadorTotal.VerticalAlignment = 1
            cellseparadorTotalValor.HorizontalAlignment = Element.ALIGN_RIGHT
            cellseparadorTotalValor.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorTotal.Border = 0
            cellseparadorTotalValor.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE
            cellseparadorTotal.backgroundcolor = BaseColor.WHITE
            cellseparadorTotalValor.backgroundcolor = BaseColor.CYAN
            tableSeparadorTotal.addcell(cellseparadorblanco)
            tableSeparadorTotal.addcell(cellseparadorTotal)
            tableSeparadorTotal.addcell(cellseparadorTotalValor)


            fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.ITALIC))
            ' The same variable is reused for new cells. Each one is fully configured and added
            ' before the variable is reassigned, so earlier rows keep their own settings.
            cellseparadorblanco = New PdfPCell(New Paragraph(textNumeros, fuente))
            cellseparadorblanco.colspan = 4

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE

            tableSeparadorTotal.addcell(cellseparadorblanco)

            ' The footer text is chosen by the selected format's SelectedValue and printed
            ' justified across the full width.
            Dim footerNomina As String = BuscarFooter(cmbFormato.SelectedValue)

            fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 7, iTextSharp.text.Font.NORMAL))
            cellseparadorblanco = New PdfPCell(New Paragraph(footerNomina, fuente))
            cellseparadorblanco.colspan = 4

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE

            tableSeparadorTotal.addcell(cellseparadorblanco)

            ' This 9pt font is shared by the three signature-block rows below: the acknowledgement
            ' line, the signature line, and the employee's cédula and name.
            fuente = New iTextSharp.text.Font(FontFactory.GetFont("Courier", 9, iTextSharp.text.Font.NORMAL))
            cellseparadorblanco = New PdfPCell(New Paragraph("RECIBI CONFORME", fuente))
            cellseparadorblanco.colspan = 4

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE

            tableSeparadorTotal.addcell(cellseparadorblanco)

            cellseparadorblanco = New PdfPCell(New Paragraph("FIRMA:________________________________", fuente))
            cellseparadorblanco.colspan = 4

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE

            tableSeparadorTotal.addcell(cellseparadorblanco)

            cellseparadorblanco = New PdfPCell(New Paragraph(cedula + " - " + nombre, fuente))
            cellseparadorblanco.colspan = 4

            cellseparadorblanco.HorizontalAlignment = Element.ALIGN_LEFT
            cellseparadorblanco.VerticalAlignment = 1
            cellseparadorblanco.Border = 0
            cellseparadorblanco.backgroundcolor = BaseColor.WHITE

            tableSeparadorTotal.addcell(cellseparadorblanco)

            ' The totals, words, footer and signature rows all belong to one table, so they are
            ' added together in a single call.
            documento.Add(tableSeparadorTotal)

        End If
        ' Close completes the PDF and releases the file. It runs whether or not detail rows were
        ' found.
        documento.Close()


        ' There is no path that returns False. Errors from the lookups, the query or file creation
        ' surface as exceptions instead.
        Return True
    End Function

End Class
