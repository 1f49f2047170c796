' Exports the form's current Crystal Reports document to a PDF file on disk and tidies the report
' viewer. Crear_Pdf pads the document number, turns the client name into a file-name-safe string,
' builds the target path, deletes any older file at that path, and then exports. modRep picks both
' the report object and the folder, and mRe picks the folder for other reports.
' Convierte_DataView_en_Tabla copies the rows of davCdx into datTabla. ConfiguraReporte hides the
' viewer's tab headers and status bar.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Partial Public Class frmFac_ImpReportes
    Inherits System.Windows.Forms.Form

    Private Sub Crear_Pdf()
        Try
            ' Left-pads mFac with zeros to modintDigFac digits. For example, 6 digits and "123"
            ' give "000123". Any error is ignored and leaves mFac as it was.
            If modintDigFac > Len(mFac.ToString.Trim) Then mFac = StrDup(modintDigFac - Len(mFac.ToString.Trim), "0") & mFac.ToString.Trim
        Catch ex As Exception
        End Try

        ' mCli goes into the file name, so characters that Windows forbids in file names, and also
        ' . - , ', become spaces.
        mCli = Replace(mCli, ".", " ")
        mCli = Replace(mCli, "-", " ")
        mCli = Replace(mCli, ",", " ")
        mCli = Replace(mCli, "'", " ")
        mCli = Replace(mCli, "\", " ")
        mCli = Replace(mCli, "/", " ")
        mCli = Replace(mCli, ":", " ")
        mCli = Replace(mCli, "*", " ")
        mCli = Replace(mCli, "?", " ")
        mCli = Replace(mCli, "<", " ")
        mCli = Replace(mCli, ">", " ")
        mCli = Replace(mCli, "|", " ")
        mCli = Replace(mCli, Chr(34), " ")

        ' This is a single pass, so three spaces in a row shrink to two, not one.
        mCli = Replace(mCli, "  ", " ")
        Try
            ' If mCli is Nothing, TrimEnd throws, and the catch leaves an empty client name.
            mCli = mCli.TrimEnd
        Catch ex As Exception
            mCli = ""
        End Try

        ' The name is folder + (mFeSer) + number + " " + date + " " + client + ".pdf". Report 37
        ' uses mPathNotVta without mFeSer.
        Select Case modRep
            Case 37
                strPdf = mPathNotVta & mFac & " " & mFec & " " & mCli & ".pdf"
            Case Else
                If mRe = 1 Then 'si es factura reemplazo, lleva mPathPdfRe()
                    strPdf = mPathPdfRe & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                Else
                    strPdf = mPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                End If
        End Select

        Try
            ' The old file is deleted first so the export writes a new one. A missing file raises
            ' an error, which is ignored.
            Kill(strPdf)
        Catch ex As Exception
        End Try

        CrystalReportViewer1.Refresh()

        Try
            'Exporta el reporte creado en pdf
            Dim cfdd As New CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim cpdf As New PdfRtfWordFormatOptions
            Select Case modRep
                Case 37
                    ' This path must match strPdf above, so change both together.
                    cfdd.DiskFileName = mPathNotVta & mFac & " " & mFec & " " & mCli & ".pdf"
                Case Else
                    If mRe = 1 Then
                        cfdd.DiskFileName = mPathPdfRe & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                    Else
                        cfdd.DiskFileName = mPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                    End If
            End Select
            Dim cdo As CrystalDecisions.Shared.ExportOptions
            Select Case modRep
                Case 27
                    cdo = cyrReporte27.ExportOptions
                Case 37
                    cdo = cyrReporte37.ExportOptions
                Case 72
                    cdo = cyrReporte72.ExportOptions
                Case 75
                    cdo = cyrReporte75.ExportOptions
                Case Else
                    ' For unlisted modRep values, report 72's options are set, but the Export
                    ' switch below has no matching case.
                    cdo = cyrReporte72.ExportOptions
            End Select

            With cdo
                .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                .DestinationOptions = cfdd
                .FormatOptions = cpdf
            End With

            Select Case modRep
                Case 27
                    cyrReporte27.Export()
                Case 37
                    cyrReporte37.Export()
                Case 72
                    cyrReporte72.Export()
                Case 75
                    cyrReporte75.Export()
            End Select

        Catch ex As Exception
            ' On failure, strPdf still names the path even though no file may have been written.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clone copies only the schema. The rows are then imported in the DataView's current filter
    ''' and sort order, so a zero Count gives an empty table.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        'Convierte el DataView en DataTable.
        datTabla = davCdx.Table.Clone()
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx.Item(intI).Row())
        Next

    End Sub
    Private Sub ConfiguraReporte()
        'Busca el TabControl y lo hace invisible.
        Dim tabReportes As TabControl = New TabControl
        For Each cntTabla As Object In Me.CrystalReportViewer1.Controls
            Select Case UCase(cntTabla.GetType.Name)
                Case "PAGEVIEW"
                    Dim crtPag As CrystalDecisions.Windows.Forms.PageView = CType(cntTabla, CrystalDecisions.Windows.Forms.PageView)
                    ' The viewer's tab control is the PageView's first child. If no PageView is
                    ' found, the settings below go to an unattached new TabControl.
                    tabReportes = crtPag.Controls.Item(0)
                Case "STATUSBAR"
                    'Barra de estado
                    Dim oSB As StatusBar = cntTabla
                    oSB.Visible = False
            End Select
        Next
        With tabReportes
            ' A fixed tab height of 1 pixel hides the tab headers.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With

    End Sub

End Class
