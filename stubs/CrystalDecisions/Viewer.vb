' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms), which can't be had here. It
' draws no layout: its page shows the report's parameter values as set and the rows of its data table.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly mPagina As New PageView With {.Dock = DockStyle.Fill}
        Private ReadOnly mBarra As New StatusBar
        Private mReporte As Object

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ShowCloseButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            Controls.Add(mPagina)
            Controls.Add(mBarra)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReporte
            End Get
            Set(ByVal value As Object)
                mReporte = value
                Dim reporte = TryCast(value, ReportDocument)
                mPagina.Muestra(reporte)
                mBarra.Text = If(reporte Is Nothing, "", reporte.Titulo)
            End Set
        End Property

        ''' <summary>1 fits the page width, any other level shows the columns at their own width.</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            mPagina.Filas.AutoSizeColumnsMode = If(zoomLevel = 1, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub
    End Class

    ''' <summary>The viewer's page: a tab control whose one tab lists the parameters above the rows.</summary>
    Public Class PageView
        Inherits Control

        Friend ReadOnly Parametros As New ListBox With {.Dock = DockStyle.Top, .Height = 120}
        Friend ReadOnly Filas As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New()
            Dim pestanas As New TabControl With {.Dock = DockStyle.Fill}
            Dim pagina As New TabPage
            pagina.Controls.Add(Filas)
            pagina.Controls.Add(Parametros)
            pestanas.TabPages.Add(pagina)
            Controls.Add(pestanas)
        End Sub

        Friend Sub Muestra(ByVal reporte As ReportDocument)
            Parametros.Items.Clear()
            Filas.DataSource = Nothing
            If reporte Is Nothing Then Return
            For Each campo In reporte.DataDefinition.ParameterFields
                Parametros.Items.Add(campo.Name & ": " & ReportDocument.Valor(campo.Value))
            Next
            Filas.DataSource = reporte.Tabla
        End Sub
    End Class

End Namespace
