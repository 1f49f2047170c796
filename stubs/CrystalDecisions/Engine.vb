' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine), which can't be had
' here. It draws no layout: a report keeps the data table and the parameter values its caller sets,
' Export writes them as text to a PDF file (iTextSharp.LGPLv2.Core) and PrintToPrinter prints them
' through System.Drawing.Printing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private mArchivo As String
        Private mTabla As DataTable
        Private mDatos As New DataDefinition
        Private mSubreportes As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportDefinition As New ReportDefinition

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return mDatos
            End Get
        End Property

        ''' <summary>Takes the layout file; like the real engine it fails when the file can't be read,
        ''' and drops what was set before.</summary>
        Public Overridable Sub Load(ByVal filename As String)
            ' A missing file throws FileNotFoundException here, while the real engine raises its
            ' own LoadSaveReportException; this stub also never opens or reads the layout itself.
            If Not IO.File.Exists(filename) Then Throw New IO.FileNotFoundException("Load report failed.", filename)
            mArchivo = filename
            mTabla = Nothing
            mDatos = New DataDefinition
            mSubreportes.Clear()
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            mTabla = dataTable
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            ' Any name is accepted and added as a new parameter, whereas the real engine knows
            ' only the parameters defined in the loaded layout.
            Dim campo = mDatos.ParameterFields.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            If campo Is Nothing Then
                campo = New ParameterFieldDefinition(name)
                mDatos.ParameterFields.Add(campo)
            End If
            campo.Value = val
        End Sub

        Public ReadOnly Property Subreports(ByVal name As String) As ReportDocument
            Get
                ' Any name yields a subreport, created empty on first use, whereas the real
                ' collection holds only the subreports in the layout.
                If Not mSubreportes.ContainsKey(name) Then mSubreportes(name) = New ReportDocument With {.mArchivo = name}
                Return mSubreportes(name)
            End Get
        End Property

        Friend ReadOnly Property Tabla As DataTable
            Get
                Return mTabla
            End Get
        End Property

        Friend Overridable ReadOnly Property Titulo As String
            Get
                Return IO.Path.GetFileName(mArchivo)
            End Get
        End Property

        ''' <summary>The report as text lines: title, parameters, then the rows of its table and subreports.</summary>
        Friend Function Texto() As List(Of String)
            Dim lineas As New List(Of String) From {Titulo}
            For Each campo In mDatos.ParameterFields
                lineas.Add(campo.Name & ": " & Valor(campo.Value))
            Next
            AgregaTabla(lineas, mTabla)
            For Each subreporte In mSubreportes.Values
                lineas.Add("")
                lineas.Add(subreporte.Titulo)
                AgregaTabla(lineas, subreporte.mTabla)
            Next
            Return lineas
        End Function

        Private Shared Sub AgregaTabla(ByVal lineas As List(Of String), ByVal tabla As DataTable)
            If tabla Is Nothing Then Return
            lineas.Add("")
            lineas.Add(String.Join(" | ", tabla.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
            For Each fila As DataRow In tabla.Rows
                lineas.Add(String.Join(" | ", fila.ItemArray.Select(Function(v) Valor(v))))
            Next
        End Sub

        Friend Shared Function Valor(ByVal dato As Object) As String
            If dato Is Nothing OrElse IsDBNull(dato) Then Return ""
            Return Convert.ToString(dato)
        End Function

        ''' <summary>Writes the report's text to the PDF file named in ExportOptions.DestinationOptions.</summary>
        Public Overridable Sub Export()
            ' ExportFormatType, ExportDestinationType and FormatOptions are ignored here, so the
            ' output is always a PDF file on disk.
            Dim destino = CType(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            Using archivo As New IO.FileStream(destino.DiskFileName, IO.FileMode.Create)
                Dim documento As New iTextSharp.text.Document(iTextSharp.text.PageSize.LETTER)
                iTextSharp.text.pdf.PdfWriter.GetInstance(documento, archivo)
                documento.Open()
                For Each linea In Texto()
                    documento.Add(New iTextSharp.text.Paragraph(If(linea = "", " ", linea)))
                Next
                documento.Close()
            End Using
        End Sub

        ''' <summary>Prints the report's text on PrintOptions.PrinterName, or on the default printer when
        ''' none is named; fails as the print system does when there is no printer.</summary>
        Public Overridable Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' startPageN and endPageN are ignored, so every page is printed whatever range is
            ' asked for.
            Dim lineas = Texto()
            Dim siguiente = 0
            Using impresion As New PrintDocument, letra As New Font(FontFamily.GenericMonospace, 9)
                If Not String.IsNullOrEmpty(PrintOptions.PrinterName) Then impresion.PrinterSettings.PrinterName = PrintOptions.PrinterName
                impresion.PrinterSettings.Copies = CShort(nCopies)
                impresion.PrinterSettings.Collate = collated
                impresion.DocumentName = Titulo
                AddHandler impresion.PrintPage,
                    Sub(s, e)
                        Dim y As Single = e.MarginBounds.Top
                        While siguiente < lineas.Count AndAlso y + letra.Height <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lineas(siguiente), letra, Brushes.Black, e.MarginBounds.Left, y)
                            y += letra.Height
                            siguiente += 1
                        End While
                        e.HasMorePages = siguiente < lineas.Count
                    End Sub
                impresion.Print()
            End Using
        End Sub
    End Class

    ''' <summary>Base of the report classes generated for the embedded layouts.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        ''' <summary>
        ''' The setter drops the value, so ResourceName always gives the class name plus .rpt.
        ''' </summary>
        Public Overridable Property ResourceName As String
            Get
                Return Me.GetType.Name & ".rpt"
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String

        Friend Overrides ReadOnly Property Titulo As String
            Get
                Return ResourceName
            End Get
        End Property
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String
    End Class

    Public Class Section
    End Class

    ''' <summary>The layout's sections: none, since the stand-in reads no layout.</summary>
    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New List(Of ParameterFieldDefinition)
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name
        Public Property Value As Object
    End Class

End Namespace
