' Runs the form's SQL Server reads and writes: executing a prepared update statement, loading the
' movement grid's column layout, applying the flag string modVecFac to the form's controls, and
' looking up a document or an item. The methods pass data through form-level fields, not
' parameters. Callers set strDatos, strDoc or strClaveIns first, and results come back in fields
' such as bolExisteDoc, bolExisteIns, decUni, strCveSat and the bound view davCdx. Most methods
' set the connection string on a shared SqlConnection, open it, and close and dispose it in
' Finally; Actualiza_datos4 instead works on a cnnBDOpe that is already open. Carga_FormatoCdx
' clears the dasCdx that Exhibe_Doc creates, and Proceso_claveAlm counts rows in the davCdx that
' either of them binds.
#Region "Imports"
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml.Serialization.XmlSerializer

Imports System.Text.RegularExpressions 'PARA USUAR REGEX
Imports Microsoft.SqlServer
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Imports SF_ConectorWS_TypeLib
Imports System.ServiceModel
Imports System.Web.Services

Imports itextsharp.text                             'CFDI 3.3
Imports itextsharp.pdf                              'CFDI 3.3
Imports itextsharp.text.pdf                         'CFDI 3.3


Imports System.Security.Cryptography
Imports System.Text
Imports System.Management
Imports System.Drawing.Imaging

Imports ServicioSierra
#End Region


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region "Métodos generales para leer, actualizar y grabar los datos"

#Region "Actualizar datos"
    ''' <summary>
    ''' Executes whatever statement the caller has already placed in strDatos, on a connection
    ''' opened and closed within this call. On failure the message is shown, then the SQL text and
    ''' the full exception are appended to strMsgLog and Grabar_ErrLogFac is called, so the failing
    ''' statement is recorded next to its error.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            '   Establecer la conexión
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' The connection string is assigned just before Open on every call because each of
            ' these methods disposes the shared connection in its Finally block.
            cnnBDOpe.Open()

            '   Crear comando para actualizar los datos
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)

            '   Ejecutar la actualización y cerrar la conexión
            cmdDatos.ExecuteNonQuery()
            '   Atrapar errores
        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
            ' The " - " separators keep the statement and the exception text apart when several
            ' entries build up in strMsgLog through &=.
            strMsgLog &= " - " & strDatos & " - " & excep.ToString
            Grabar_ErrLogFac()
        Finally
            cmdDatos.Dispose()
            ' Close and Dispose run on both the success and the error path, so this method does
            ' not leave cnnBDOpe open.
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos without touching the connection: cnnBDOpe must already be open and is still
    ''' open afterwards, so a caller can run several statements on one connection and close it
    ''' itself. Errors are shown but not added to strMsgLog.
    ''' </summary>
    Private Sub Actualiza_datos4()

        Try
            '   Crear comando para actualizar los datos
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)

            '   Ejecutar la actualización
            cmdDatos.ExecuteNonQuery()

            '   Atrapar errores
        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as Actualiza_datos, but the Catch block is empty: a failing statement shows no
    ''' message, writes no log entry and is not reported back to the caller.
    ''' </summary>
    Private Sub Actualiza_datosVw()

        Try
            '   Establecer la conexión
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            '   Crear comando para actualizar los datos
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)

            '   Ejecutar la actualización y cerrar la conexión
            cmdDatos.ExecuteNonQuery()

            '   Atrapar errores
        Catch excep As System.Exception
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

#End Region

#Region "Exhibe_Doc"
    ''' <summary>
    ''' Fills the movement grid from one SELECT, filtered on strClave, which is set to eighteen "0"
    ''' characters. Many columns are literals ('-', 0.00, 0.000000, CAST('' AS Image)), so the
    ''' resulting table has placeholder columns with a fixed name and type beside the real data.
    ''' </summary>
    Private Sub Exhibe_Doc()

        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' The nested RIGHT and LEFT OUTER JOINs in the query keep each movement row even when
            ' its item, customs record, cost centre, document, supplier or city is missing; those
            ' columns then come back as DBNull.
            cnnBDOpe.Open()

            '************************************************************
            strCdx = "SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, " &
                     "OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, " &
                     "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " &
                     "OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, " &
                     "OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, " &
                     "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " &
                     "OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, " &
                     "OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, " &
                     "OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " &
                     "MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, " &
                     "OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, " &
                     "OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, " &
                     "OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, " &
                     "OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " &
                     "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, " &
                     "OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, " &
                     "OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " &
                     "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " &
                     "OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, " &
                     "OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, " &
                     "'-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, " &
                     "0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, " &
                     "OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, " &
                     "0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, " &
                     "OpeIns.OpeIns_Emp AS aFem, 0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc " &
                     "FROM OpePrv RIGHT OUTER JOIN " &
                     "OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN " &
                     "OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN " &
                     "OpeCc RIGHT OUTER JOIN " &
                     "OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON " &
                     "OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN " &
                     "OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve " &
                     "WHERE OpeMov.OpeMov_Cve = " & PreparaStr(strClave)
            '************************************************************************

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            ' A new DataSet is built on each call. Fill creates tblCdx from the result's column
            ' list even when no row matches, so the grid gets its columns either way.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")

            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                ' Binding to the table's DefaultView means that row changes or filters applied
                ' through davCdx appear in grdCdx.
                grdCdx.DataSource = davCdx

                ' CurrentRowIndex is -1 when the bound view has no rows; otherwise the first row
                ' is made current and highlighted.
                If grdCdx.CurrentRowIndex <> -1 Then

                    ' Select the first row of the grid.
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If

        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            ' The DataSet is disposed here while its table stays bound to the grid through davCdx;
            ' disposing a DataSet does not remove its tables.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
#End Region

#Region "Carga_FormatoCdx"
    ''' <summary>
    ''' Reloads the same query on the separate connection cnnBDOpeCdx, into the existing dasCdx
    ''' rather than a new DataSet.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        strClave = StrDup(18, "0")

        Try

            ' Clear empties the rows of every table in dasCdx, so the next Fill adds fresh rows
            ' instead of appending to the old ones. dasCdx must already exist at this point, for
            ' example after Exhibe_Doc has run.
            dasCdx.Clear()

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            '************************************************************
            strCdx = "SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, " &
                     "OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, " &
                     "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " &
                     "OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, " &
                     "OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, " &
                     "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " &
                     "OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, " &
                     "OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, " &
                     "OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " &
                     "MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, " &
                     "OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, " &
                     "OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, " &
                     "OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, " &
                     "OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " &
                     "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, " &
                     "OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, " &
                     "OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " &
                     "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " &
                     "OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, " &
                     "OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, " &
                     "'-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, " &
                     "0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, " &
                     "OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, " &
                     "0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, " &
                     "OpeIns.OpeIns_Emp AS aFem, 0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc " &
                     "FROM OpePrv RIGHT OUTER JOIN " &
                     "OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN " &
                     "OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN " &
                     "OpeCc RIGHT OUTER JOIN " &
                     "OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON " &
                     "OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN " &
                     "OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve " &
                     "WHERE OpeMov.OpeMov_Cve = " & PreparaStr(strClave)
            '************************************************************************

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            ' Because tblCdx already exists, Fill maps the result columns onto it by name and
            ' keeps its current schema.
            dapCdx.Fill(dasCdx, "tblCdx")

            ' The grid is rebound to the refreshed view. Unlike Exhibe_Doc, no row is selected
            ' afterwards.
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx


        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try

    End Sub
#End Region

#End Region

#Region "Métodos generales para limpiar los controles"

#End Region

#Region "Métodos generales para el posicionamiento en los controles"

#End Region

#Region "Métodos generales para realizar los procesos"


#Region "Exhibe_Parametros"
    ''' <summary>
    ''' Applies the single-character flags of modVecFac to the form. Mid(modVecFac, n, 1) reads
    ''' position n, counted from 1, and returns an empty string when the string is shorter than n. A
    ''' missing flag therefore takes the same branch as any value that is not the one being tested.
    ''' </summary>
    Private Sub Exhibe_Parametros()


        txtAlm.Text = modAlmVta

        Leer_Almacen()

        txtAge.Text = ModAge
        ' Left-pads the agent code with zeros to four characters: "7" becomes "0007" and "123"
        ' becomes "0123".
        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text


        ' The exchange rate is shown with five decimals, for example 17.5 as "17.50000".
        txtTca.Text = Format(modTca, "###0.00000")
        '******************
        'IVA
        txtTabIva.Text = Mid(modVecFac, 2, 1)
        ' Position 2 selects the IVA table. An empty value falls back to table "1" before Leer_Iva
        ' reads it.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Leer_Iva()

        ' Position 3 equal to "1" checks chkIva. In that case the table code and percentage labels
        ' are blanked and the table box is disabled, so the title reads just "Iva".
        If Mid(modVecFac, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If

        If chkIva.Checked = True Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""

            LblIvaTit.Text = "Iva"
        Else
            ' With chkIva unchecked, the table code is loaded again from position 2 (defaulting to
            ' "1") and Leer_Iva is repeated, so lblPorIva holds its percentage before the title is
            ' built.
            txtTabIva.Enabled = True
            txtTabIva.Text = Mid(modVecFac, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            Leer_Iva()


            Exhibir_TitIva()

            If Mid(modVecFac, 3, 1) = "1" Then
                LblIvaTit.Text = "Iva"
            Else
                ' chkIva follows position 3, so in this branch position 3 is not "1" and the title
                ' includes the rate: if lblPorIva shows 16, the title reads "Iva  16%".
                LblIvaTit.Text = "Iva  " & lblPorIva.Text & "%"
            End If


        End If

        ' Position 13 gives the price-list index through Val: "2" selects index 2, while an empty
        ' or non-numeric character gives 0.
        cmbPre.SelectedIndex = Val(Mid(modVecFac, 13, 1))


        'TIPO DE PRECIO, TIPO DE CAMBIO, UNITARIO
        If Mid(modVecFac, 4, 1) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        ' Whatever position 4 selected, this line then checks radP, so this method ends with radP
        ' selected.
        radP.Checked = True 'PREDETERMINADO
        ' Positions 7, 5, 6 and 14 enable or disable the currency, IVA-table, exchange-rate and
        ' price-list frames: "0" disables the frame and any other value enables it.
        If Mid(modVecFac, 7, 1) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If

        If Mid(modVecFac, 5, 1) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If
        If Mid(modVecFac, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If
        ' Position 8 equal to "0" disables txtUni; any other value leaves its Enabled state as it
        ' was. Leer_Ins sets txtUni.Enabled back to True whenever it finds an item.
        If Mid(modVecFac, 8, 1) = "0" Then
            txtUni.Enabled = False
        End If


        If Mid(modVecFac, 14, 1) = "0" Then
            fraPre.Enabled = False
        Else
            fraPre.Enabled = True
        End If

        '******************
        'Ocultar
        If Mid(modVecFac, 27, 1) = "1" Then
            ' Position 27 equal to "1" shows all eight option frames; any other value hides them.
            ' The settings applied above still take effect while the frames are hidden.
            fraMon.Visible = True
            fraIva.Visible = True
            fraTabIva.Visible = True
            fraTipCam.Visible = True
            fraTipo.Visible = True
            fraPre.Visible = True
            fraOrAgeOrd.Visible = True
            fraConCre.Visible = True
        Else
            fraMon.Visible = False
            fraIva.Visible = False
            fraTabIva.Visible = False
            fraTipCam.Visible = False
            fraTipo.Visible = False
            fraPre.Visible = False
            fraOrAgeOrd.Visible = False
            fraConCre.Visible = False
        End If

        ' Position 35 equal to "0" selects radCon; any other value, including a missing one,
        ' selects radCre.
        If Mid(modVecFac, 35, 1) = "0" Then
            radCon.Checked = True
        Else
            radCre.Checked = True
        End If

        txtFac.Focus()

    End Sub
#End Region

#Region "Proceso_claveAlm"
    ''' <summary>
    ''' Enables the general controls and disables the item buttons. The save controls then follow
    ''' the bound movement view: with three rows in davCdx, ActivarInactivar_Grabar(True) is called,
    ''' and with none it gets False. davCdx must already be bound by Exhibe_Doc or Carga_FormatoCdx.
    ''' </summary>
    Private Sub Proceso_claveAlm()


        'Controles
        ActivarInactivar_controles(True)
        ActivarInactivar_BotonesInsumo(False)

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

        Leer_Almacen()

        txtIva.Focus()

    End Sub
#End Region

#Region "Operaciones de lectura, creación y actualizacion de datos y documentos"

#Region "Leer_Doc"
    ''' <summary>
    ''' Runs the query the caller placed in strDoc and only reports whether a row exists.
    ''' bolExisteDoc is reset to False first and set to True only after the reader returns a row, so
    ''' any error leaves it False. No column values are kept.
    ''' </summary>
    Private Sub Leer_Doc()

        Try

            'Inicializa bandera de registro no encontrado
            bolExisteDoc = False

            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            ' dapDoc receives the same query but is not filled here; only the reader's result sets
            ' the flag.
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
#End Region

#Region "Leer_DocCxc"
    ''' <summary>
    ''' Performs the same existence test on CxcDoc, in the database named by modstrcnnBDCxc, by
    ''' reusing cnnBDOpeDoc with a different connection string. strDoc is overwritten here, so a
    ''' caller that needs its earlier query must set it again.
    ''' </summary>
    Private Sub Leer_DocCxc()

        Try

            'Inicializa bandera de registro no encontrado
            bolExisteDoc = False

            cnnBDOpeDoc.ConnectionString = modstrcnnBDCxc
            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM CxcDoc WHERE CxcDoc_Doc = @Doc"

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            ' The document number is the trimmed txtFac text, so leading and trailing spaces do
            ' not affect the match. The command and the adapter each get their own @Doc parameter
            ' because a SqlParameter can belong to only one command's collection.
            cmdDoc.Parameters.AddWithValue("@Doc", txtFac.Text.Trim)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Doc", txtFac.Text.Trim)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
#End Region

#Region "Leer_Ins"
    ''' <summary>
    ''' Looks up item strClaveIns in OpeIns and loads its description, unit, cost, price, tax type,
    ''' the decCms values and the SAT fields into form fields and labels. Columns are read by
    ''' ordinal from SELECT *, so each index depends on OpeIns's column order. bolExisteIns ends
    ''' True only when the row was found and read; otherwise Limpiar_Insumo clears the item.
    ''' </summary>
    Private Sub Leer_Ins()


        ' These fields are reset before the lookup, so a failed or empty lookup leaves them blank
        ' instead of holding the previous item's values.
        strNomIns = ""
        strCveSat = ""
        strUniSat = ""

        strCveSatDes = ""
        strUniSatDes = ""



        ' Tipo_de_Cambio runs before the lookup, ahead of the radD conversion that divides the
        ' price by decTca.
        Tipo_de_Cambio()

        Try


            'Inicializa bandera de registro no encontrado
            bolExisteIns = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIns = "SELECT * FROM OpeIns " &
                "WHERE OpeIns_Cve = @Cve"

            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            ' If(strClaveIns, String.Empty) sends an empty string when strClaveIns is Nothing, so
            ' the parameter always carries a value.
            cmdIns.Parameters.AddWithValue("@Cve", If(strClaveIns, String.Empty))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", If(strClaveIns, String.Empty))
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If darIns.Read Then


                    '************************
                    If bolPre = False Then
                        ' With bolPre False, the description comes from column 1; with bolPre
                        ' True, lblIns keeps the text it already had. strNomIns copies lblIns in
                        ' both cases.
                        Try
                            lblIns.Text = darIns.GetString(1).Trim
                        Catch excep As System.Exception
                            lblIns.Text = ""
                        End Try
                    ElseIf bolPre = True Then
                    End If

                    strNomIns = lblIns.Text

                    '****************************
                    Try
                        ' Each per-column Try turns DBNull or a type mismatch in that column into
                        ' an empty or zero default, so one unreadable field does not stop the rest
                        ' of the item from loading.
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch excep As System.Exception
                        lblUni.Text = ""
                    End Try

                    '************************************************
                    'txtuni
                    txtUni.Enabled = True
                    'Costo con Flete
                    '************************************
                    Try
                        ' The cost in column 4 defaults to 0 and is the base for the margin-based
                        ' price below.
                        decPco = darIns.GetDecimal(4)
                    Catch excep As System.Exception
                        decPco = 0
                    End Try


                    '************************************************************************************
                    If Mid(modVecFac, 55, 1) = "1" Then
                        'Precio Detalle sin Iva

                        '***********************************
                        Select Case cmbPre.SelectedIndex
                            ' With position 55 equal to "1", columns 24 to 26, chosen by cmbPre
                            ' index 0 to 2, hold a margin percentage rather than a price. An index
                            ' outside 0 to 2 matches no case, and decUni keeps whatever value it
                            ' held before.
                            Case 0
                                Try
                                    decUni = darIns.GetDecimal(24)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                            Case 1
                                Try
                                    decUni = darIns.GetDecimal(25)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                            Case 2
                                Try
                                    decUni = darIns.GetDecimal(26)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                        End Select
                        '*************************************

                        'Price = Cost / (1 - TargetMargin)
                        'Unitario = Cost / (1 - Por.Uti.) = Cost / (1 - (Uti. / 100))
                        If decUni > 0 Then
                            ' Worked example: cost 80 with margin 20 gives 80 / (1 - 0.20) = 100.
                            ' A margin of 0 or less gives a unit price of 0.
                            decUni = decPco / (1 - (decUni / 100))
                        Else
                            decUni = 0
                        End If

                        'No lleva el iva


                    Else
                        'Precio Detalle con Iva

                        '************************
                        Select Case cmbPre.SelectedIndex
                            ' Otherwise columns 19 to 21, chosen by the same index, are taken
                            ' directly as the unit price, with no margin calculation.
                            Case 0
                                Try
                                    decUni = darIns.GetDecimal(19)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                            Case 1
                                Try
                                    decUni = darIns.GetDecimal(20)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                            Case 2
                                Try
                                    decUni = darIns.GetDecimal(21)
                                Catch excep As System.Exception
                                    decUni = 0
                                End Try
                        End Select


                    End If
                    '###########################################################################################

                    'Conversion
                    If radD.Checked Then
                        ' With radD checked, the price is converted by the exchange rate: 100.0000
                        ' with decTca 20 becomes 5.0000.
                        decUni = decUni / decTca
                    End If
                    ' "#,##0.0000" shows 1234.5 as "1,234.5000". Autoriza_Unitario runs only after
                    ' the box has been filled.
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Autoriza_Unitario()

                    Try
                        ' The tax type from column 14 defaults to "1" when unreadable, the same
                        ' value Exhibe_Parametros uses as the default IVA table.
                        strTiv = darIns.GetString(14).Trim
                    Catch excep As System.Exception
                        strTiv = "1"
                    End Try

                    '*********************************************************************************
                    '                           INVENTARIO I
                    '*********************************************************************************
                    If Mid(modVecFac, 20, 1) = "1" Then
                        ' Position 20 equal to "1" shows stock. strClaveIns is saved before
                        ' Exhibe_Existencia and restored after it, so whatever that call leaves in
                        ' strClaveIns does not replace this item's key.
                        strClaveInsX = strClaveIns
                        Exhibe_Existencia()

                        strClaveIns = strClaveInsX

                    End If

                    Try
                        decCms1 = darIns.GetDecimal(45)
                    Catch excep As System.Exception
                        decCms1 = 0
                    End Try
                    Try
                        decCms2 = darIns.GetDecimal(46)
                    Catch excep As System.Exception
                        decCms2 = 0
                    End Try
                    Try
                        decCms3 = darIns.GetDecimal(47)
                    Catch excep As System.Exception
                        decCms3 = 0
                    End Try

                    Try
                        ' Columns 48 to 52 fill strCveSat, strUniSat, strCveSatDes, strUniSatDes
                        ' and strCtaPred; each is left empty when its column cannot be read.
                        strCveSat = darIns.GetString(48).Trim
                    Catch excep As System.Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darIns.GetString(49).Trim
                    Catch excep As System.Exception
                        strUniSat = ""
                    End Try
                    Try
                        strCveSatDes = darIns.GetString(50).Trim
                    Catch excep As System.Exception
                        strCveSatDes = ""
                    End Try
                    Try
                        strUniSatDes = darIns.GetString(51).Trim
                    Catch excep As System.Exception
                        strUniSatDes = ""
                    End Try
                    Try
                        strCtaPred = darIns.GetString(52).Trim
                    Catch excep As System.Exception
                        strCtaPred = ""
                    End Try


                    ' The flag is set only after every field has been read, so True means the
                    ' whole record was processed.
                    bolExisteIns = True
                Else
                    ' Both cases, Read returning False after HasRows and no rows at all, clear the
                    ' item through Limpiar_Insumo and leave bolExisteIns False.
                    Limpiar_Insumo()


                End If
            Else
                Limpiar_Insumo()


            End If

        Catch excep As System.Exception
            System.Windows.Forms.MessageBox.Show(excep.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is closed before the connection, and both are released whether the lookup
            ' succeeded or failed.
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
#End Region

#End Region

#End Region

End Class
