' Builds a landscape PDF pay slip for one worker and the payroll picked in cmbDetNomina, writes it
' under a Recibos folder and stores its path in the shared field pathpdf. The page is a stack of
' full-width PdfPTables: issue date, branch name and branch text from codsuc, the format title
' from cmbFormato, the worker's details, the pay period, and a four-column grid of concepts. The
' grid rows come from a swnommdt query for the same payroll code and ficha. Assignments and
' deductions are summed into totals and a net amount, and the net amount is also written out in
' words through Num2Text. Both combo boxes need a selection before the call, since their values
' drive the lookups, the query, the title and the legend.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports iTextSharp.text.html
Partial Public Class frmEnvioEmail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each argument is either printed as is or passed to a lookup member that turns a code into
    ''' text; sueldo must be something FormatNumber can convert. There is no Try block, so a failure
    ''' creating the file, in a lookup or in the query is raised to the caller as an exception
    ''' rather than returned as False.
    ''' </summary>
    Public Function FormatoPagoNomina(ficha As String, cedula As String, nombre As String, fechaingreso As String, sueldo As String, codcargo As String, coddir As String, codbancob As String,
                             cuentacob As String, codsuc As String) As Boolean

        ' For ficha "0042" at 14:05:09 the name is Recibo_0042140509.pdf; the Recibos subfolder
        ' must already exist, and because the stream below uses FileMode.Create, a second slip for
        ' the same ficha within the same second replaces the first.
        pathpdf = Environment.CurrentDirectory + "\Recibos\" + "Recibo_" + ficha + Format(Now, "HHmmss") + ".pdf"


        ' A Letter page turned to landscape; page size and metadata are set before Open so they
        ' apply from the first page.
        Dim document As New Document(PageSize.LETTER)
        document.SetPageSize(document.PageSize.Rotate())
        document.AddAuthor("Pedro Rivas")
        document.AddCreator("Pedro Rivas")
        document.AddCreationDate()
        document.AddTitle("Ds Gestion de Pagos")
        document.AddSubject("Ds Gestion de Pagos")
        document.AddKeywords("saint")

        Dim writer As PdfWriter
        ' The writer is bound to the document before Open, and from then on every document.Add is
        ' written into this FileStream until Close.
        writer = PdfWriter.GetInstance(document, New FileStream(pathpdf, FileMode.Create))
        writer.ViewerPreferences = PdfWriter.PageModeUseThumbs
        writer.ViewerPreferences = PdfWriter.PageLayoutTwoColumnLeft

        document.Open()

        ' fuente is rebuilt before each block, and each Paragraph keeps the font it was created
        ' with, so later reassignments do not restyle cells already added.
        Dim fuente As New Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.NORMAL))
        ' Each heading block is its own one-column table at full width, so blocks appear top to
        ' bottom in the order they are added.
        Dim tablatitulo As New PdfPTable(1)

        tablatitulo.WidthPercentage = 100

        Dim celltitulotitulo As New PdfPCell(New Paragraph("Emitido el " & Format(Now, "dd/MM/yyyy"), fuente))
        celltitulotitulo.HorizontalAlignment = Element.ALIGN_RIGHT
        celltitulotitulo.VerticalAlignment = 1
        ' Border 0 is applied to every cell in the slip, so no grid lines show; the only visual
        ' banding comes from the gray header and totals rows.
        celltitulotitulo.Border = 0

        tablatitulo.addcell(celltitulotitulo)

        document.Add(tablatitulo)


        Dim nombresuc As String

        ' The branch name is printed in bold 12-point type on its own line.
        nombresuc = BuscarEmpresa(codsuc)


        Dim tablatitulo2 As New PdfPTable(1)

        tablatitulo2.WidthPercentage = 100

        fuente = New Font(FontFactory.GetFont("Courier", 12, iTextSharp.text.Font.BOLD))

        Dim celltitulo As New PdfPCell(New Paragraph(nombresuc, fuente))
        celltitulo.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo.VerticalAlignment = 1
        celltitulo.Border = 0

        tablatitulo2.addcell(celltitulo)


        document.Add(tablatitulo2)


        Dim tablatitulo3 As New PdfPTable(1)

        tablatitulo3.WidthPercentage = 100

        Dim descripD1 As String
        ' A second branch text from the same codsuc goes under the name in small italic type.
        descripD1 = BuscarEmpresaD1(codsuc)


        fuente = New Font(FontFactory.GetFont("Courier", 7, iTextSharp.text.Font.ITALIC))

        Dim celltitulo3 As New PdfPCell(New Paragraph(descripD1, fuente))
        celltitulo3.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo3.VerticalAlignment = 1
        celltitulo3.Border = 0

        tablatitulo3.addcell(celltitulo3)


        document.Add(tablatitulo3)

        Dim tablatitulo4 As New PdfPTable(1)

        tablatitulo4.WidthPercentage = 100


        fuente = New Font(FontFactory.GetFont("Courier", 12, iTextSharp.text.Font.BOLD))

        ' The title uses the visible text of cmbFormato, while the legend near the end uses its
        ' SelectedValue, so both come from the same chosen format.
        Dim celltitulo4 As New PdfPCell(New Paragraph(cmbFormato.Text, fuente))
        celltitulo4.HorizontalAlignment = Element.ALIGN_CENTER
        celltitulo4.VerticalAlignment = 1
        celltitulo4.Border = 0

        tablatitulo4.addcell(celltitulo4)

        document.Add(tablatitulo4)


        ' In a one-column table each addcell starts a new row, so the worker details below print
        ' one per line in the order added.
        Dim tablatitulo5 As New PdfPTable(1)

        tablatitulo5.WidthPercentage = 100

        fuente = New Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.ITALIC))


        Dim celltitulo5 As New PdfPCell(New Paragraph("Cédula y Nombre: " & cedula & " - " & nombre, fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)

        celltitulo5 = New PdfPCell(New Paragraph("F. Ingreso: " & fechaingreso, fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)


        Dim Cargo As String
        Cargo = BuscarCargo(codcargo)

        celltitulo5 = New PdfPCell(New Paragraph("Cargo: " & Cargo, fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)

        Dim Dep As String
        Dep = BuscarDep(coddir)

        celltitulo5 = New PdfPCell(New Paragraph("Departamento: " & Dep, fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)


        Dim NomBan As String
        NomBan = BuscarBan(codbancob)

        celltitulo5 = New PdfPCell(New Paragraph("Cuenta: " & NomBan & " - " & cuentacob, fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)

        ' For example, "1500" prints as 1,500.00 when the culture uses comma grouping and a dot
        ' for decimals.
        celltitulo5 = New PdfPCell(New Paragraph("Salario Mensual Actual: " & FormatNumber(sueldo, 2) & " Bs.", fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)

        ' The day count and the earned amount come from two lookups keyed on the selected payroll
        ' code and the ficha, the same pair the concept query filters on.
        celltitulo5 = New PdfPCell(New Paragraph("Acumulado del Trabajador: Días: " & BuscarDias(cmbDetNomina.SelectedValue, ficha) & " Devengado para calculo: " & FormatNumber(BuscarDevengado(cmbDetNomina.SelectedValue, ficha), 2), fuente))
        celltitulo5.HorizontalAlignment = Element.ALIGN_LEFT
        celltitulo5.VerticalAlignment = 1
        celltitulo5.Border = 0

        tablatitulo5.addcell(celltitulo5)


        document.Add(tablatitulo5)


        Dim FechaNom As String
        FechaNom = BuscarFechaNom(cmbDetNomina.SelectedValue)

        Dim tablatitulo6 As New PdfPTable(1)

        tablatitulo6.WidthPercentage = 100

        fuente = New Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.BOLD))

        Dim celltitulo6 As New PdfPCell(New Paragraph("Periodo de Pago del " & FechaNom & " ", fuente))
        celltitulo6.HorizontalAlignment = Element.ALIGN_RIGHT
        celltitulo6.VerticalAlignment = 1
        celltitulo6.Border = 0

        tablatitulo6.addcell(celltitulo6)


        document.Add(tablatitulo6)



        ' The column headers are a table of their own; the body, totals and final tables repeat
        ' the relative widths {50,20,15,15}, which sum to 100, so all columns line up and the
        ' description takes half the width.
        Dim tablaDet As New PdfPTable(4)


        tablaDet.WidthPercentage = 100

        Dim widths() As Single = {50, 20, 15, 15}
        tablaDet.setWidths(widths)

        fuente = New Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.BOLD))

        Dim cellDescrip As New PdfPCell(New Paragraph("Descripción", fuente))
        Dim cellRef As New PdfPCell(New Paragraph("Ref", fuente))
        Dim cellAsig As New PdfPCell(New Paragraph("Asig Bs.", fuente))
        Dim cellDed As New PdfPCell(New Paragraph("Ded Bs.", fuente))


        cellDescrip.HorizontalAlignment = Element.ALIGN_LEFT
        cellDescrip.VerticalAlignment = 1

        cellRef.HorizontalAlignment = Element.ALIGN_LEFT
        cellRef.VerticalAlignment = 1


        cellAsig.HorizontalAlignment = Element.ALIGN_RIGHT
        cellAsig.VerticalAlignment = 1
        cellDed.HorizontalAlignment = Element.ALIGN_RIGHT
        cellDed.VerticalAlignment = 1

        cellDescrip.Border = 0
        cellRef.Border = 0
        cellAsig.Border = 0
        cellDed.Border = 0


        cellDescrip.backgroundcolor = BaseColor.LightGray
        cellRef.backgroundcolor = BaseColor.LightGray
        cellAsig.backgroundcolor = BaseColor.LightGray
        cellDed.backgroundcolor = BaseColor.LightGray

        tablaDet.addcell(cellDescrip)
        tablaDet.addcell(cellRef)
        tablaDet.addcell(cellAsig)
        tablaDet.addcell(cellDed)

        document.Add(tablaDet)

        Dim sql As String
        ' The query text is built by concatenation, and single quotes in the payroll code and the
        ' ficha are doubled so that each value stays inside its quoted literal.
        sql = ""

        ' Ref shows VALOR followed by its unit: 'M' gives the bare value, 'D' gives "15 Días", 'P'
        ' gives "15 %", and any other unit gives "Sem". MONTO goes into Asignacion for type 'A'
        ' and into Deduccion for type 'D', with 0 in the other column. Only rows with IMPDET='S'
        ' are included, and ordering by TIPCON puts the assignments before the deductions.
        sql = "SELECT DESCRIP,IIF(UNIDAD='M',cast(VALOR as varchar(50)),IIF(UNIDAD='D',CONCAT(VALOR ,' ', 'Días'),IIF(UNIDAD='P',CONCAT(VALOR ,' ', '%'), CONCAT(VALOR ,' ', 'Sem') ))) as Ref, IIF(TIPCON='A',MONTO,0)  AS Asignacion, IIF(TIPCON='D',MONTO,0) AS Deduccion FROM swnommdt WHERE " _
       & " CODNOM = '" & Replace(CStr(cmbDetNomina.SelectedValue), "'", "''") & "' AND " _
      & "Ficha = '" & Replace(ficha, "'", "''") & "'" _
       & " AND TIPCON IN ('A','D') AND IMPDET='S' ORDER BY TIPCON ASC "

        Dim dtDat As New DataTable
        ' The query runs on the branch connection, and its result replaces the empty DataTable
        ' created on the line above.
        dtDat = HacerQuery(sql, CadenaConexSucursal)

        ' With no rows, the slip ends after the column headers: totals, the amount in words, the
        ' legend and the signature lines are all skipped, but the file is still closed and True is
        ' returned.
        If dtDat.Rows.Count > 0 Then

            Dim tablaBody As New PdfPTable(4)

            tablaBody.WidthPercentage = 100

            Dim widths2() As Single = {50, 20, 15, 15}
            tablaBody.setWidths(widths2)
            ' The running sums are Decimal, while Total is a Double that only receives the net
            ' amount after the loop.
            Dim Total As Double
            Total = 0
            Dim TotalAsig As Decimal
            Dim TotalDed As Decimal
            TotalAsig = 0
            TotalDed = 0


            For i = 0 To dtDat.Rows.Count - 1

                Dim Asig2 As Decimal
                Dim Ded2 As Decimal

                ' Each amount is made positive, turned into a two-decimal string by FormatNumber
                ' and converted back to Decimal, so it is rounded before being added. For example,
                ' -120.456 adds 120.46. Because the query fills only one of the two columns per
                ' row, the other adds 0.
                Asig2 = FormatNumber(IIf(dtDat.Rows(i).Item("Asignacion") < 0, dtDat.Rows(i).Item("Asignacion") * -1, dtDat.Rows(i).Item("Asignacion")), 2)
                Ded2 = FormatNumber(IIf(dtDat.Rows(i).Item("Deduccion") < 0, dtDat.Rows(i).Item("Deduccion") * -1, dtDat.Rows(i).Item("Deduccion")), 2)

                TotalAsig = TotalAsig + Asig2
                TotalDed = TotalDed + Ded2

                fuente = New Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.BOLD))

                Dim cellDescrip2 As New PdfPCell(New Paragraph(dtDat.Rows(i).Item("DESCRIP"), fuente))
                Dim cellRef2 As New PdfPCell(New Paragraph(dtDat.Rows(i).Item("Ref"), fuente))
                ' A zero prints as a blank cell, so each row shows a figure only under its own
                ' column; a nonzero amount prints its absolute value as returned by the query,
                ' without going through FormatNumber.
                Dim cellAsig2 As New PdfPCell(New Paragraph(IIf(dtDat.Rows(i).Item("Asignacion") = 0, "", IIf(dtDat.Rows(i).Item("Asignacion") < 0, dtDat.Rows(i).Item("Asignacion") * -1, dtDat.Rows(i).Item("Asignacion"))), fuente))
                Dim cellDed2 As New PdfPCell(New Paragraph(IIf(dtDat.Rows(i).Item("Deduccion") = 0, "", IIf(dtDat.Rows(i).Item("Deduccion") < 0, dtDat.Rows(i).Item("Deduccion") * -1, dtDat.Rows(i).Item("Deduccion"))), fuente))

                cellDescrip2.HorizontalAlignment = Element.ALIGN_LEFT
                cellDescrip2.VerticalAlignment = 1

                cellRef2.HorizontalAlignment = Element.ALIGN_LEFT
                cellRef2.VerticalAlignment = 1


                cellAsig2.HorizontalAlignment = Element.ALIGN_RIGHT
                cellAsig2.VerticalAlignment = 1
                cellDed2.HorizontalAlignment = Element.ALIGN_RIGHT
                cellDed2.VerticalAlignment = 1

                cellDescrip2.Border = 0
                cellRef2.Border = 0
                cellAsig2.Border = 0
                cellDed2.Border = 0


                cellDescrip2.backgroundcolor = BaseColor.WHITE
                cellRef2.backgroundcolor = BaseColor.WHITE
                cellAsig2.backgroundcolor = BaseColor.WHITE
                cellDed2.backgroundcolor = BaseColor.WHITE

                ' Four cells per pass fill exactly one row of the four-column table, in the same
                ' order as the header cells.
                tablaBody.addcell(cellDescrip2)
                tablaBody.addcell(cellRef2)
                tablaBody.addcell(cellAsig2)
                tablaBody.addcell(cellDed2)


            Next

            document.Add(tablaBody)

            ' Net pay is total assignments minus total deductions; for example, 2,000.00 − 350.25
            ' = 1,649.75.
            Total = TotalAsig - TotalDed

            Dim Entero As Integer
            Dim Decimales As Double
            ' Int takes the whole part and the remainder is the fraction. For 1649.75, Entero is
            ' 1649 and Saux is "0.75", whose last two characters give "*** Son " + Num2Text(1649)
            ' + " CON 75/100 Bolívares ***".
            Entero = Int(Total)
            Decimales = Total - Entero

            Dim Saux As String
            Saux = Format(Decimales, "0.00")

            Dim letras As String
            letras = "*** Son " & Num2Text(Entero) & " CON " & Microsoft.VisualBasic.Right(Saux, 2) & "/100 Bolívares *** "

            ' In the totals row, a blank cell spans the description and Ref columns, and the two
            ' totals sit under Asig and Ded, so the spans add up to the four columns.
            Dim tablaFoot As New PdfPTable(4)
            tablaFoot.WidthPercentage = 100

            Dim widths3() As Single = {50, 20, 15, 15}
            tablaFoot.setWidths(widths3)

            Dim celltotales As PdfPCell
            Dim celltotTEXT As PdfPCell
            fuente = New Font(FontFactory.GetFont("Courier", 9, iTextSharp.text.Font.BOLD))

            celltotales = New PdfPCell(New Paragraph("", fuente))
            Dim celltotalAsig As New PdfPCell(New Paragraph(FormatNumber(TotalAsig, 2), fuente))
            Dim celltotalDed As New PdfPCell(New Paragraph(FormatNumber(TotalDed, 2), fuente))

            celltotales.colspan = 2
            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1

            celltotalAsig.HorizontalAlignment = Element.ALIGN_RIGHT
            celltotalAsig.VerticalAlignment = 1
            celltotalDed.HorizontalAlignment = Element.ALIGN_RIGHT
            celltotalDed.VerticalAlignment = 1

            celltotales.Border = 0
            celltotalAsig.Border = 0
            celltotalDed.Border = 0


            celltotales.backgroundcolor = BaseColor.LightGray
            celltotalAsig.backgroundcolor = BaseColor.LightGray
            celltotalDed.backgroundcolor = BaseColor.LightGray


            tablaFoot.addcell(celltotales)
            tablaFoot.addcell(celltotalAsig)
            tablaFoot.addcell(celltotalDed)

            document.Add(tablaFoot)

            ' The first row is a blank cell, a label spanning two columns and the net amount in a
            ' cyan cell. Every later row in this table is a single cell spanning all four columns,
            ' so each one prints as a full-width line.
            Dim tablaTot As New PdfPTable(4)
            tablaTot.WidthPercentage = 100

            Dim widths4() As Single = {50, 20, 15, 15}
            tablaTot.setWidths(widths4)


            fuente = New Font(FontFactory.GetFont("Courier", 10, iTextSharp.text.Font.BOLD))

            celltotales = New PdfPCell(New Paragraph("", fuente))
            celltotTEXT = New PdfPCell(New Paragraph("Total a Cobrar Bs.", fuente))


            Dim celltotalF As New PdfPCell(New Paragraph(FormatNumber(Total, 2), fuente))

            celltotTEXT.colspan = 2

            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1
            celltotTEXT.HorizontalAlignment = Element.ALIGN_RIGHT
            celltotTEXT.VerticalAlignment = 1
            celltotalF.HorizontalAlignment = Element.ALIGN_RIGHT
            celltotalF.VerticalAlignment = 1

            celltotales.Border = 0
            celltotTEXT.Border = 0
            celltotalF.Border = 0


            celltotales.backgroundcolor = BaseColor.WHITE
            celltotTEXT.backgroundcolor = BaseColor.WHITE
            celltotalF.backgroundcolor = BaseColor.CYAN


            tablaTot.addcell(celltotales)
            tablaTot.addcell(celltotTEXT)
            tablaTot.addcell(celltotalF)


            fuente = New Font(FontFactory.GetFont("Courier", 8, iTextSharp.text.Font.ITALIC))
            celltotales = New PdfPCell(New Paragraph(letras, fuente))
            celltotales.colspan = 4
            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1
            celltotales.Border = 0
            celltotales.backgroundcolor = BaseColor.WHITE

            tablaTot.addcell(celltotales)

            Dim leyenda As String
            ' The legend text comes from the selected format and is printed justified across the
            ' full width.
            leyenda = BuscarFooter(cmbFormato.SelectedValue)

            fuente = New Font(FontFactory.GetFont("Courier", 7, iTextSharp.text.Font.NORMAL))
            celltotales = New PdfPCell(New Paragraph(leyenda, fuente))
            celltotales.colspan = 4
            celltotales.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            celltotales.VerticalAlignment = 1
            celltotales.Border = 0
            celltotales.backgroundcolor = BaseColor.WHITE

            tablaTot.addcell(celltotales)


            fuente = New Font(FontFactory.GetFont("Courier", 9, iTextSharp.text.Font.NORMAL))
            celltotales = New PdfPCell(New Paragraph("RECIBI CONFORME", fuente))
            celltotales.colspan = 4
            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1
            celltotales.Border = 0
            celltotales.backgroundcolor = BaseColor.WHITE

            tablaTot.addcell(celltotales)

            ' The signature line is followed by the worker's cédula and name, repeated from the
            ' header block.
            celltotales = New PdfPCell(New Paragraph("FIRMA:________________________________", fuente))
            celltotales.colspan = 4
            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1
            celltotales.Border = 0
            celltotales.backgroundcolor = BaseColor.WHITE

            tablaTot.addcell(celltotales)

            celltotales = New PdfPCell(New Paragraph(cedula & " - " & nombre, fuente))
            celltotales.colspan = 4
            celltotales.HorizontalAlignment = Element.ALIGN_LEFT
            celltotales.VerticalAlignment = 1
            celltotales.Border = 0
            celltotales.backgroundcolor = BaseColor.WHITE

            tablaTot.addcell(celltotales)

            document.Add(tablaTot)

        End If

        ' Close finishes the PDF and is needed on both branches, which is why it sits outside the
        ' If; the file is not complete until this runs.
        document.Close()

        ' True is returned whenever the method gets this far, whether or not any concept rows were
        ' found.
        Return True

    End Function


End Class
