Imports CrystalDecisions.Shared
Imports iTextSharp.text.pdf

Public Class ReportTests
    ' The sales-by-group report as frmFac_ImpReportes binds it, exported to PDF as its Crear_Pdf does.
    <Fact>
    Public Sub ExportedPdfHoldsRowsAndParameters()
        ' Two rows whose amounts add up to the Total parameter: 1500.25 + 320 = 1820.25.
        Dim tabla As New DataTable
        tabla.Columns.Add("Grupo")
        tabla.Columns.Add("Importe", GetType(Decimal))
        tabla.Rows.Add("Abarrotes", 1500.25D)
        tabla.Rows.Add("Ferretería", 320D)
        Dim reporte As New cyrFacPorGpo
        reporte.SetDataSource(tabla)
        reporte.SetParameterValue("NombreEmpresa", "Comercial del Norte")
        reporte.SetParameterValue("Filtros", "Enero 2026")
        reporte.SetParameterValue("Total", 1820.25D)
        ' A GUID file name in the temp folder lets runs write without colliding. The file is
        ' deleted once its text has been read.
        Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".pdf")
        With reporte.ExportOptions
            .ExportDestinationType = ExportDestinationType.DiskFile
            .ExportFormatType = ExportFormatType.PortableDocFormat
            .DestinationOptions = New DiskFileDestinationOptions With {.DiskFileName = ruta}
            .FormatOptions = New PdfRtfWordFormatOptions
        End With
        reporte.Export()

        Dim texto As New Text.StringBuilder
        Dim lector As New PdfReader(ruta)
        For pagina = 1 To lector.NumberOfPages
            ' PRTokeniser walks each page's raw content stream, and only string operands
            ' (TK_STRING) are kept, one per line. The assertions therefore see the text the report
            ' drew, without operators or coordinates.
            Dim fichas As New PRTokeniser(lector.GetPageContent(pagina))
            While fichas.NextToken()
                If fichas.TokenType = PRTokeniser.TK_STRING Then texto.AppendLine(fichas.StringValue)
            End While
        Next
        lector.Close()
        IO.File.Delete(ruta)
        Dim lineas = texto.ToString
        ' Contains matches a substring of the joined text, so each label and value pair must come
        ' out of the export as a single string token.
        Assert.Contains("NombreEmpresa: Comercial del Norte", lineas)
        Assert.Contains("Filtros: Enero 2026", lineas)
        Assert.Contains("Total: 1820.25", lineas)
        Assert.Contains("Abarrotes | 1500.25", lineas)
        Assert.Contains("Ferretería | 320", lineas)
    End Sub
End Class
