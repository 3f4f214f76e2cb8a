' Builds a landscape letter-size PDF payment receipt for one employee and writes it to a
' timestamped file under the Recibos folder of the current directory, leaving that path in the
' form's pathpdf field. The header combines lookups (company, address, position, department, bank)
' with the format and payroll chosen in the form's combo boxes. Detail rows come from swnommdt for
' the selected payroll and employee. They are laid out in a four-column table and summed into
' assignment, deduction and net totals, and the net is also spelled out in words through Num2Text.
Imports System.IO
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class frmEnvioEmail
    Inherits Form

    Function FormatoPagoUtilidades(ficha As String, cedula As String, nombre As String, fechaingreso As String, sueldo As String, codcargo As String, coddir As String, codbancob As String, cuentacob As String, codsuc As String) As Boolean
        ' The name has only one-second resolution. Two calls for the same ficha within one second
        ' give the same name, and FileMode.Create below overwrites the earlier file. For example,
        ' ficha "0042" at 14:05:09 gives Recibo_0042140509.pdf. The Recibos folder must already
        ' exist, or the FileStream constructor throws.
        pathpdf = Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + Format(Now, "HHmmss") + ".pdf"

        Dim doc As New Document(PageSize.LETTER)
        ' Rotate swaps width and height, which makes the page landscape. It has to be set before
        ' Open so that the first page already uses it.
        doc.SetPageSize(doc.PageSize.Rotate())

        doc.AddAuthor("Pedro Salas")
        doc.AddCreator("Pedro Salas")
        ' Metadata calls must come before doc.Open(), because iText writes the document info when
        ' the document is opened.
        doc.AddCreationDate()
        doc.AddTitle("Ds Gestion de Pagos")
        doc.AddSubject("Ds Gestion de Pagos")
        doc.AddKeywords("saint")

        ' GetInstance binds the writer to doc and to the new file stream. Everything added to doc
        ' from here on is written to that file, and doc.Close() at the end finishes the file.
        Dim wrFile As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(pathpdf, FileMode.Create))
        wrFile.ViewerPreferences = PdfWriter.PageModeUseThumbs
        wrFile.ViewerPreferences = PdfWriter.PageLayoutTwoColumnLeft

        ' Nothing can be added before Open. Every table below depends on this call.
        doc.Open()

        ' The single font variable is reassigned before each block. A cell keeps whatever font was
        ' current when its Paragraph was created, so later reassignments do not change cells that
        ' are already built.
        Dim font As Font = New Font(FontFactory.GetFont(FontFactory.COURIER, 8, Font.NORMAL))


        ' Each one-column table at 100% width with Border 0 works as a full-width line of plain
        ' text. The same pattern repeats for the company, address, title and period lines.
        Dim tblA As New PdfPTable(1)
        tblA.WidthPercentage = 100

        Dim CellHz As PdfPCell = New PdfPCell(New Paragraph("Emitido el " + Format(Now, "dd/MM/yyyy"), font))
        CellHz.HorizontalAlignment = Element.ALIGN_RIGHT
        CellHz.VerticalAlignment = 1
        CellHz.Border = 0
        tblA.addcell(CellHz)
        doc.Add(tblA)

        '*******Datos de la empresa 
        Dim Empresa As String = BuscarEmpresa(codsuc)
        Dim t1 As New PdfPTable(1)
        t1.WidthPercentage = 100
        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 12, Font.BOLD))
        Dim c1 As New PdfPCell(New Paragraph(Empresa, font))

        c1.HorizontalAlignment = Element.ALIGN_LEFT
        c1.VerticalAlignment = 1
        c1.Border = 0
        t1.addcell(c1)
        doc.Add(t1)

        Dim t11 As New PdfPTable(1)
        t11.WidthPercentage = 100
        Dim DireccionSucD1 As String = BuscarEmpresaD1(codsuc)
        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 7, Font.ITALIC))
        Dim c11 As New PdfPCell(New Paragraph(DireccionSucD1, font))
        c11.HorizontalAlignment = Element.ALIGN_LEFT
        c11.VerticalAlignment = 1
        c11.Border = 0
        t11.addcell(c11)
        doc.Add(t11)
        '*******Fin
        Dim t2 As New PdfPTable(1)
        t2.WidthPercentage = 100
        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 12, Font.BOLD))
        ' The receipt title is the visible text of cmbFormato. Its SelectedValue is used later to
        ' fetch the footer text.
        Dim c2 As New PdfPCell(New Paragraph(cmbFormato.Text, font))
        c2.HorizontalAlignment = Element.ALIGN_CENTER
        c2.VerticalAlignment = 1
        c2.Border = 0
        t2.addcell(c2)
        doc.Add(t2)

        ' t4 stacks six single-column rows: identity, hire date, position, department, bank
        ' account and salary.
        Dim t4 As New PdfPTable(1)
        t4.WidthPercentage = 100
        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 10, Font.ITALIC))
        Dim c4 As New PdfPCell(New Paragraph("Cédula y Nombre: " + cedula + " - " + nombre, font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        c4 = New PdfPCell(New Paragraph("F. Ingreso: " + fechaingreso, font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        Dim Cargo As String = BuscarCargo(codcargo)
        c4 = New PdfPCell(New Paragraph("Cargo: " + Cargo, font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        Dim Dep As String = BuscarDep(coddir)
        c4 = New PdfPCell(New Paragraph("Departamento: " + Dep, font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        Dim banco As String = BuscarBan(codbancob)
        c4 = New PdfPCell(New Paragraph("Cuenta: " + banco + " - " + cuentacob, font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        ' FormatNumber converts sueldo to a number, so it must be numeric text. For example,
        ' "2500" becomes "2,500.00" under a culture that uses comma grouping.
        c4 = New PdfPCell(New Paragraph("Salario Mensual Actual: " + FormatNumber(sueldo, 2) + " Bs.", font))
        c4.HorizontalAlignment = Element.ALIGN_LEFT
        c4.VerticalAlignment = 1
        c4.Border = 0
        t4.addcell(c4)
        doc.Add(t4)

        ' The period label uses the same cmbDetNomina.SelectedValue that the query below uses as
        ' CODNOM, so the date and the detail rows refer to the same payroll.
        Dim fechaPago As String = BuscarFechaNom(cmbDetNomina.SelectedValue)

        Dim t5 As New PdfPTable(1)
        t5.WidthPercentage = 100
        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 8, Font.BOLD))
        Dim c5 As New PdfPCell(New Paragraph("Periodo de Pago del " + fechaPago + " ", font))
        c5.HorizontalAlignment = Element.ALIGN_RIGHT
        c5.VerticalAlignment = 1
        c5.Border = 0
        t5.addcell(c5)
        doc.Add(t5)

        Dim tabla As New PdfPTable(4)
        tabla.WidthPercentage = 100
        ' These are relative weights of 50/20/15/15. The same weights are repeated in tblD,
        ' tblTotal and tbla01, so the columns line up across the separately added tables. Changing
        ' one requires changing all four.
        Dim tabla01Width As Single() = New Single(3) {50.0F, 20.0F, 15.0F, 15.0F}
        tabla.SetWidths(tabla01Width)

        font = New Font(FontFactory.GetFont(FontFactory.COURIER, 10, Font.BOLD))

        Dim CellDescrip As PdfPCell = New PdfPCell(New Paragraph("Descripción", font))
        Dim CellRef As PdfPCell = New PdfPCell(New Paragraph("Ref", font))
        Dim CellAsig As PdfPCell = New PdfPCell(New Paragraph("Asig Bs.", font))
        Dim CellDed As PdfPCell = New PdfPCell(New Paragraph("Ded Bs.", font))

        CellDescrip.HorizontalAlignment = Element.ALIGN_LEFT
        CellDescrip.VerticalAlignment = 1
        CellRef.HorizontalAlignment = Element.ALIGN_LEFT
        CellRef.VerticalAlignment = 1
        CellAsig.HorizontalAlignment = Element.ALIGN_RIGHT
        CellAsig.VerticalAlignment = 1
        CellDed.HorizontalAlignment = Element.ALIGN_RIGHT
        CellDed.VerticalAlignment = 1

        CellDescrip.Border = 0
        CellRef.Border = 0
        CellAsig.Border = 0
        CellDed.Border = 0

        CellDescrip.backgroundcolor = BaseColor.LightGray
        CellRef.backgroundcolor = BaseColor.LightGray
        CellAsig.backgroundcolor = BaseColor.LightGray
        CellDed.backgroundcolor = BaseColor.LightGray

        tabla.addcell(CellDescrip)
        tabla.addcell(CellRef)
        tabla.addcell(CellAsig)
        tabla.addcell(CellDed)

        doc.Add(tabla)

        Dim sql As String
        sql = ""
        ' Ref renders VALOR by UNIDAD: 'M' shows the value alone, 'D' appends Días, 'P' appends %,
        ' and any other unit appends Sem. TIPCON 'A' fills Asignacion and 'D' fills Deduccion, and
        ' the other column gets 0. Only rows with IMPDET='S' are printed. ORDER BY TIPCON puts
        ' assignments before deductions. Single quotes in the filter values are doubled before
        ' being embedded.
        sql = "SELECT DESCRIP," +
            "IIF(UNIDAD='M',cast(VALOR as varchar(50))," +
            "IIF(UNIDAD='D',CONCAT(VALOR ,' ', 'Días')," +
            "IIF(UNIDAD='P',CONCAT(VALOR ,' ', '%')," +
            " CONCAT(VALOR ,' ', 'Sem') ))) as Ref," +
            " IIF(TIPCON='A',MONTO,0)  AS Asignacion," +
            " IIF(TIPCON='D',MONTO,0) AS Deduccion" +
            " FROM swnommdt" +
            " WHERE " +
            " CODNOM = '" & Replace(CStr(cmbDetNomina.SelectedValue), "'", "''") & "' AND " +
            "Ficha = '" & Replace(ficha, "'", "''") & "' AND " +
            "TIPCON IN ('A','D') AND " +
            "IMPDET='S' ORDER BY TIPCON ASC "

        Dim dt As New DataTable
        ' The query runs against the branch connection string held in ModulePrincipal.
        dt = BaseDatos.HacerQuery(sql, ModulePrincipal.CadenaConexSucursal)

        ' With no rows, the PDF holds only the header and the column titles, with no totals,
        ' footer or signature, and the function still returns True.
        If dt.Rows.Count > 0 Then
            Dim tblD As New PdfPTable(4)
            tblD.WidthPercentage = 100
            Dim tblD01Width As Single() = New Single(3) {50.0F, 20.0F, 15.0F, 15.0F}
            tblD.SetWidths(tblD01Width)

            Dim cellDesc As PdfPCell

            Dim TotalCobrar As Double = 0
            Dim TAsign As Decimal = 0
            Dim TDed As Decimal = 0

            For i As Integer = 0 To dt.Rows.Count - 1
                ' Each amount is taken as its absolute value and rounded to two decimals before
                ' being added to the totals. For example, -120.456 becomes 120.46, so deductions
                ' stored as negatives still subtract correctly at the net step.
                Dim montoAsig As Decimal = FormatNumber(IIf(dt.Rows(i).Item("Asignacion") < 0, dt.Rows(i).Item("Asignacion") * (-1), (dt.Rows(i).Item("Asignacion"))), 2)
                Dim montoDed As Decimal = FormatNumber(IIf(dt.Rows(i).Item("Deduccion") < 0, dt.Rows(i).Item("Deduccion") * (-1), (dt.Rows(i).Item("Deduccion"))), 2)
                TAsign = TAsign + montoAsig
                TDed = TDed + montoDed

                font = New Font(FontFactory.GetFont(FontFactory.COURIER, 8, Font.BOLD))
                cellDesc = New PdfPCell(New Paragraph(dt.Rows(i).Item("DESCRIP"), font))
                ' VB names are case-insensitive, so cellRef, cellAsig and cellDed are the header
                ' variables CellRef, CellAsig and CellDed being reassigned. This does no harm
                ' because the header table was already added.
                cellRef = New PdfPCell(New Paragraph(dt.Rows(i).Item("Ref"), font))
                ' A zero amount prints as blank, so each row shows a figure only in its own
                ' column. The printed figure is the absolute value, not the rounded value used in
                ' the totals.
                cellAsig = New PdfPCell(New Paragraph(IIf(dt.Rows(i).Item("Asignacion") = 0, "", IIf(dt.Rows(i).Item("Asignacion") < 0, dt.Rows(i).Item("Asignacion") * (-1), (dt.Rows(i).Item("Asignacion")))), font))
                cellDed = New PdfPCell(New Paragraph(IIf(dt.Rows(i).Item("Deduccion") = 0, "", IIf(dt.Rows(i).Item("Deduccion") < 0, dt.Rows(i).Item("Deduccion") * (-1), (dt.Rows(i).Item("Deduccion")))), font))

                cellDesc.HorizontalAlignment = Element.ALIGN_LEFT
                cellDesc.VerticalAlignment = 1
                cellRef.HorizontalAlignment = Element.ALIGN_LEFT
                cellRef.VerticalAlignment = 1
                cellAsig.HorizontalAlignment = Element.ALIGN_RIGHT
                cellAsig.VerticalAlignment = 1
                cellDed.HorizontalAlignment = Element.ALIGN_RIGHT
                cellDed.VerticalAlignment = 1

                cellDesc.Border = 0
                cellRef.Border = 0
                cellAsig.Border = 0
                cellDed.Border = 0

                cellDesc.backgroundcolor = BaseColor.WHITE
                cellRef.backgroundcolor = BaseColor.WHITE
                cellAsig.backgroundcolor = BaseColor.WHITE
                cellDed.backgroundcolor = BaseColor.WHITE

                tblD.addcell(cellDesc)
                tblD.addcell(cellRef)
                tblD.addcell(cellAsig)
                tblD.addcell(cellDed)
            Next

            doc.Add(tblD)

            ' Worked example: TAsign 1500.50 and TDed 200.25 give TotalCobrar 1300.25. That splits
            ' into Entero 1300 and Decimales 0.25, so the words line reads "*** Son " +
            ' Num2Text(1300) + " CON 25/100 Bolívares *** ".
            TotalCobrar = TAsign - TDed
            Dim Entero As Integer = Int(TotalCobrar)
            Dim Decimales As Double = TotalCobrar - Entero

            ' Format may print a comma as the decimal separator depending on culture. Right(…, 2)
            ' takes the two cent digits either way, and "0.00" rounds floating-point residue such
            ' as 0.2499999 up to "0.25".
            Dim Centavos As String = Format(Decimales, "0.00")
            Dim resultLetras As String = "*** Son " + Num2Text(Entero) + " CON " + Strings.Right(Centavos, 2) + "/100 Bolívares *** "

            Dim tblTotal As New PdfPTable(4)
            tblTotal.WidthPercentage = 100
            Dim tblTotal01Width As Single() = New Single(3) {50.0F, 20.0F, 15.0F, 15.0F}
            tblTotal.SetWidths(tblTotal01Width)
            Dim cellDt1 As PdfPCell
            Dim cellDt2 As PdfPCell
            Dim cellDt3 As PdfPCell

            font = New Font(FontFactory.GetFont(FontFactory.COURIER, 9, Font.BOLD))
            ' The empty first cell spans Descripción and Ref, so the two totals fall under the
            ' Asig and Ded columns.
            cellDt1 = New PdfPCell(New Paragraph("", font))
            cellDt2 = New PdfPCell(New Paragraph(FormatNumber(TAsign, 2), font))
            cellDt3 = New PdfPCell(New Paragraph(FormatNumber(TDed, 2), font))

            cellDt1.colspan = 2
            cellDt1.HorizontalAlignment = Element.ALIGN_LEFT
            cellDt1.VerticalAlignment = 1
            cellDt2.HorizontalAlignment = Element.ALIGN_RIGHT
            cellDt2.VerticalAlignment = 1
            cellDt3.HorizontalAlignment = Element.ALIGN_RIGHT
            cellDt3.VerticalAlignment = 1

            cellDt1.Border = 0
            cellDt2.Border = 0
            cellDt3.Border = 0

            cellDt1.backgroundcolor = BaseColor.LightGray
            cellDt2.backgroundcolor = BaseColor.LightGray
            cellDt3.backgroundcolor = BaseColor.LightGray

            tblTotal.addcell(cellDt1)
            tblTotal.addcell(cellDt2)
            tblTotal.addcell(cellDt3)

            doc.Add(tblTotal)

            Dim tbla01 As New PdfPTable(4)
            tbla01.WidthPercentage = 100
            Dim table001Width As Single() = New Single(3) {50.0F, 20.0F, 15.0F, 15.0F}
            tbla01.SetWidths(table001Width)
            Dim cellTot1 As PdfPCell
            Dim cellTot2 As PdfPCell
            Dim cellTot3 As PdfPCell

            font = New Font(FontFactory.GetFont(FontFactory.COURIER, 10, Font.BOLD))
            cellTot1 = New PdfPCell(New Paragraph("", font))
            ' The row is built as one blank cell, a label spanning two columns and the amount,
            ' which adds up to the table's four columns.
            cellTot2 = New PdfPCell(New Paragraph("Total a Cobrar Bs.", font))
            cellTot3 = New PdfPCell(New Paragraph(FormatNumber(TotalCobrar, 2), font))

            cellTot2.colspan = 2
            cellTot1.HorizontalAlignment = Element.ALIGN_LEFT
            cellTot1.VerticalAlignment = 1
            cellTot2.HorizontalAlignment = Element.ALIGN_RIGHT
            cellTot2.VerticalAlignment = 1
            cellTot3.HorizontalAlignment = Element.ALIGN_RIGHT
            cellTot3.VerticalAlignment = 1

            cellTot1.Border = 0
            cellTot2.Border = 0
            cellTot3.Border = 0

            cellTot1.backgroundcolor = BaseColor.WHITE
            cellTot2.backgroundcolor = BaseColor.WHITE
            ' The cyan background highlights the net amount.
            cellTot3.backgroundcolor = BaseColor.CYAN

            tbla01.addcell(cellTot1)
            tbla01.addcell(cellTot2)
            tbla01.addcell(cellTot3)

            font = New Font(FontFactory.GetFont(FontFactory.COURIER, 8, Font.ITALIC))
            ' The words line, footer, signature and name rows each use colspan 4 and are added to
            ' the same table below the net row.
            cellTot1 = New PdfPCell(New Paragraph(resultLetras, font))

            cellTot1.colspan = 4
            cellTot1.HorizontalAlignment = Element.ALIGN_LEFT
            cellTot1.VerticalAlignment = 1

            cellTot1.Border = 0
            cellTot1.backgroundcolor = BaseColor.WHITE

            tbla01.addcell(cellTot1)

            ' The footer text is looked up by the selected format's value, so each format can
            ' carry its own legal text.
            Dim FooterTexto As String = BuscarFooter(cmbFormato.SelectedValue)
            font = New Font(FontFactory.GetFont(FontFactory.COURIER, 7, Font.NORMAL))
            cellTot1 = New PdfPCell(New Paragraph(FooterTexto, font))

            cellTot1.colspan = 4
            cellTot1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            cellTot1.VerticalAlignment = 1
            cellTot1.Border = 0
            cellTot1.backgroundcolor = BaseColor.WHITE

            tbla01.addcell(cellTot1)

            font = New Font(FontFactory.GetFont(FontFactory.COURIER, 9, Font.NORMAL))
            cellTot1 = New PdfPCell(New Paragraph("RECIBI CONFORME", font))

            cellTot1.colspan = 4
            cellTot1.HorizontalAlignment = Element.ALIGN_LEFT
            cellTot1.VerticalAlignment = 1
            cellTot1.Border = 0
            cellTot1.backgroundcolor = BaseColor.WHITE

            tbla01.addcell(cellTot1)

            cellTot1 = New PdfPCell(New Paragraph("FIRMA:________________________________", font))

            cellTot1.colspan = 4
            cellTot1.HorizontalAlignment = Element.ALIGN_LEFT
            cellTot1.VerticalAlignment = 1
            cellTot1.Border = 0
            cellTot1.backgroundcolor = BaseColor.WHITE

            tbla01.addcell(cellTot1)

            cellTot1 = New PdfPCell(New Paragraph(cedula + " - " + nombre, font))

            cellTot1.colspan = 4
            cellTot1.HorizontalAlignment = Element.ALIGN_LEFT
            cellTot1.VerticalAlignment = 1
            cellTot1.Border = 0
            cellTot1.backgroundcolor = BaseColor.WHITE

            tbla01.addcell(cellTot1)

            'Agregar la celda y la tabla al documento  
            doc.Add(tbla01)
        End If

        ' Close finalises the PDF and releases the file. It runs whether or not detail rows were
        ' found.
        doc.Close()

        ' True is returned whenever execution gets this far. Failures from the file, the lookups
        ' or the query surface as exceptions instead of a False result.
        Return True
    End Function

End Class
