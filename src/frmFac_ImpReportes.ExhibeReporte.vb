' Builds the Crystal Reports output picked by the form-level number modRep, then shows it, prints
' it or saves it. Nested selectors choose within families of reports. Most branches run the same
' steps: copy modDataView into davCdx, call Convierte_DataView_en_Tabla, bind datTabla with
' SetDataSource, push form fields in as named parameters, and give the report to
' CrystalReportViewer1. The invoice, note and quote branches first load a layout file whose path
' is built from strPF, strDirSie, strDirFac and a format suffix. Character flags in modVecFac then
' decide between preview and direct printing, calling Crear_Pdf and closing the form.
Option Strict Off
Option Explicit On

Imports System
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Net.Security

Partial Public Class frmFac_ImpReportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; every input is a form or module field that must
    ''' already hold this run's values. Some branches also write back to those fields, such as
    ''' trimmed address fields, mLugExp, mCliRfc, modClavePol and strFolio, so later calls see the
    ''' changed values. Branches that build a report with New get a fresh object on each call.
    ''' Branches that use a cyrReporteNN member reuse the same object on every call, so values set
    ''' here replace those from any earlier run.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' The wait cursor stays up while layouts load and data is bound. It goes back to the
        ' default only at the end of the method, after the Select has finished.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Each local holds a report class that exactly one nested branch creates with New, so that
        ' report starts from its designed state every time. Reports named cyrReporte1 through
        ' cyrReporte91 are not declared here; they are members of the form and are reused.
        Dim cyrSel As LorvaTo.cyrSelecciones
        Dim cyrCec As LorvaTo.cyrCec
        Dim cyrBan As LorvaTo.cyrBancos
        Dim cyrIns As LorvaTo.cyrInsumos
        Dim cyrTipos As LorvaTo.cyrTipos
        Dim cyrIvas As LorvaTo.cyrIvas
        Dim cyrIes As LorvaTo.cyrIesp
        Dim cyrCiu As LorvaTo.cyrCiudades
        Dim cyrCatsat As LorvaTo.cyrCatSat
        Dim cyrCatmon As LorvaTo.cyrCatMon
        Dim cyrFacPorImp As LorvaTo.cyrFacPorImp
        Dim cyrNotasCr As LorvaTo.cyrNotasDeCred
        Dim cyrFacNotCred As LorvaTo.cyrFacNotCred
        Dim cyrFacPorGpo As LorvaTo.cyrFacPorGpo
        Dim cyrRecPag As LorvaTo.cyrRecPag
        Dim cyrFacPorTip As LorvaTo.cyrFacPorTip
        Dim cyrFacEnPar As LorvaTo.cyrFacEnPar
        Dim cyrHojSer As LorvaTo.cyrHojSer
        Dim cyrHojSer2 As LorvaTo.cyrHojSer2
        Dim cyrAgentes As LorvaTo.cyrAgentes
        Dim cyrAuditoria As LorvaTo.cyrAuditoriaFacSat
        Dim cyrFacPorAge As LorvaTo.cyrFacPorAge
        Dim cyrCmsPorAge As LorvaTo.cyrCmsPorAge
        Dim cyrCmsPorAgeRes As LorvaTo.cyrCmsPorAgeRes
        Dim cyrFacPorAgeRes As LorvaTo.cyrFacPorAgeRes
        Dim cyrPrecio2 As LorvaTo.cyrPrecios2
        Dim cyrPrecio As LorvaTo.cyrPrecios
        Dim cyrCtoVta As LorvaTo.cyrCtoVtaMes
        ' The locals on this line and on cyrCtoVtaAnualGpo below share the class
        ' cyrCtoVenAnualGpo. Branch 81 binds a table to this one, while branch 80 fills the other
        ' with parameters only and no data source.
        Dim cyrCtoVtaGpo As LorvaTo.cyrCtoVenAnualGpo
        Dim cyrCtoAnual As LorvaTo.cyrCtoVenAnual
        Dim cyrCtoVtaAnualGpo As LorvaTo.cyrCtoVenAnualGpo
        Dim cyrCompAnual As LorvaTo.cyrCompAnual
        Dim cyrCompAnualGraf As LorvaTo.cyrCompAnualGraf

        ' Report numbers must match a Case exactly. A value with no branch, such as 0, 50 or 87
        ' through 89, builds nothing and leaves the viewer as it was, and only the cursor reset at
        ' the end runs.
        Select Case modRep
            ' Branch 1 uses the form-level cyrReporte1 and passes only NombreEmpresa, so its
            ' layout needs no other parameter.
            Case 1
                Try
                    ' The view is copied into davCdx just before the conversion call, which takes
                    ' no arguments; the shared fields davCdx and datTabla are the only link
                    ' between this branch and that helper. Nearly every branch below repeats the
                    ' order: assign davCdx, convert, then bind datTabla.
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    ' datTabla is a shared field, so it holds whatever the conversion just left in
                    ' it for this call; the report is bound to that table before any parameter is
                    ' set.
                    cyrReporte1.SetDataSource(datTabla)
                    cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    ' The viewer gets the report only after data and parameters are in place, so
                    ' the first render already has the company name.
                    CrystalReportViewer1.ReportSource = cyrReporte1
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    ' The Visual Basic runtime fills the Err object from the caught exception, so
                    ' the dialog text is "Error al exhibir reporte:" followed at once by the error
                    ' number, a space and the description. There is no space after the colon. Many
                    ' branches use this same message form.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 2 is steered by mintRep, the same selector that branches 3 and 46 use. Only
            ' 0, 1 and 2 are handled, and any other value shows nothing.
            Case 2 'Imprime Inventario
                Select Case mintRep
                    Case 0 'Imprime Seleccion
                        ' The report is created before the Try, so a failure in the constructor is
                        ' not caught by this branch's handler; only binding and parameter errors
                        ' reach the message box.
                        cyrSel = New cyrSelecciones
                        Try
                            davCdx = modDataView '21/Enero/2010
                            Convierte_DataView_en_Tabla()
                            cyrSel.SetDataSource(datTabla)
                            cyrSel.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrSel
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Imprime CEC
                        ' Differs from the selection report only in its class, cyrCec; the data
                        ' and the single NombreEmpresa parameter are the same.
                        cyrCec = New cyrCec
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCec.SetDataSource(datTabla)
                            cyrCec.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCec
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2 'Imprime Bancos
                        ' Same pattern again, with cyrBancos bound to the converted table and only
                        ' the company name as a parameter.
                        cyrBan = New cyrBancos
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrBan.SetDataSource(datTabla)
                            cyrBan.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrBan
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 3 also reads mintRep. Value 0 prints the supplies listing with group filters,
            ' value 1 prints the type catalogue, and other values do nothing.
            Case 3 'Insumos 
                Select Case mintRep
                    Case 0 'Reporte de Insumos
                        cyrIns = New cyrInsumos
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrIns.SetDataSource(datTabla)
                            cyrIns.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            ' Tipo, Grupo and NombreGrupo come from modTip2, modGrupo and
                            ' modNombreGrupo. The same three fields feed branches 7, 33 and 40, so
                            ' the caller must set all three before any of those reports.
                            cyrIns.SetParameterValue("Tipo", modTip2)
                            cyrIns.SetParameterValue("Grupo", modGrupo)
                            cyrIns.SetParameterValue("NombreGrupo", modNombreGrupo)
                            CrystalReportViewer1.ReportSource = cyrIns
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            ' This handler shows only the exception's own message, not the Err
                            ' number and description that most neighbouring branches display.
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Tipos
                        ' The type catalogue receives only the company name; the group fields set
                        ' for the supplies report are not passed here.
                        cyrTipos = New cyrTipos
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrTipos.SetDataSource(datTabla)
                            cyrTipos.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrTipos
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 4 is steered by mintTipRep, a field separate from mTipRep (used by branches 6
            ' and 77) and from mintRep. Only 0 and 1 are handled.
            Case 4 'Catalogos
                Select Case mintTipRep
                    Case 0 'Reporte de Ivas
                        cyrIvas = New cyrIvas
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrIvas.SetDataSource(datTabla)
                            cyrIvas.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrIvas
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Impuestos Especiales
                        ' The class is cyrIesp and the local is cyrIes; both use the company name
                        ' as their only parameter and report failures with the exception message
                        ' alone.
                        cyrIes = New cyrIesp
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrIes.SetDataSource(datTabla)
                            cyrIes.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrIes
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 5 uses mRep, the selector that branches 22, 23, 25 and 85 also read. Whatever
            ' value mRep was left with by the caller decides which catalogue appears.
            Case 5 'Tablas
                Select Case mRep
                    Case 0 'Reporte de Ciudades
                        cyrCiu = New cyrCiudades
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCiu.SetDataSource(datTabla)
                            cyrCiu.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCiu
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Repor
                        ' cyrCatSat is bound to the converted table with only the company name;
                        ' its content is decided entirely by the rows in modDataView.
                        cyrCatsat = New cyrCatSat
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCatsat.SetDataSource(datTabla)
                            cyrCatsat.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCatsat
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2 'Repor
                        ' cyrCatMon follows the same steps as the previous catalogue case; only
                        ' the report class differs.
                        cyrCatmon = New cyrCatMon
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCatmon.SetDataSource(datTabla)
                            cyrCatmon.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCatmon
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 6 reads mTipRep. All three sub-reports pass modFiltros as Filtros, so the
            ' filter text the caller built appears in each heading.
            Case 6 'Reporte de Impuestos
                Select Case mTipRep
                    Case 0 'Reporte de FacturasPorImpuesto
                        cyrFacPorImp = New cyrFacPorImp
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacPorImp.SetDataSource(datTabla)
                            cyrFacPorImp.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacPorImp.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrFacPorImp
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de NotasDeCredito
                        ' cyrNotasDeCred receives the same two parameters as the tax report above,
                        ' NombreEmpresa and Filtros.
                        cyrNotasCr = New cyrNotasDeCred
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrNotasCr.SetDataSource(datTabla)
                            cyrNotasCr.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrNotasCr.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrNotasCr
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    ' This case builds cyrFacNotCred, not cyrNotasDeCred, so despite the matching
                    ' comment its layout is separate from case 1.
                    Case 2 'Reporte de NotasDeCredito
                        cyrFacNotCred = New cyrFacNotCred
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacNotCred.SetDataSource(datTabla)
                            cyrFacNotCred.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacNotCred.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrFacNotCred
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 7 binds the converted table to the form-level cyrReporte7 and passes the
            ' Tipo, Grupo and NombreGrupo trio used by the supplies report.
            Case 7 'TomaFisicaI
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte7.SetDataSource(datTabla)
                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte7.SetParameterValue("Tipo", modTip2)
                    cyrReporte7.SetParameterValue("Grupo", modGrupo)
                    cyrReporte7.SetParameterValue("NombreGrupo", modNombreGrupo)

                    CrystalReportViewer1.ReportSource = cyrReporte7
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 8 passes modFiltros as Filtros in addition to the company name, the pattern
            ' most numbered reports below follow.
            Case 8
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte8.SetDataSource(datTabla)
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte8.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte8
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 9 sends only the company name; everything else comes from the bound table.
            Case 9
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte9.SetDataSource(datTabla)
                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte

                    CrystalReportViewer1.ReportSource = cyrReporte9
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 10 fills its Titulo parameter from modFiltro, singular, which is a different
            ' field from modFiltros. A caller that sets only modFiltros leaves this title with
            ' whatever modFiltro last held.
            Case 10
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte10.SetDataSource(datTabla)
                    cyrReporte10.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte10.SetParameterValue("Titulo", modFiltro)

                    CrystalReportViewer1.ReportSource = cyrReporte10
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 11 has the same shape as branch 10, with the Titulo also taken from
            ' modFiltro, but a different form-level report object.
            Case 11
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte11.SetDataSource(datTabla)
                    cyrReporte11.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte11.SetParameterValue("Titulo", modFiltro)

                    CrystalReportViewer1.ReportSource = cyrReporte11
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branches 12 through 21 differ only in the form-level report object they bind. Each
            ' receives NombreEmpresa and Filtros and reports failures with the Err number and
            ' description.
            Case 12
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte12.SetDataSource(datTabla)
                    cyrReporte12.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte12.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte12
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' cyrReporte13 is a form member, so the Filtros value written here replaces the one
            ' from any earlier display of this report.
            Case 13
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte13.SetDataSource(datTabla)
                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte13.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte13
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 14
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte14.SetDataSource(datTabla)
                    cyrReporte14.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte14.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte14
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Same steps as the neighbouring numbered reports; the rows shown are exactly those
            ' left visible in modDataView by the caller.
            Case 15
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte15.SetDataSource(datTabla)
                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte15.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte15
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 16
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte16.SetDataSource(datTabla)
                    cyrReporte16.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte16.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte16
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 17 again passes the company and filter text only; grouping and totals, if
            ' any, live in its layout.
            Case 17
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte17.SetDataSource(datTabla)
                    cyrReporte17.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte17.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte17
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 18
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte18.SetDataSource(datTabla)
                    cyrReporte18.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte18.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte18
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 19 follows the common sequence; a missing Filtros parameter in its layout
            ' would end in the error dialog.
            Case 19
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte19.SetDataSource(datTabla)
                    cyrReporte19.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte19.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte19
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 20
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte20.SetDataSource(datTabla)
                    cyrReporte20.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte20.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte20
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 21 is the last of the uniform Filtros group before the sub-selectors resume.
            Case 21
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte21.SetDataSource(datTabla)
                    cyrReporte21.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte21.SetParameterValue("Filtros", modFiltros)

                    CrystalReportViewer1.ReportSource = cyrReporte21
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 22 reads mRep: 0 gives the by-group invoice listing with a Total, 1 gives the
            ' payment-recovery report, and other values do nothing.
            Case 22
                Select Case mRep
                    Case 0
                        cyrFacPorGpo = New LorvaTo.cyrFacPorGpo
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacPorGpo.SetDataSource(datTabla)
                            cyrFacPorGpo.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacPorGpo.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            ' Total comes from modDecTot, a value the caller computes beforehand
                            ' and the report prints as given. The same field feeds branches 23 and
                            ' 38.
                            cyrFacPorGpo.SetParameterValue("Total", modDecTot) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrFacPorGpo
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte RecuperacionPagos
                        cyrRecPag = New cyrRecPag
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrRecPag.SetDataSource(datTabla)
                            cyrRecPag.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            ' This report's filter parameter is named Filtro and is fed from
                            ' mFiltro, not from modFiltros.
                            cyrRecPag.SetParameterValue("Filtro", mFiltro) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrRecPag
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 23 reads mRep as well. Value 0 mirrors the by-group report but with
            ' cyrFacPorTip, and value 1 lists invoices from a separate source.
            Case 23
                Select Case mRep
                    Case 0
                        cyrFacPorTip = New LorvaTo.cyrFacPorTip
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacPorTip.SetDataSource(datTabla)
                            cyrFacPorTip.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacPorTip.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            ' As in branch 22, Total takes modDecTot, so the caller must refresh
                            ' it for the tipo grouping before calling.
                            cyrFacPorTip.SetParameterValue("Total", modDecTot) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrFacPorTip
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Facturas En Paragon
                        cyrFacEnPar = New LorvaTo.cyrFacEnPar
                        Try
                            ' This case skips davCdx and the conversion helper. DataView.ToTable
                            ' builds a new DataTable holding only the rows the view currently
                            ' shows, in its sort order.
                            datTabla = modDataView.ToTable
                            cyrFacEnPar.SetDataSource(datTabla)
                            cyrFacEnPar.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacEnPar.SetParameterValue("Filtro", mFiltro) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrFacEnPar
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 24 loads a quote layout chosen at run time, fills a long list of document
            ' fields, and then either previews or prints depending on a flag.
            Case 24
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla() 'Creamos la tabla para imprimir
                    ' The path is the concatenation strPF & strDirSie & strDirFac & "\Presupuesto"
                    ' & modForPre & ".rpt". With modForPre set to "2", for example, the file
                    ' loaded is Presupuesto2.rpt inside that folder.
                    strFactura = strPF & strDirSie & strDirFac & "\Presupuesto" & modForPre & ".rpt"
                    ' Load must come before binding and parameters, because those apply to the
                    ' layout that is currently loaded. A missing file throws here and the error
                    ' dialog is shown instead.
                    cyrReporte24.Load(strFactura)
                    cyrReporte24.SetDataSource(datTabla)
                    cyrReporte24.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    ' "##.00" keeps two decimals and drops an integer part of zero. For example 16
                    ' becomes "IVA  16.00 %", with two spaces after IVA, while 0 becomes "IVA  .00
                    ' %".
                    strIva = "IVA  " & Format(modDecPorIva, "##.00").ToString & " %"
                    cyrReporte24.SetParameterValue("Moneda", modMoneda)
                    ' Iva carries the tax amount (modDecIva), while Piva carries the percentage
                    ' text built above; branch 27 passes the percentage as a number instead.
                    cyrReporte24.SetParameterValue("Iva", modDecIva)
                    cyrReporte24.SetParameterValue("Piva", strIva)
                    cyrReporte24.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte24.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte24.SetParameterValue("Mensaje", modMensaje2)
                    cyrReporte24.SetParameterValue("LugarExp", mLugExp)
                    ' The quote takes the customer address from modDom, modCol, modCiu, modCp and
                    ' modRfc, whereas the invoice branches use the mCli fields for the customer.
                    cyrReporte24.SetParameterValue("Domicilio", modDom)
                    cyrReporte24.SetParameterValue("Colonia", modCol)
                    cyrReporte24.SetParameterValue("Ciudad", modCiu)
                    cyrReporte24.SetParameterValue("Cp", modCp)
                    cyrReporte24.SetParameterValue("Rfc", modRfc)
                    cyrReporte24.SetParameterValue("Folio", modFol)
                    cyrReporte24.SetParameterValue("Curp", modCurp)
                    cyrReporte24.SetParameterValue("Facturar", modFacturar)
                    cyrReporte24.SetParameterValue("MsgTraspaso", modMsgTra)
                    cyrReporte24.SetParameterValue("DesEsp", mDesEsp)
                    cyrReporte24.SetParameterValue("DesLey", mDesLey)
                    ' Delivery date and time, advance payment and balance come from mFecEnt,
                    ' mHorEnt, mdecAnt and mdecSal as the caller left them; nothing here checks or
                    ' formats them.
                    cyrReporte24.SetParameterValue("FecEnt", mFecEnt)
                    cyrReporte24.SetParameterValue("HorEnt", mHorEnt)
                    cyrReporte24.SetParameterValue("Anticipo", mdecAnt)
                    cyrReporte24.SetParameterValue("Saldo", mdecSal)
                    cyrReporte24.SetParameterValue("Telefono", mTelCli)

                    CrystalReportViewer1.ReportSource = cyrReporte24
                    CrystalReportViewer1.Zoom(1)
                    ' Character 21 of modVecFac decides the output. "1" keeps the quote in the
                    ' viewer; anything else prints it and closes the form. Mid returns an empty
                    ' string when modVecFac is shorter than 21 characters, so a short flag string
                    ' means print and close.
                    If Mid(modVecFac, 21, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte24
                        CrystalReportViewer1.Zoom(1)
                    Else
                        ' Prints one copy, uncollated. Start and end pages of 0 mean the whole
                        ' report, and it goes to the printer stored in the layout.
                        cyrReporte24.PrintToPrinter(1, False, 0, 0)
                        ' Closing the form does not leave this method; execution continues after
                        ' the Select and the cursor is still reset.
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branch 25 reads mRep: 0 shows the agents report and 1 shows the electronic-invoice
            ' audit. Both create their report inside the Try, so constructor failures are also
            ' reported.
            Case 25
                Select Case mRep
                    Case 0 'Reporte de Agentes SubMayores a 12 Meses
                        Try
                            cyrAgentes = New cyrAgentes
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrAgentes.SetDataSource(datTabla)
                            cyrAgentes.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrAgentes
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Auditoria de Facturas Electronicas
                        Try
                            cyrAuditoria = New cyrAuditoriaFacSat
                            davCdx = modDataView
                            ' The audit converts with davCdx.ToTable directly instead of the
                            ' helper, so it gets exactly the rows and order the view exposes.
                            datTabla = davCdx.ToTable()
                            cyrAuditoria.SetDataSource(datTabla)
                            cyrAuditoria.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrAuditoria
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 26 passes company and filters and, on failure, shows only the exception's
            ' message.
            Case 26
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte26.SetDataSource(datTabla)
                    cyrReporte26.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte26.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte26
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 27 prints a pre-electronic invoice or credit note from a file layout, after
            ' cleaning address fields.
            Case 27
                Try
                    davCdx = modDataView
                    'Quitamos posibles espacios al inicio o final
                    modNombreEmpresa = modNombreEmpresa.Trim
                    ' Trim on a Nothing string raises NullReferenceException. Each small Try turns
                    ' that case into "", so later concatenations never fail. For example "  Centro
                    ' " becomes "Centro", and Nothing becomes "".
                    Try
                        modNum = modNum.Trim
                    Catch ex As Exception
                        modNum = ""
                    End Try
                    Try
                        modCiu = modCiu.Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modEdo = modEdo.Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try
                    Try
                        ' Customer street and number are trimmed separately because they are
                        ' joined with a single space for the Domicilio parameter below.
                        mCliDom = mCliDom.Trim
                    Catch ex As Exception
                        mCliDom = ""
                    End Try
                    Try
                        mCliNum = mCliNum.Trim
                    Catch ex As Exception
                        mCliNum = ""
                    End Try
                    Try
                        mCliCol = mCliCol.Trim
                    Catch ex As Exception
                        mCliCol = ""
                    End Try
                    Try
                        mCliCiu = mCliCiu.Trim
                    Catch ex As Exception
                        mCliCiu = ""
                    End Try
                    Try
                        mCliEdo = mCliEdo.Trim
                    Catch ex As Exception
                        mCliEdo = ""
                    End Try


                    ' The converted table must exist before the layout is loaded, because it is
                    ' bound right after Load.
                    Convierte_DataView_en_Tabla()
                    ' mBolNotaDeCredito picks the file family. False loads "Factura" followed by
                    ' modForFac; True loads "cyrNotaCred" followed by modForFac. Both files sit in
                    ' the same strPF, strDirSie and strDirFac folder.
                    If mBolNotaDeCredito = False Then
                        strFactura = strPF & strDirSie & strDirFac & "\Factura" & modForFac & ".rpt"
                    Else
                        strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCred" & modForFac & ".rpt"
                    End If
                    cyrReporte27.Load(strFactura)
                    cyrReporte27.SetDataSource(datTabla)
                    cyrReporte27.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte27.SetParameterValue("Moneda", modMoneda)
                    cyrReporte27.SetParameterValue("Iva", modDecIva)
                    ' Unlike the quote branch, Piva here is the raw numeric modDecPorIva, so the
                    ' layout must format it itself.
                    cyrReporte27.SetParameterValue("Piva", modDecPorIva)
                    cyrReporte27.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte27.SetParameterValue("Reimpresion", modStaRei)
                    ' Poliza and Reviso take modClavePol and modRevAut unchanged. The "SP" default
                    ' applied in branch 72 does not happen here.
                    cyrReporte27.SetParameterValue("Poliza", modClavePol)
                    cyrReporte27.SetParameterValue("Reviso", modRevAut)
                    cyrReporte27.SetParameterValue("Mensaje", modMensaje)
                    cyrReporte27.SetParameterValue("LugarExp", mLugExp)
                    cyrReporte27.SetParameterValue("Interes", modInteres)
                    ' The joined text keeps its single space even when both parts are empty, so an
                    ' empty address prints as one blank.
                    cyrReporte27.SetParameterValue("Domicilio", mCliDom & " " & mCliNum)
                    cyrReporte27.SetParameterValue("Colonia", mCliCol)
                    ' City and state are joined with a single space here, while branches 72 and 75
                    ' use ", ".
                    cyrReporte27.SetParameterValue("Ciudad", mCliCiu & " " & mCliEdo)
                    cyrReporte27.SetParameterValue("Cp", mCliCp)
                    cyrReporte27.SetParameterValue("Rfc", mCliRfc)
                    cyrReporte27.SetParameterValue("Folio", mCliFol)
                    cyrReporte27.SetParameterValue("Curp", mCliCurp)
                    ' Character 9 of modVecFac chooses preview ("1") or a direct print followed by
                    ' closing the form. Branches 72 and 75 read the same flag.
                    If Mid(modVecFac, 9, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte27
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte27.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            ' Branch 28 sends only the company name and reports failures with the exception
            ' message.
            Case 28
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte28.SetDataSource(datTabla)
                    cyrReporte28.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    CrystalReportViewer1.ReportSource = cyrReporte28
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branches 29, 30 and 31 share one shape: the converted table plus NombreEmpresa and
            ' Filtros on their own form-level report.
            Case 29
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte29.SetDataSource(datTabla)
                    cyrReporte29.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte29.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte29
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 30
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte30.SetDataSource(datTabla)
                    cyrReporte30.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte30.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte30
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 31
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte31.SetDataSource(datTabla)
                    cyrReporte31.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte31.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte31
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branch 32 passes only the company name.
            Case 32
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte32.SetDataSource(datTabla)
                    cyrReporte32.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte32
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 33 again uses the Tipo, Grupo and NombreGrupo trio, so the caller must set
            ' modTip2, modGrupo and modNombreGrupo first.
            Case 33 'TomaFisicaBorradores
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte33.SetDataSource(datTabla)
                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte33.SetParameterValue("Tipo", modTip2)
                    cyrReporte33.SetParameterValue("Grupo", modGrupo)
                    cyrReporte33.SetParameterValue("NombreGrupo", modNombreGrupo)

                    CrystalReportViewer1.ReportSource = cyrReporte33
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 34 uses the common Filtros pattern, with exception-message error reporting.
            Case 34
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte34.SetDataSource(datTabla)
                    cyrReporte34.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte34.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte34
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 35 adds print date, title, year and CanImp parameters from modFecImp, modTit,
            ' modAno and modCanImp. Its dialog is titled "Status" rather than "Error".
            Case 35
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte35.SetDataSource(datTabla)
                    cyrReporte35.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte35.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte35.SetParameterValue("Titulo", modTit)
                    cyrReporte35.SetParameterValue("Ano", modAno)
                    cyrReporte35.SetParameterValue("CanImp", modCanImp)
                    CrystalReportViewer1.ReportSource = cyrReporte35
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' ConfiguraReporte sits after the Try, so it runs whether or not the report was
                ' bound, and any exception it raises is not caught by this branch.
                ConfiguraReporte()
            Case 36
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte36.SetDataSource(datTabla)
                    cyrReporte36.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte36
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            ' Branch 37 prints a sales note from a file layout named after modForNot. It also sets
            ' the target printer and creates a PDF in both the preview and print paths.
            Case 37
                Try
                    davCdx = modDataView
                    ' Uses ToTable directly, like branches 23 and 25, while still storing the view
                    ' in davCdx.
                    datTabla = modDataView.ToTable
                    ' For example, modForNot "1" loads Nota1.rpt from the strPF, strDirSie and
                    ' strDirFac folder. The layout must declare every parameter set below.
                    strFactura = strPF & strDirSie & strDirFac & "\Nota" & modForNot & ".rpt"
                    cyrReporte37.Load(strFactura)
                    cyrReporte37.SetDataSource(datTabla)
                    cyrReporte37.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte37.SetParameterValue("Iva", modDecIva)
                    cyrReporte37.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte37.SetParameterValue("Mensaje", modMensaje)
                    cyrReporte37.SetParameterValue("Domicilio", modDom)
                    cyrReporte37.SetParameterValue("Colonia", modCol)
                    cyrReporte37.SetParameterValue("Ciudad", modCiu)
                    cyrReporte37.SetParameterValue("Rfc", modRfc)
                    ' Pagos and Cambio take mdecFpPag and mdecFpSal, the amounts the caller
                    ' computed for the payment and the change.
                    cyrReporte37.SetParameterValue("Pagos", mdecFpPag)
                    cyrReporte37.SetParameterValue("Cambio", mdecFpSal)
                    ' The logged-in user's number and name go onto the note from
                    ' modClaveUsuarioAcceso and modNombreUsuarioAcceso.
                    cyrReporte37.SetParameterValue("NumUsu", modClaveUsuarioAcceso)
                    cyrReporte37.SetParameterValue("NomUsu", modNombreUsuarioAcceso)

                    CrystalReportViewer1.ReportSource = cyrReporte37
                    CrystalReportViewer1.Zoom(1)
                    ' The printer name is set before the flag check, so a direct print below goes
                    ' to modImpNot instead of the printer saved in the layout.
                    cyrReporte37.PrintOptions.PrinterName = modImpNot

                    ' Character 23 of modVecFac keeps the note on screen when it is "1". Either
                    ' way Crear_Pdf runs, and in the print path it runs after printing and before
                    ' the form closes.
                    If Mid(modVecFac, 23, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte37
                        CrystalReportViewer1.Zoom(1)
                        Crear_Pdf()
                    Else
                        cyrReporte37.PrintToPrinter(1, False, 0, 0)
                        Crear_Pdf()
                        Me.Close()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 38 passes filters and the precomputed total modDecTot alongside the company
            ' name.
            Case 38 'HojaDeRuta
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte38.SetDataSource(datTabla)
                    cyrReporte38.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte38.SetParameterValue("Filtros", modFiltros)
                    cyrReporte38.SetParameterValue("Total", modDecTot)
                    CrystalReportViewer1.ReportSource = cyrReporte38
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 39 reads mintCms: 0 shows the detailed agent invoices and 1 shows the
            ' commission summary. Both receive NombreEmpresa and Filtros.
            Case 39
                Select Case mintCms
                    Case 0 'Imprime Comisiones por Agentes Detallado
                        cyrFacPorAge = New cyrFacPorAge
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacPorAge.SetDataSource(datTabla)
                            cyrFacPorAge.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacPorAge.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrFacPorAge
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Imprime Comisiones por Agente Resumido
                        cyrCmsPorAge = New cyrCmsPorAge
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCmsPorAge.SetDataSource(datTabla)
                            cyrCmsPorAge.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrCmsPorAge.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCmsPorAge
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 40 uses the Tipo, Grupo and NombreGrupo trio on the form-level cyrReporte40.
            Case 40
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte40.SetDataSource(datTabla)
                    cyrReporte40.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte40.SetParameterValue("Tipo", modTip2)
                    cyrReporte40.SetParameterValue("Grupo", modGrupo)
                    cyrReporte40.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte40
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 41 sends only the company name.
            Case 41
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte41.SetDataSource(datTabla)
                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte41
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 42 also reads mintCms but uses the classes ending in Res, cyrFacPorAgeRes and
            ' cyrCmsPorAgeRes, despite the comments matching branch 39.
            Case 42
                Select Case mintCms
                    Case 0 'Imprime Comisiones por Agentes Detallado
                        cyrFacPorAgeRes = New cyrFacPorAgeRes
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrFacPorAgeRes.SetDataSource(datTabla)
                            cyrFacPorAgeRes.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrFacPorAgeRes.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrFacPorAgeRes
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Imprime Comisiones por Agente Resumido
                        cyrCmsPorAgeRes = New cyrCmsPorAgeRes
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCmsPorAgeRes.SetDataSource(datTabla)
                            cyrCmsPorAgeRes.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrCmsPorAgeRes.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrCmsPorAgeRes
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 43 names its second parameter Almacen but fills it from modFiltros, so the
            ' filter text the caller built is what appears there.
            Case 43
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte43.SetDataSource(datTabla)
                    cyrReporte43.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte43.SetParameterValue("Almacen", modFiltros) 'envia parametro al reporte
                    CrystalReportViewer1.ReportSource = cyrReporte43
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branches 44 and 45 bind the table and pass company and filters; they differ in how a
            ' failure is worded.
            Case 44
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte44.SetDataSource(datTabla)
                    cyrReporte44.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte44.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                    CrystalReportViewer1.ReportSource = cyrReporte44
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 45
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte45.SetDataSource(datTabla)
                    cyrReporte45.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte45.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte45
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 46 reads mintRep: 0 shows service sheets by item and 1 shows the detailed
            ' service sheets, both with Filtros.
            Case 46
                Select Case mintRep
                    Case 0 'Reporte de HojasDeServicio por Articulo
                        cyrHojSer = New cyrHojSer
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrHojSer.SetDataSource(datTabla)
                            cyrHojSer.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrHojSer.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrHojSer
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte De Hojas de Servicio Detallado
                        cyrHojSer2 = New cyrHojSer2
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrHojSer2.SetDataSource(datTabla)
                            cyrHojSer2.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                            cyrHojSer2.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                            CrystalReportViewer1.ReportSource = cyrHojSer2
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branches 47 through 49 are identical apart from their report object, each with
            ' NombreEmpresa and Filtros.
            Case 47
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte47.SetDataSource(datTabla)
                    cyrReporte47.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte47.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte47
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 48
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte48.SetDataSource(datTabla)
                    cyrReporte48.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte48.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte48
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 49
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte49.SetDataSource(datTabla)
                    cyrReporte49.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte49.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte49
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branch 51 follows branch 49 directly; there is no branch 50, so modRep 50 shows
            ' nothing.
            Case 51
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte51.SetDataSource(datTabla)
                    cyrReporte51.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte51
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 52 sends only the company name.
            Case 52
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte52.SetDataSource(datTabla)
                    cyrReporte52.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte52
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Despite the TomaFisicaI comment shared with branch 7, this branch passes Filtros,
            ' not the Tipo, Grupo and NombreGrupo trio.
            Case 53 'TomaFisicaI
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte53.SetDataSource(datTabla)
                    cyrReporte53.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte53.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte53
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branches 54 through 56 follow the Filtros pattern, with failures shown as the
            ' exception message.
            Case 54
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte54.SetDataSource(datTabla)
                    cyrReporte54.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte54.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte54
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 55
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte55.SetDataSource(datTabla)
                    cyrReporte55.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte55.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte55
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 56
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte56.SetDataSource(datTabla)
                    cyrReporte56.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte56.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte56
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branches 57 to 59 pass only the company name, with Err-based error text.
            Case 57
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte57.SetDataSource(datTabla)
                    cyrReporte57.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte57
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 58
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte58.SetDataSource(datTabla)
                    cyrReporte58.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte58
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 59
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte59.SetDataSource(datTabla)
                    cyrReporte59.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte59
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            ' Branches 60 to 65 repeat the Filtros pattern on their own form-level reports.
            Case 60
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte60.SetDataSource(datTabla)
                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte60.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte60
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 61
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte61.SetDataSource(datTabla)
                    cyrReporte61.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte61.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte61
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 62
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte62.SetDataSource(datTabla)
                    cyrReporte62.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte62.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte62
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 63
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte63.SetDataSource(datTabla)
                    cyrReporte63.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte63.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte63
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 64
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte64.SetDataSource(datTabla)
                    cyrReporte64.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte64.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte64
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 65
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte65.SetDataSource(datTabla)
                    cyrReporte65.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte65.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte65
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branches 66 and 67 add an Aud parameter filled from modAudCxc, which the caller must
            ' set together with the filters.
            Case 66
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte66.SetDataSource(datTabla)
                    cyrReporte66.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte66.SetParameterValue("Filtros", modFiltros)
                    cyrReporte66.SetParameterValue("Aud", modAudCxc)
                    CrystalReportViewer1.ReportSource = cyrReporte66
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 67
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte67.SetDataSource(datTabla)
                    cyrReporte67.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte67.SetParameterValue("Filtros", modFiltros)
                    cyrReporte67.SetParameterValue("Aud", modAudCxc)
                    CrystalReportViewer1.ReportSource = cyrReporte67
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branches 68 and 69 use the plain Filtros pattern.
            Case 68
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte68.SetDataSource(datTabla)
                    cyrReporte68.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte68.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte68
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 69
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte69.SetDataSource(datTabla)
                    cyrReporte69.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte69.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte69
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branches 70 and 71 pass only the company name.
            Case 70
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte70.SetDataSource(datTabla)
                    cyrReporte70.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte70
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 71
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte71.SetDataSource(datTabla)
                    cyrReporte71.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte71
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 72 picks an electronic invoice or credit-note layout from several flags,
            ' binds the main table and, for transfers, four sub-tables. It then fills the issuer,
            ' customer, folio and tax parameters and chooses between preview, print, PDF and
            ' closing the form.
            Case 72                '72 Factura Electrónica
                ' This runs before the Try. When character 96 of modVecFac is "1", mLugExp is
                ' overwritten with mLugExp2 and keeps that value after the call.
                If Mid(modVecFac, 96, 1) = "1" Then  'Dirección de la Sucursal en Factura
                    mLugExp = mLugExp2
                End If
                Try
                    ' The layout is chosen in layers. First it depends on invoice or credit note.
                    ' Within each, flag 86 wins over everything. Otherwise flag 64 picks the CFDI
                    ' layouts, and only then does flag 96 pick the newer set. With 86 "0", 64 "1"
                    ' and 96 "1", for example, the name depends on mTipFacRep.
                    If mBolNotaDeCredito = False Then
                        If Mid(modVecFac, 86, 1) = "1" Then  'Codigo de Barra Bidimensional
                            strFactura = strPF & strDirSie & strDirFac & "\cyrCBB" & modForFac & ".rpt"
                        Else
                            If Mid(modVecFac, 64, 1) = "1" Then 'Usa Nuevos Reportes acorde al estandar CFDI-33
                                If Mid(modVecFac, 96, 1) = "1" Then 'Usa Nuevos Reportes acorde al estandar CFDI-40
                                    ' mTipFacRep is compared with the strings "0" to "6". A value
                                    ' outside them matches no Case and leaves strFactura as it was
                                    ' before this call.
                                    Select Case mTipFacRep
                                        Case "0"
                                            ' When mRe is 1, mTipFac "0" selects cyrCfdiRe2 and
                                            ' any other mTipFac selects cyrCfdiRe. mCliRfc is then
                                            ' replaced by mCliRfcXml for the Rfc parameter, and
                                            ' the field keeps that value.
                                            If mRe = 1 Then
                                                If mTipFac = "0" Then
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiRe2" & modForFac & ".rpt"
                                                Else
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiRe" & modForFac & ".rpt"
                                                End If
                                                mCliRfc = mCliRfcXml
                                            Else
                                                ' The same mdecDsc decides the layout here and
                                                ' whether Descuento is set later. For example 0
                                                ' loads cyrCfdiS, while 125.5 loads cyrCfdiSD and
                                                ' later sets Descuento to 125.5.
                                                If mdecDsc = 0 Then
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiS" & modForFac & ".rpt"
                                                Else
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiSD" & modForFac & ".rpt"
                                                End If
                                            End If
                                        Case "1" 'Honorarios
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiHonS" & modForFac & ".rpt"
                                        Case "2" 'Arrendamiento
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiArrS" & modForFac & ".rpt"
                                        Case "3" 'Flete Nacional
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiFletS" & modForFac & ".rpt"
                                        ' Types "3" and "4" both load cyrCfdiFletS.
                                        Case "4" 'Flete Internacional
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiFletS" & modForFac & ".rpt"
                                        Case "5" 'Flete Con CartaPorte
                                            ' For type "5", mCp 0 gives cyrCfdiFletS and 1 gives
                                            ' the cyrCfdiFletScp variant; any other mCp leaves
                                            ' strFactura unchanged.
                                            Select Case mCp
                                                Case 0
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiFletS" & modForFac & ".rpt"
                                                Case 1
                                                    strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiFletScp" & modForFac & ".rpt"
                                            End Select
                                        Case "6" 'Factura de  Traslado
                                            ' Type "6" first takes cyrCfdiTras and switches to
                                            ' cyrCfdiTrascp only when mCp is exactly 1.
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiTras" & modForFac & ".rpt"
                                            If mCp = 1 Then
                                                strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiTrascp" & modForFac & ".rpt"
                                            End If
                                    End Select
                                Else
                                    ' Without flag 96 the same codes map to older names. For
                                    ' example "3" loads cyrCfdiDesp here but cyrCfdiFletS in the
                                    ' newer set, and "6" has no Case at all.
                                    Select Case mTipFacRep
                                        Case "0"
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdi" & modForFac & ".rpt"
                                        Case "1" 'Honorarios
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiHon" & modForFac & ".rpt"
                                        Case "2" 'Arrendamiento
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiArr" & modForFac & ".rpt"
                                        Case "3" 'Flete Internacional
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiDesp" & modForFac & ".rpt"
                                        Case "4" 'Resico Físicas
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiResi" & modForFac & ".rpt"
                                        Case "5" 'Fletes
                                            strFactura = strPF & strDirSie & strDirFac & "\cyrCfdiFlet" & modForFac & ".rpt"
                                    End Select
                                End If
                            Else
                                ' With flag 64 off, every invoice type uses the single FacEle
                                ' layout plus modForFac.
                                strFactura = strPF & strDirSie & strDirFac & "\FacEle" & modForFac & ".rpt"
                            End If
                        End If
                    Else
                        ' Credit notes do not look at mTipFacRep. They choose only among
                        ' cyrNotaCredCBB, cyrNotaCredCfdiS, cyrNotaCredCfdi and cyrNotaCredCfd,
                        ' using flags 86, 64 and 96 in the same order as invoices.
                        If Mid(modVecFac, 86, 1) = "1" Then  'Codigo de Barra Bidimensional
                            strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCredCBB" & modForFac & ".rpt"
                        Else
                            If Mid(modVecFac, 64, 1) = "1" Then 'Usa Nuevos Reportes acorde al estandar CFDI-33
                                If Mid(modVecFac, 96, 1) = "1" Then 'Usa Nuevos Reportes acorde al estandar CFDI-40
                                    strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCredCfdiS" & modForFac & ".rpt"
                                Else
                                    strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCredCfdi" & modForFac & ".rpt"
                                End If
                            Else
                                strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCredCfd" & modForFac & ".rpt"
                            End If
                        End If
                    End If
                    ' A missing or unreadable layout file throws here. The outer Catch shows the
                    ' bare message and nothing is displayed or printed.
                    cyrReporte72.Load(strFactura)
                    ' The main table comes straight from modDataView.ToTable. This branch never
                    ' touches davCdx or the conversion helper.
                    datTabla = modDataView.ToTable
                    cyrReporte72.SetDataSource(datTabla)
                    'Quitamos posibles espacios al inicio o final
                    modNombreEmpresa = modNombreEmpresa.Trim
                    Try
                        modNum = modNum.Trim
                    Catch ex As Exception
                        modNum = ""
                    End Try
                    Try
                        modCiu = modCiu.Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modEdo = modEdo.Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try
                    Try
                        mCliDom = mCliDom.Trim
                    Catch ex As Exception
                        mCliDom = ""
                    End Try
                    Try
                        mCliNum = mCliNum.Trim
                    Catch ex As Exception
                        mCliNum = ""
                    End Try
                    Try
                        mCliCol = mCliCol.Trim
                    Catch ex As Exception
                        mCliCol = ""
                    End Try
                    Try
                        mCliCiu = mCliCiu.Trim
                    Catch ex As Exception
                        mCliCiu = ""
                    End Try
                    Try
                        mCliEdo = mCliEdo.Trim
                    Catch ex As Exception
                        mCliEdo = ""
                    End Try

                    ' A blank, whitespace-only or Nothing modClavePol becomes "SP". A non-blank
                    ' value is kept as is, untrimmed, so " P12" stays " P12".
                    Try
                        If Len(modClavePol.Trim) = 0 Then
                            modClavePol = "SP"
                        End If
                    Catch ex As Exception
                        modClavePol = "SP"
                    End Try
                    cyrReporte72.SetDataSource(datTabla)

                    ' For transfers the four views mdavCdxUb, mdavCdxMe, mdavCdxTr and mdavCdxFt
                    ' feed subreports with these exact names, which the loaded layout must
                    ' contain. datTabla is reused for each, so it ends up holding the FiguraTransp
                    ' table.
                    If mTipFacRep = "6" Then
                        datTabla = mdavCdxUb.ToTable
                        cyrReporte72.Subreports("Ubicaciones").SetDataSource(datTabla)
                        datTabla = mdavCdxMe.ToTable
                        cyrReporte72.Subreports("Mercancias").SetDataSource(datTabla)
                        datTabla = mdavCdxTr.ToTable
                        cyrReporte72.Subreports("Transporte").SetDataSource(datTabla)
                        datTabla = mdavCdxFt.ToTable
                        cyrReporte72.Subreports("FiguraTransp").SetDataSource(datTabla)
                        ' The transport flag text is prefixed, so an mTraInt_cp of "No" prints
                        ' "Transporte internacional: No".
                        cyrReporte72.SetParameterValue("TraInt", "Transporte internacional: " & mTraInt_cp)
                    End If

                    cyrReporte72.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Issuer address lines are joined from modDom and modNum with a space, and
                    ' from modCiu and modEdo with ", ". For example "Ciudad" and "Estado" give
                    ' "Ciudad, Estado".
                    cyrReporte72.SetParameterValue("DomicilioEmp", modDom & " " & modNum)
                    cyrReporte72.SetParameterValue("ColoniaEmp", modCol)
                    cyrReporte72.SetParameterValue("CiudadEmp", modCiu & ", " & modEdo)
                    cyrReporte72.SetParameterValue("RfcEmp", modRfc)
                    cyrReporte72.SetParameterValue("CpEmp", modCodPos)
                    ' Character 107 of modVecCom, a different flag string, decides whether PaisEmp
                    ' shows mNomCom. If setting it throws, the parameter is set to "" instead;
                    ' when the flag is off it is always "".
                    If Mid(modVecCom, 107, 1) = "1" Then  'Incluye Ubicación del Pais
                        Try
                            cyrReporte72.SetParameterValue("PaisEmp", mNomCom)
                        Catch ex As Exception
                            cyrReporte72.SetParameterValue("PaisEmp", "")
                        End Try
                    Else
                        cyrReporte72.SetParameterValue("PaisEmp", "")
                    End If
                    cyrReporte72.SetParameterValue("MunicipioEmp", modMun)
                    cyrReporte72.SetParameterValue("Moneda", modMoneda)
                    cyrReporte72.SetParameterValue("Iva", modDecIva)
                    cyrReporte72.SetParameterValue("Piva", modDecPorIva)
                    cyrReporte72.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte72.SetParameterValue("Reimpresion", modStaRei)

                    ' Poliza and Reviso are filled only when mRe is 0. With mRe 1, Poliza gets
                    ' mPoliza only when flag 96 is on, so in the other combinations it stays at
                    ' the layout's default.
                    If mRe = 0 Then
                        cyrReporte72.SetParameterValue("Poliza", modClavePol)
                        cyrReporte72.SetParameterValue("Reviso", modRevAut)
                    End If

                    cyrReporte72.SetParameterValue("Mensaje", modMensaje)
                    cyrReporte72.SetParameterValue("LugarExp", mLugExp)
                    cyrReporte72.SetParameterValue("Interes", modInteres)
                    cyrReporte72.SetParameterValue("Domicilio", mCliDom & " " & mCliNum)
                    cyrReporte72.SetParameterValue("Colonia", mCliCol)
                    cyrReporte72.SetParameterValue("Ciudad", mCliCiu & ", " & mCliEdo)
                    cyrReporte72.SetParameterValue("Municipio", mCliMun)
                    cyrReporte72.SetParameterValue("Cp", mCliCp)
                    cyrReporte72.SetParameterValue("Rfc", mCliRfc)
                    ' Folio receives the fixed text "Versión 4.0" on every path of this branch,
                    ' whatever the flags; the real folio travels in FeFolio.
                    cyrReporte72.SetParameterValue("Folio", "Versión 4.0")
                    cyrReporte72.SetParameterValue("Curp", mCliCurp)
                    cyrReporte72.SetParameterValue("mMail", mMail)
                    ' Comentario is set for mRe 0, and CveCli and MunExp for mRe 1; any other mRe
                    ' value gets none of the three.
                    If mRe = 0 Then
                        cyrReporte72.SetParameterValue("Comentario", modComent)
                    End If
                    If mRe = 1 Then
                        cyrReporte72.SetParameterValue("CveCli", mCliCve)
                        cyrReporte72.SetParameterValue("MunExp", mMunExe)
                    End If
                    ' DiasCred is set for invoices only when flag 86 is off, flag 64 is on and mRe
                    ' is 0. For credit notes it is set only when flag 96 is on and mRe is 0.
                    If mBolNotaDeCredito = False Then
                        If Mid(modVecFac, 86, 1) <> "1" Then 'Codigo de Barra Bidimensional
                            If Mid(modVecFac, 64, 1) = "1" AndAlso mRe = 0 Then 'Usa Nuevos Reportes acorde al estandar CFDI-33
                                cyrReporte72.SetParameterValue("DiasCred", mDiasCred)
                            End If
                        End If
                    Else
                        If Mid(modVecFac, 96, 1) = "1" AndAlso mRe = 0 Then
                            cyrReporte72.SetParameterValue("DiasCred", mDiasCred)
                        End If
                    End If
                    strFolio = mFeFol
                    ' CInt drops leading zeros, so " 0042" becomes "42". A non-numeric mFeFol
                    ' throws and ends the branch in the outer Catch. Both assignments target the
                    ' same member, so the text from mFeFol is replaced.
                    Me.strFolio = CInt(mFeFol.Trim).ToString
                    If Mid(modVecFac, 64, 1) = "1" Then 'Activa Cfd3.3
                        ' With flag 64 on the folio is left-padded to eight characters, for
                        ' example "42" becomes "00000042". A folio longer than eight digits makes
                        ' the StrDup count negative, which throws.
                        strFolio = StrDup(8 - Len(strFolio), "0") & strFolio
                    End If
                    If Mid(modVecFac, 96, 1) = "1" Then
                        ' Under flag 96 FeFolio is the eight-character folio without the series;
                        ' otherwise the series is prefixed. For example mFeSer "A" and "00000042"
                        ' give "A00000042".
                        cyrReporte72.SetParameterValue("FeFolio", StrDup(8 - Len(strFolio.Trim), "0") & strFolio.Trim)
                        cyrReporte72.SetParameterValue("TipoComprobante", mTipoDeComprobante)
                        cyrReporte72.SetParameterValue("RfcPac", mRfcPac)
                        cyrReporte72.SetParameterValue("TipRel", mTipRel)
                        cyrReporte72.SetParameterValue("UuidRel", mUuidRel)
                        If mRe = 1 Then
                            cyrReporte72.SetParameterValue("Poliza", mPoliza)
                        End If
                    Else
                        cyrReporte72.SetParameterValue("FeFolio", mFeSer & strFolio)
                    End If
                    cyrReporte72.SetParameterValue("FeSerie", mFeSer)
                    ' With flag 64 the PAC name gets the prefix "Timbrado por "; otherwise mNomPac
                    ' is printed alone.
                    If Mid(modVecFac, 64, 1) = "1" Then 'Activa Cfd3.3
                        cyrReporte72.SetParameterValue("TimbradoPor", "Timbrado por " & mNomPac)
                    Else
                        cyrReporte72.SetParameterValue("TimbradoPor", mNomPac)
                    End If
                    ' Tax regime name, payment form, payment-method description and account come
                    ' from mRegFisEmpNom, mForPag, mMetPagDes and mCtaPag as the caller prepared
                    ' them.
                    cyrReporte72.SetParameterValue("RegFis", mRegFisEmpNom)
                    cyrReporte72.SetParameterValue("ForPag", mForPag)
                    cyrReporte72.SetParameterValue("MetPag", mMetPagDes)
                    cyrReporte72.SetParameterValue("CtaPag", mCtaPag)
                    ' Only transfer documents (type 6) receive the TitFac title from mTitFac.
                    If mTipFacRep = 6 Then 'Factura de traslado
                        cyrReporte72.SetParameterValue("TitFac", mTitFac)
                    End If

                    ' CBB layouts get the approval date and legend; all others get the issuing
                    ' branch address from mDomExe, mColExe, mCiuExe and mCpExe.
                    If Mid(modVecFac, 86, 1) = "1" Then 'Codigo de Barra Bidimensional
                        cyrReporte72.SetParameterValue("FechaApr", mDatFecApr)
                        cyrReporte72.SetParameterValue("Leyenda", mLeyenda)
                    Else
                        'Direccion de la Sucursal
                        cyrReporte72.SetParameterValue("DomExp", mDomExe)
                        cyrReporte72.SetParameterValue("ColExp", mColExe)
                        cyrReporte72.SetParameterValue("CiuExp", mCiuExe)
                        cyrReporte72.SetParameterValue("CpExp", mCpExe)
                    End If
                    If mdecDsc > 0 Then
                        cyrReporte72.SetParameterValue("Descuento", mdecDsc)
                    End If
                    ' Types "1" to "5" set the ISR and IVA withholdings from mdecRetIsr and
                    ' mdecRetIva. Types "0" and "6" set no withholding parameters.
                    Select Case mTipFacRep
                        Case "0"
                        Case "1", "2", "3", "4", "5" 'Honorarios, Arrendamiento, Flete Internacional, Físicas con Actividades Empresariales y Profesionales, Flete
                            cyrReporte72.SetParameterValue("RetIsr", mdecRetIsr)
                            cyrReporte72.SetParameterValue("RetIva", mdecRetIva)
                    End Select
                    ' Flag 9 "1" means preview mode. The viewer is skipped when mBolSoloGrabar is
                    ' True, and in that case the form closes after the PDF step.
                    If Mid(modVecFac, 9, 1) = "1" Then
                        If mBolSoloGrabar = False Then
                            CrystalReportViewer1.ReportSource = cyrReporte72
                            CrystalReportViewer1.Zoom(1)
                        End If

                        ' On a reprint (mRei "1") the PDF is made only when flag 58 is "1"; on a
                        ' first print it is always made.
                        If mRei = "1" Then
                            If Mid(modVecFac, 58, 1) = "1" Then
                                Crear_Pdf()
                            End If
                        Else
                            Crear_Pdf()
                        End If
                        If mBolSoloGrabar = True Then
                            Me.Close()
                        End If
                    Else
                        If mBolSoloGrabar = False Then
                            ' Print errors are swallowed here, so a failed print still goes on to
                            ' the PDF step and closes the form.
                            Try
                                cyrReporte72.PrintToPrinter(1, False, 0, 0)
                            Catch ex As Exception
                            End Try
                        End If
                        If mRei = "1" Then
                            If Mid(modVecFac, 58, 1) = "1" Then
                                Crear_Pdf()
                            End If
                        Else
                            Crear_Pdf()
                        End If

                        ' In print mode the form always closes, whether or not anything was
                        ' printed.
                        Me.Close()
                    End If
                Catch ex As Exception
                    ' This handler shows only the exception message, with no title or icon, unlike
                    ' most branches.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            ' Branch 73 adds the series mFeSer as its Serie parameter.
            Case 73 'SeccionFolios
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte73.SetDataSource(datTabla)
                    cyrReporte73.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte73.SetParameterValue("Serie", mFeSer)
                    CrystalReportViewer1.ReportSource = cyrReporte73
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 74 passes mMesFe as Mes, so the month shown is whatever the caller stored
            ' there.
            Case 74 'SeccionFolios de Facturas Electrónicas
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte74.SetDataSource(datTabla)
                    cyrReporte74.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte74.SetParameterValue("Mes", mMesFe)
                    CrystalReportViewer1.ReportSource = cyrReporte74
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 75 prints an electronic note. Flag 64 picks cyrNotaCfdi over NotaEle, and
            ' both names end in modForNot. This branch does not trim the address fields, so it
            ' uses them as earlier calls left them.
            Case 75
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    If Mid(modVecFac, 64, 1) = "1" Then 'Usa Cfd3.3
                        strFactura = strPF & strDirSie & strDirFac & "\cyrNotaCfdi" & modForNot & ".rpt"
                    Else
                        strFactura = strPF & strDirSie & strDirFac & "\NotaEle" & modForNot & ".rpt"
                    End If
                    cyrReporte75.Load(strFactura)
                    cyrReporte75.SetDataSource(datTabla)
                    cyrReporte75.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte75.SetParameterValue("DomicilioEmp", modDom & " " & modNum)
                    cyrReporte75.SetParameterValue("ColoniaEmp", modCol)
                    cyrReporte75.SetParameterValue("CiudadEmp", modCiu & ", " & modEdo)
                    cyrReporte75.SetParameterValue("RfcEmp", modRfc)
                    cyrReporte75.SetParameterValue("CpEmp", modCodPos)
                    ' PaisEmp always comes from modPai here, with no flag check, unlike branch 72.
                    cyrReporte75.SetParameterValue("PaisEmp", modPai)
                    cyrReporte75.SetParameterValue("MunicipioEmp", modMun)
                    cyrReporte75.SetParameterValue("Moneda", modMoneda)
                    cyrReporte75.SetParameterValue("Iva", modDecIva)
                    cyrReporte75.SetParameterValue("Piva", modDecPorIva)
                    cyrReporte75.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte75.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte75.SetParameterValue("Poliza", modClavePol)
                    cyrReporte75.SetParameterValue("Reviso", modRevAut)
                    cyrReporte75.SetParameterValue("Mensaje", modMensaje)
                    cyrReporte75.SetParameterValue("LugarExp", mLugExp)
                    cyrReporte75.SetParameterValue("Interes", modInteres)
                    cyrReporte75.SetParameterValue("Domicilio", mCliDom & " " & mCliNum)
                    cyrReporte75.SetParameterValue("Colonia", mCliCol)
                    cyrReporte75.SetParameterValue("Ciudad", mCliCiu & ", " & mCliEdo)
                    cyrReporte75.SetParameterValue("Municipio", mCliMun)
                    cyrReporte75.SetParameterValue("Cp", mCliCp)
                    cyrReporte75.SetParameterValue("Rfc", mCliRfc)
                    cyrReporte75.SetParameterValue("Folio", mCliFol)
                    cyrReporte75.SetParameterValue("Curp", mCliCurp)
                    cyrReporte75.SetParameterValue("mMail", mMail)
                    ' An error while setting Comentario is ignored, so the note still goes out
                    ' whether or not that parameter could be set.
                    Try
                        cyrReporte75.SetParameterValue("Comentario", modComent)
                    Catch ex As Exception
                    End Try
                    ' Leading zeros are removed and, under flag 64, the folio is padded back to
                    ' eight characters. The series is always prefixed, so mFeSer "B" and folio 7
                    ' give "B00000007".
                    Me.strFolio = CInt(mFeFol.Trim).ToString
                    If Mid(modVecFac, 64, 1) = "1" Then 'Usa Cfd3.3
                        strFolio = StrDup(8 - Len(strFolio), "0") & strFolio
                    End If
                    cyrReporte75.SetParameterValue("FeFolio", mFeSer & strFolio)
                    cyrReporte75.SetParameterValue("FeSerie", mFeSer)
                    If Mid(modVecFac, 64, 1) = "1" Then 'Activa Cfd3.3
                        cyrReporte75.SetParameterValue("TimbradoPor", "Timbrado por " & mNomPac)
                    Else
                        cyrReporte75.SetParameterValue("TimbradoPor", mNomPac)
                    End If
                    ' Direct printing from this branch goes to modImpNot.
                    cyrReporte75.PrintOptions.PrinterName = modImpNot

                    ' The output rules match branch 72 without mBolSoloGrabar: preview or print
                    ' depends on flag 9, the PDF on mRei and flag 58, and the form closes only
                    ' after printing.
                    If Mid(modVecFac, 9, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte75
                        CrystalReportViewer1.Zoom(1)
                        If mRei = "1" Then
                            If Mid(modVecFac, 58, 1) = "1" Then
                                Crear_Pdf()
                            End If
                        Else
                            Crear_Pdf()
                        End If
                    Else
                        cyrReporte75.PrintToPrinter(1, False, 0, 0)
                        If mRei = "1" Then
                            If Mid(modVecFac, 58, 1) = "1" Then
                                Crear_Pdf()
                            End If
                        Else
                            Crear_Pdf()
                        End If

                        Me.Close()
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            ' Branch 76 passes only the company name.
            Case 76
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte76.SetDataSource(datTabla)
                    cyrReporte76.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte76
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 77 reads mTipRep: 0 gives prices by item and 1 gives prices by structure.
            ' Both add Msg from mMensaje, a field separate from modMensaje.
            Case 77
                Select Case mTipRep
                    Case 0 'Listado de precios XArticulo
                        cyrPrecio2 = New cyrPrecios2
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrPrecio2.SetDataSource(datTabla)
                            cyrPrecio2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPrecio2.SetParameterValue("Msg", mMensaje)
                            CrystalReportViewer1.ReportSource = cyrPrecio2
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Listado de precios XEstruc
                        cyrPrecio = New cyrPrecios
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrPrecio.SetDataSource(datTabla)
                            cyrPrecio.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrPrecio.SetParameterValue("Msg", mMensaje)
                            CrystalReportViewer1.ReportSource = cyrPrecio
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select


            Case 78
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte78.SetDataSource(datTabla)
                    cyrReporte78.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte78
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 79 binds no table. Every figure arrives as a parameter: inventories,
            ' purchases, sales, cost of sales and percentage texts.
            Case 79 'Ratios x Familias

                Try
                    davCdx = modDataView
                    cyrReporte79.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte79.SetParameterValue("Filtros", modFiltros)
                    ' InvIni, Compras, InvFin, Ventas and CtoVta come from mdecInvIni, mdecCom,
                    ' mdecInvFin, mdecFac and mdecCto. The report shows them as given and does not
                    ' recompute them.
                    cyrReporte79.SetParameterValue("InvIni", mdecInvIni)
                    cyrReporte79.SetParameterValue("Compras", mdecCom)
                    cyrReporte79.SetParameterValue("InvFin", mdecInvFin)
                    cyrReporte79.SetParameterValue("Ventas", mdecFac)
                    cyrReporte79.SetParameterValue("CtoVta", mdecCto)
                    ' The percentages arrive as ready-made strings, mstrPor and mstrPorFac, so
                    ' their formatting is decided by the caller.
                    cyrReporte79.SetParameterValue("Porc", mstrPor)
                    cyrReporte79.SetParameterValue("CtoVtaFac", mdecCtoFac)
                    cyrReporte79.SetParameterValue("PorcFac", mstrPorFac)
                    cyrReporte79.SetParameterValue("MsgVentas", mMsgVta)
                    cyrReporte79.SetParameterValue("MsgCtoVtaFac", mMsgCtoVtaFac)

                    CrystalReportViewer1.ReportSource = cyrReporte79
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 80 compares mCtoVta with the strings "1" and "2". Like branch 79, both cases
            ' pass parameters only and bind no table.
            Case 80 'Costo de Venta Mensual
                Select Case mCtoVta
                    Case "1" 'Mensual
                        cyrCtoVta = New cyrCtoVtaMes

                        Try
                            davCdx = modDataView

                            cyrCtoVta.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrCtoVta.SetParameterValue("Filtros", modFiltros)
                            cyrCtoVta.SetParameterValue("InvIni", mdecInvIni)
                            cyrCtoVta.SetParameterValue("Compras", mdecCom)
                            cyrCtoVta.SetParameterValue("InvFin", mdecInvFin)
                            cyrCtoVta.SetParameterValue("Ventas", mdecFac)
                            cyrCtoVta.SetParameterValue("CtoVta", mdecCto)
                            cyrCtoVta.SetParameterValue("Porc", mstrPor)
                            cyrCtoVta.SetParameterValue("CtoVtaFac", mdecCtoFac)
                            cyrCtoVta.SetParameterValue("PorcFac", mstrPorFac)
                            cyrCtoVta.SetParameterValue("MsgVentas", mMsgVta)
                            cyrCtoVta.SetParameterValue("MsgCtoVtaFac", mMsgCtoVtaFac)
                            CrystalReportViewer1.ReportSource = cyrCtoVta
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case "2" 'Anual
                        ' Value "2" uses the class cyrCtoVenAnualGpo, which branch 81 binds to
                        ' data; here it is filled with parameters only.
                        cyrCtoVtaAnualGpo = New cyrCtoVenAnualGpo
                        Try
                            davCdx = modDataView
                            cyrCtoVtaAnualGpo.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrCtoVtaAnualGpo.SetParameterValue("Filtros", modFiltros)
                            cyrCtoVtaAnualGpo.SetParameterValue("InvIni", mdecInvIni)
                            cyrCtoVtaAnualGpo.SetParameterValue("Compras", mdecCom)
                            cyrCtoVtaAnualGpo.SetParameterValue("InvFin", mdecInvFin)
                            cyrCtoVtaAnualGpo.SetParameterValue("Ventas", mdecFac)
                            cyrCtoVtaAnualGpo.SetParameterValue("CtoVta", mdecCto)
                            cyrCtoVtaAnualGpo.SetParameterValue("Porc", mstrPor)
                            cyrCtoVtaAnualGpo.SetParameterValue("CtoVtaFac", mdecCtoFac)
                            cyrCtoVtaAnualGpo.SetParameterValue("PorcFac", mstrPorFac)
                            cyrCtoVtaAnualGpo.SetParameterValue("MsgVentas", mMsgVta)
                            cyrCtoVtaAnualGpo.SetParameterValue("MsgCtoVtaFac", mMsgCtoVtaFac)
                            CrystalReportViewer1.ReportSource = cyrCtoVtaAnualGpo
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Branch 81 also reads mCtoVta. Both cases bind the converted table and pass company
            ' and filters.
            Case 81
                Select Case mCtoVta
                    Case "1" 'Anual
                        cyrCtoAnual = New cyrCtoVenAnual

                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCtoAnual.SetDataSource(datTabla)
                            cyrCtoAnual.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrCtoAnual.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrCtoAnual
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case "2" 'CtoVentaAnualPorGpoAge
                        cyrCtoVtaGpo = New cyrCtoVenAnualGpo
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCtoVtaGpo.SetDataSource(datTabla)
                            cyrCtoVtaGpo.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrCtoVtaGpo.SetParameterValue("Filtros", modFiltros)
                            CrystalReportViewer1.ReportSource = cyrCtoVtaGpo
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select


            ' Branch 82 passes the print date, filters, title and year. ConfiguraReporte runs
            ' after its Try, as in branch 35.
            Case 82
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte82.SetDataSource(datTabla)
                    cyrReporte82.SetParameterValue("NombreEmpresa", modNombreEmpresa) 'envia parametro al reporte
                    cyrReporte82.SetParameterValue("FechaImpresion", modFecImp)
                    cyrReporte82.SetParameterValue("Filtros", modFiltros) 'envia parametro al reporte
                    cyrReporte82.SetParameterValue("Titulo", modTit)
                    cyrReporte82.SetParameterValue("Ano", modAno)
                    CrystalReportViewer1.ReportSource = cyrReporte82
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ConfiguraReporte()

            ' Branch 83 follows the Filtros pattern; branch 84 below passes only the company name.
            Case 83
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte83.SetDataSource(datTabla)
                    cyrReporte83.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte83.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte83
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 84
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte84.SetDataSource(datTabla)
                    cyrReporte84.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte84
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Branch 85 reads mRep: 0 gives the annual purchases table and 1 gives the graph. Only
            ' the graph case calls ConfiguraReporte afterwards.
            Case 85
                Select Case mRep
                    Case 0 'Reporte de Compras Anuales
                        cyrCompAnual = New cyrCompAnual
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCompAnual.SetDataSource(datTabla)
                            cyrCompAnual.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The ten parameters a01 to a05 and n1 to n5 are copied from mA01 to
                            ' mA05 and mn1 to mn5 in the same order.
                            cyrCompAnual.SetParameterValue("a01", mA01) 'No.Decimales
                            cyrCompAnual.SetParameterValue("a02", mA02) 'No.Decimales
                            cyrCompAnual.SetParameterValue("a03", mA03) 'No.Decimales
                            cyrCompAnual.SetParameterValue("a04", mA04) 'No.Decimales
                            cyrCompAnual.SetParameterValue("a05", mA05) 'No.Decimales
                            cyrCompAnual.SetParameterValue("n1", mn1) 'No.Decimales
                            cyrCompAnual.SetParameterValue("n2", mn2) 'No.Decimales
                            cyrCompAnual.SetParameterValue("n3", mn3) 'No.Decimales
                            cyrCompAnual.SetParameterValue("n4", mn4) 'No.Decimales
                            cyrCompAnual.SetParameterValue("n5", mn5) 'No.Decimales


                            ' Promedio, Mes and Msg take mMsgPrm, mMes and mMsg; the graph case
                            ' reuses the same three fields.
                            cyrCompAnual.SetParameterValue("Promedio", mMsgPrm)
                            cyrCompAnual.SetParameterValue("Mes", mMes)
                            cyrCompAnual.SetParameterValue("Msg", mMsg)
                            CrystalReportViewer1.ReportSource = cyrCompAnual
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Compras Anuales Graficas
                        cyrCompAnualGraf = New cyrCompAnualGraf
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrCompAnualGraf.SetDataSource(datTabla)
                            cyrCompAnualGraf.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            ' The graph title is modNomCta, and MsgAnos comes from mMsgAnos.
                            cyrCompAnualGraf.SetParameterValue("Titulo", modNomCta)
                            cyrCompAnualGraf.SetParameterValue("Promedio", mMsgPrm)

                            cyrCompAnualGraf.SetParameterValue("MsgAnos", mMsgAnos)
                            cyrCompAnualGraf.SetParameterValue("Mes", mMes)
                            cyrCompAnualGraf.SetParameterValue("Msg", mMsg)
                            CrystalReportViewer1.ReportSource = cyrCompAnualGraf
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        ' ConfiguraReporte runs after the graph's Try even when binding failed.
                        ConfiguraReporte()
                End Select
            ' Branch 86 passes only the company name.
            Case 86
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte86.SetDataSource(datTabla)
                    cyrReporte86.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte86
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Branch 90 adds RangoFechas from modFechas; branch 91 below passes only the company
            ' name.
            Case 90
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte90.SetDataSource(datTabla)
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    CrystalReportViewer1.ReportSource = cyrReporte90
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 91
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte91.SetDataSource(datTabla)
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte91
                    CrystalReportViewer1.Zoom(1)
                Catch ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select
        ' The cursor is reset after every branch, including those that closed the form, since
        ' Close returns normally. An exception thrown outside a branch's Try, such as from
        ' ConfiguraReporte, skips this reset.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
