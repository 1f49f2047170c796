' Supports a form for looking up and cancelling issued documents. It filters the document list,
' limits the date pickers to the stored date range, and shows amounts in pesos or dollars. It also
' totals the detail lines with tax withholdings, writes the total in words, enables menu items
' from a permission string, stamps a watermark on PDFs and loads an image into a detail row. It
' cancels a stamped document through the SF_ConectorWS_TypeLib connector and checks whether the
' accounting database is reachable and open to posting. Most state lives in fields declared
' elsewhere. Asignar_ConexionAno must build the connection strings before Limite_Fechas or
' Leer_ParametrosCnt run, and Carga_controles must fill ctrlMenu before Autoriza_Opciones.
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Math
Imports System.Xml

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a DataView RowFilter from the search controls and joins the parts with AND. The name
    ''' part is added only when a name is typed, the invoice and date parts are always added, and
    ''' the type part is added unless index 3 is selected.
    ''' </summary>
    Private Sub Ejecuta_Filtro()
        Select Case cmbTipo.SelectedIndex
            Case 0
                strTip = "F"
            Case 1
                strTip = "N"
            Case 2
                strTip = "K"
            ' An index of 3, or no selection (-1), leaves strTip empty. PreparaStr then turns it
            ' into an unquoted NULL, but the type part is skipped anyway for index 3.
            Case Else
                strTip = ""
        End Select

        ' Single quotes are doubled so the text can't close the literal, and wildcards go on both
        ' sides. For example, AB'C gives (aNom LIKE '*AB''C*').
        strFilNombre = "(" & "aNom" & " LIKE '*" & Replace(txtNombre.Text, Chr(39), Chr(39) & Chr(39)) & "*')"
        ' Matches invoices by prefix. Empty text becomes '*', which matches every invoice, so this
        ' part never narrows an empty search.
        strFilFac = "(" & "aFac" & " LIKE " & PreparaStr(txtFactura.Text & "*") & ")"
        strFilTipo = "(" & "aTip" & " = " & PreparaStr(strTip) & ")"
        ' These yyyyMMdd strings are not used by the filter. The date condition below compares the
        ' short date strings of the current culture instead.
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both ends of the date range are inclusive.
        strFilFecha = "(" & "aFec" & " >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
        & " AND " & "aFec" & " <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = ""

        If Not txtNombre.Text = "" Then
            strFiltro = strFilNombre
        End If

        ' strFilFac is never empty, so from here on every later part is appended with AND.
        If strFiltro = "" Then
            strFiltro = strFilFac
        Else
            strFiltro = strFiltro & " AND " & strFilFac
        End If

        If cmbTipo.SelectedIndex <> 3 Then
            If strFiltro = "" Then
                strFiltro = strFilTipo
            Else
                strFiltro = strFiltro & " AND " & strFilTipo
            End If
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        ' Applying the filter refreshes davDoc, so its Count is the number of matching documents.
        ' The expression is also kept in modStrFiltro.
        davDoc.RowFilter = strFiltro
        lblNumFac.Text = davDoc.Count.ToString
        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Sets both date pickers to the earliest and latest OpeDoc_Fec values, found by two scalar
    ''' queries. Either query falls back to Today if it fails. The outer Catch is empty, so a failed
    ''' connection leaves the pickers unchanged. The connection is closed and disposed every time,
    ''' which is why the string is assigned again at the start.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha1 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            Try
                datFecha2 = cmdFec.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try

            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' The start picker opens on the first stored date and the end picker on the last, so
            ' the first filter covers all documents.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception

        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' When the choice switches, both handlers fire, one unchecked and one checked. Both calls pick
    ''' the same display, so the order they fire in doesn't matter.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                radP.CheckedChanged
        If radP.Checked = True Then Exhibe_Pesos() Else Exhibe_Dolares()
    End Sub

    Private Sub radD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                radD.CheckedChanged
        If radD.Checked = True Then Exhibe_Dolares() Else Exhibe_Pesos()
    End Sub

    ''' <summary>
    ''' Changes only captions and colours, green for dollars. No amounts are converted here.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub

    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Factura  en  Pesos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Divides each row's unit price by that row's exchange rate aTca, then recomputes the line
    ''' amount. A rate below 1 is treated as 1, so zero or negative rates cause no division error.
    ''' Example: aUni 200, aTca 20, aCan 3 gives aUni 10 and aExt 30. Running it twice divides
    ''' again. Rows are read by position from tblCdxIns, up to the view's count. A failing row shows
    ''' its error and the loop goes on.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1.Item("aIns")
                    DecTipCam = dr1.Item("aTca")
                    If DecTipCam < 1 Then DecTipCam = 1
                    dr1.Item("aUni") = dr1.Item("aUni") / DecTipCam
                    dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds up aCan × aUni by moving the grid's current row and reading davCdxIns at that index.
    ''' This relies on the grid showing the rows in the view's order. decTotIva is not computed
    ''' here; it is only rounded and added. Example: subtotal 1000, IVA 160, ISR withheld 100, IVA
    ''' withheld 106.67 gives a total of 953.33.
    ''' </summary>
    Private Sub Calcula_total()
        intReg = davCdxIns.Count
        grdCdx.CurrentRowIndex = 0
        decTotSub = 0
        For intI = 1 To intReg
            strClaveIns = davCdxIns(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = davCdxIns(grdCdx.CurrentRowIndex).Item("aCan") * davCdxIns(grdCdx.CurrentRowIndex).Item("aUni")
            decTotSub = decTotSub + decTem
            grdCdx.CurrentRowIndex = intI
        Next
        decTotSub = Decimal.Round(decTotSub, 2)
        decTotIva = Decimal.Round(decTotIva, 2)
        lblReg.Text = davCdxIns.Count.ToString
        If davCdxIns.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva
            decTotTot = Decimal.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Leaves the grid on the last line.
            grdCdx.CurrentRowIndex = intReg - 1
        End If
        ' The caption shows the rate, for example decPorcIva 16 gives "Iva 16.00%".
        LblIvaTit.Text = "Iva " & Format(decPorcIva, "#,##0.00").ToString & "%"

        'Calcula retenciones

        Calcular_Retenciones()
        ' Withholdings are rounded to two decimals before the total is taken, so the labels and
        ' the stored fields match the total.
        decTotRetIsr = Decimal.Round(decTotRetIsr, 2)
        decTotRetIva = Decimal.Round(decTotRetIva, 2)
        mTotIsrRet = decTotRetIsr
        mTotIvaRet = decTotRetIva

        'Fin de calculo de retenciones 10/08/2014

        decTotTot = decTotSub + decTotIva - decTotRetIsr - decTotRetIva
        decTotTot = Decimal.Round(decTotTot, 2)
        lblRetIsr.Text = Format(decTotRetIsr, "#,##0.00").ToString
        lblRetIva.Text = Format(decTotRetIva, "#,##0.00").ToString
        lblSub.Text = Format(decTotSub, "#,##0.00").ToString
        txtIva.Text = Format(decTotIva, "#,##0.00").ToString
        lblTot.Text = Format(decTotTot, "#,##0.00").ToString

        'Guarda el mismo importe de retenciones ya que se calcularon en cobranza
        '23/06/2014
        mdecRetIsr = decTotRetIsr
        mdecRetIva = decTotRetIva

        ' Actualización 20140620 para impresión de totales

        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        If radP.Checked = True Then
            modImptxt = modImptxt & " M.N.)"
        Else
            modImptxt = modImptxt & " DLLS)"
        End If
        lblImporteTexto.Text = modImptxt
        ' Fin de la Actualización 20140620

    End Sub

    ''' <summary>
    ''' Picks withholdings by mTipoFac. "0" withholds nothing and "3" withholds all the IVA. "1" and
    ''' "2" withhold mdecPorRetIsr percent of the subtotal as ISR, and IVA at the rate decPiv
    ''' multiplied by the factor mdecPorRetIva. Example: subtotal 1000, rates 10 and 16, factor
    ''' 0.6667 gives 100 and 106.67. Any other code keeps the earlier values. Must run after
    ''' decTotSub and decTotIva are set.
    ''' </summary>
    Private Sub Calcular_Retenciones()
        Select Case mTipoFac
            Case "0"
                decTotRetIsr = 0
                decTotRetIva = 0
            Case "1", "2"
                decTotRetIsr = decTotSub * mdecPorRetIsr / 100
                decTotRetIva = decTotSub * decPiv / 100 * mdecPorRetIva
            Case "3"
                decTotRetIsr = 0
                decTotRetIva = decTotIva
        End Select
    End Sub

    ''' <summary>
    ''' Clears the detail fields and reapplies the currency colours. It resets the date limits,
    ''' which needs modstrcnnBDOpe to be set already, and selects type index 0, which maps to code
    ''' "F".
    ''' </summary>
    Private Sub Inicializar_Campos()

        fraIva.Visible = False
        LblIvaTit.Text = "Iva"
        lblTotalTit.Text = "Total "
        lblTotalTit.ForeColor = Color.Black
        lblRetIsr.Text = ""
        lblRetIva.Text = ""

        bolFacAnoAnt = False
        lblFacAnoAnt.Text = ""

        txtAlm.Text = ""
        lblAlm.Text = ""
        txtTabIva.Text = ""
        lblIva.Text = ""
        txtTca.Text = ""
        txtPed.Text = ""
        txtAdu.Text = ""
        txtFac.Text = ""
        txtPrv.Text = ""

        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        lblPorIva.Text = ""
        lblSub.Text = ""
        txtIva.Text = ""
        lblTot.Text = ""
        lblReg.Text = ""
        dtpFec.Text = ""
        dtpFei.Text = ""

        If radP.Checked Then
            Exhibe_Pesos()
        Else
            Exhibe_Dolares()
        End If

        Limite_Fechas()
        cmbTipo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Error texts indexed 0 to 7. The array must have at least eight slots.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input gives NULL without quotes. Otherwise quotes are doubled, the
    ''' text is trimmed and it is wrapped in single quotes. Example: "  A'B " gives 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' With intMensaje 1, the Yes/No answer goes into Respuesta, and No is the default button. With
    ''' 2, only a notice is shown. Any other value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea cancelar la factura seleccionada?", "Aviso!", _
                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 3 of ctrlMenu, in the same order that Autoriza_Opciones uses for intJ.
    ''' </summary>
    Private Sub Carga_controles()
        'Se emplea la colección de controles MenuItem que se genera en diseño

        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltPrv

    End Sub

    ''' <summary>
    ''' For each slot it sets intAut, the position to read in modOpciones, while intJ picks the
    ''' menu. Both are fields that Autoriza_opcion reads. Values of intJ above 3 do nothing.
    ''' Example: "0001000100" enables mnuAltPrv (position 4) and mnuAltIva (position 8), and
    ''' disables mnuAltAlm (position 6).
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'El vector modOpciones trae 10 caracteres '1' ó '0' que determinan si la opción
        'está encendida o apagada ya sea para menues o botones

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 8 'Posición en modOpciones de Alta de IVA
                    Autoriza_opcion()
                Case 2
                    intAut = 6 'Posición en modOpciones de Alta de Almacén
                    Autoriza_opcion()
                Case 3
                    intAut = 4 'Posición en modOpciones de Alta de Proveedor
                    Autoriza_opcion()
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Mid past the end of the string returns an empty string, so a short modOpciones disables the
    ''' menu.
    ''' </summary>
    Private Sub Autoriza_opcion()
        'Acá se habilitan o desabilitan los controles de acuerdo a la seguridad
        'cargada en modOpciones. Las propiedades .Enabled controlan los botones
        'mientras que las de .Visible pueden ocultar o maximizar los controles
        'El vector que contiene los controles es ctrlMenu.

        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' intMax must be set before this call. Step 1 moves the bar one unit per PerformStep.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        'Inicializa la barra de progreso
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Uses the size and rotation of page 1 for every page, centres the image and draws it over
    ''' each page's content. Example: a 300×100 image on a 612×792 page goes at (156, 346). Closing
    ''' the stamper finishes writing the output file. On error the stream and the reader are closed
    ''' and the exception is thrown again.
    ''' </summary>
    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, ByVal outputFile As String, ByVal watermarkImage As String)

        Dim reader As PdfReader = Nothing
        Dim pageSize As Rectangle
        Dim stamper As PdfStamper = Nothing
        Dim watermark As Image = Nothing
        Dim cb As PdfContentByte = Nothing
        Dim xPos As Single
        Dim yPos As Single
        Dim numberOfPages As Integer = 0
        Dim fsOut As FileStream = Nothing

        Try
            reader = New PdfReader(sourceFile)
            pageSize = reader.GetPageSizeWithRotation(1)
            fsOut = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, fsOut)
            watermark = Image.GetInstance(watermarkImage)
            ' An image larger than the page on either side is scaled down, keeping its
            ' proportions, and centred by its scaled size. Example: 1000×500 on 612×792 becomes
            ' 612×306 at (0, 243). Smaller images keep their own size.
            If watermark.Width > pageSize.Width OrElse watermark.Height > pageSize.Height Then
                watermark.ScaleToFit(pageSize.Width, pageSize.Height)
                xPos = (pageSize.Width - watermark.ScaledWidth) / 2.0F
                yPos = (pageSize.Height - watermark.ScaledHeight) / 2.0F
            Else
                xPos = (pageSize.Width - watermark.Width) / 2.0F
                yPos = (pageSize.Height - watermark.Height) / 2.0F
            End If
            watermark.SetAbsolutePosition(xPos, yPos)
            numberOfPages = reader.NumberOfPages
            For i As Integer = 1 To numberOfPages
                cb = stamper.GetOverContent(i)
                cb.AddImage(watermark)
            Next

            stamper.Close()
            reader.Close()
        Catch ex As Exception
            If fsOut IsNot Nothing Then fsOut.Close()
            If reader IsNot Nothing Then reader.Close()
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Stores the bytes of the image file in column aJpg of the first row of tabCdxIns. If that row
    ''' can't be read, it shows the error, closes and disposes the connection, and leaves. The file
    ''' named by modPathBmp and modQrCodeBmp is used if it exists, otherwise a fixed fallback image.
    ''' </summary>
    Private Sub Cargar_Imagen()
        cnnBDOpeImg.ConnectionString = modstrcnnBDOpe
        cnnBDOpeImg.Open()
        Try
            dr1 = dasCdxIns.Tables("tabCdxIns").Rows(0)
        Catch EX As Exception
            MessageBox.Show(EX.Message.ToString)
            cnnBDOpeImg.Close()
            cnnBDOpeImg.Dispose()
            Exit Sub
        End Try

        Try
            If File.Exists(modPathBmp & modQrCodeBmp) Then
                fs = New FileStream(modPathBmp & modQrCodeBmp, FileMode.Open)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
            End If
            br = New BinaryReader(fs)
            ' The value stored is the array returned by ReadBytes, which holds the whole file.
            Dim byt(CInt(fs.Length)) As Byte
            byt = br.ReadBytes(System.Convert.ToInt32(fs.Length))
            dr1.Item("aJpg") = byt

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Reader and stream are closed even when reading or storing fails.
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()

        End Try
        cnnBDOpeImg.Close()
        cnnBDOpeImg.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the trimmed service credentials, then cancels only when the document has a UUID.
    ''' Otherwise strMsgTim reports that the document was never stamped.
    ''' </summary>
    Private Sub SolucionFactible()

        CertificadoPac = mUsuPac.Trim
        ClaveCertPac = mPswPac.Trim

        If mUuid <> "" Then
            CancelarSf()
        Else
            strMsgTim = "Esta factura no fué timbrada."
        End If

    End Sub


    ''' <summary>
    ''' Returns the service reply with its outer wrapper tags removed. bolTimbrar becomes True only
    ''' when the first two status elements both read "200". strMsgTim joins the first two mensaje
    ''' texts. Bad XML or a missing element puts the exception text in strMsgTim and leaves
    ''' bolTimbrar False.
    ''' </summary>
    Function CancelarSf()
        bolTimbrar = False

        Dim strResultado As String
        '************************************
        '*** Cancelación de la Factura Electrónica
        Dim objCancelrSf As New SF_ConectorWS_TypeLib.Timbrar
        Dim xmlPrueba As New XmlDocument
        Dim xmlText As String
        Dim subXml As String

        ' With no resolver, loading the reply fetches no external DTDs or entities.
        xmlPrueba.XmlResolver = Nothing

        mUuid = mUuid.ToString
        ' The reason code is the first two characters of the selected item, for example "01" from
        ' an item starting "01 ".
        strTipRel = Mid(cmbTipRel.SelectedItem, 1, 2)

        ' Only the first reason adds the related UUID. Example: UUID A, reason 01, related B gives
        ' "A|01|B".
        If cmbTipRel.SelectedIndex = 0 Then
            strUuid = mUuid & "|" & strTipRel & "|" & mUuidRel
        Else
            strUuid = mUuid & "|" & strTipRel
        End If

        strResultado = objCancelrSf.cancelar(CertificadoPac, ClaveCertPac, mFeRutCer, mFeRutSel, mFeSelPsw, strUuid, mStaFac)
        subXml = strResultado
        xmlText = subXml.Replace("<CFDIResultadoCancelacion>", "")
        strResultado = xmlText.Replace("</CFDIResultadoCancelacion>", "")

        Try
            xmlPrueba.LoadXml(strResultado)
            Try
                If xmlPrueba.GetElementsByTagName("status")(0).InnerText = "200" AndAlso _
                    xmlPrueba.GetElementsByTagName("status")(1).InnerText = "200" Then
                    bolTimbrar = True
                End If
                strMsgTim = xmlPrueba.GetElementsByTagName("mensaje")(0).InnerText & "  " & xmlPrueba.GetElementsByTagName("mensaje")(1).InnerText
            Catch ex As Exception
                strMsgTim = ex.Message.ToString
            End Try

        Catch ex As Exception
            strMsgTim = ex.Message.ToString
        End Try
        Return strResultado

    End Function

    ''' <summary>
    ''' Sets staCnx, modIntCnx and mIntCnt. All three are 0 when the accounting database can't be
    ''' reached and 1 when it can. An audited month clears staCnx and modIntCnx but keeps mIntCnt at
    ''' 1. The manual switch, checked last, clears all three whatever happened before. The result is
    ''' copied to modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        'Lee conexión a la base de datos para comprobar conexión

        Dim strErr As String

        strErr = PruebaConexion_BDCnt("", "", "")
        If strErr <> "" Then
            'No hay conexión a la BD, no podrá continuar
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0" 'Interfase en cero
            modIntCnx = 0
            mIntCnt = 0 'Pasa información a módulo contable, si pasa no actualiza, si no pasa
            'NO actualiza el módulo contable
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1" 'Interfase en uno, actualizará el módulo contable
            modIntCnx = 1
            mIntCnt = 1

            Leer_ParametrosCnt()
            ' modMesOpe picks a character of modVecAud. Example: "000100000000" with month 4 means
            ' that month is audited.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                'Está auditado el mes contable
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " _
                & Chr(13) & "pero no se permiten movimientos porque" _
                & Chr(13) & "el mes contable está auditado.")
                staCnx = "0" 'Interfase en cero
                modIntCnx = 0
            End If
        End If
        ' Position 10 of modVecCom is the manual switch. Because it is checked after both
        ' branches, "0" always wins.
        If Mid(modVecCom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " _
            & Chr(13) & "inactivada en forma manual." _
            & Chr(13) & "Opción en parámetros.")
            staCnx = "0" 'Interfase manualmente apagada
            modIntCnx = 0
            mIntCnt = 0
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Reads the CntPrm row for strClaveCnt and takes its third column as the audit string
    ''' modVecAud. If no row is found, modVecAud keeps its earlier value and bolExisteRegistro stays
    ''' False. Errors are shown, and everything is closed in Finally.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' An empty strClaveCnt becomes "= NULL" through PreparaStr.
            strPrm = "SELECT * FROM CntPrm WHERE " & "CntPrm_Cve" & " = " & PreparaStr(strClaveCnt)

            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, _
                                "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, _
                    "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty string when the connection opens, or when it is already open, and otherwise
    ''' the error text. The test connection is closed and disposed, so later users set the
    ''' connection string again before opening.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", _
                            Optional ByVal DataSource As String = "") As String
        'Fuente: MSDN, tomado con modificaciones
        'https://msdn.microsoft.com/en-us/library/ms131660.aspx
        'Pasos para la conexión con SQL Server


        'Crear un objeto SqlConnection, iniciando su valor a cadena vacía

        'Evaluar la propiedad ConnectionState para verificar que no esté abierto

        'Si no está abierto, finalizar su valor con la cadena de conexión seleccionada

        'Llamar al método Open para abrir la conexión a la BD

        'Destruir el objeto SqlConnection llamando al método Dispose

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the per-year database names from a prefix, modClaveLicencia and modAno, for example
    ''' licence L and year A give BDOpe_L_A. BDPol has no suffix and is shared by all years. Every
    ''' string uses the server and password in modSvrSql and modPswSql, with pooling turned off.
    ''' </summary>
    Private Sub Asignar_ConexionAno()
        'Crea conexión a la BD "Año anterior=Año selecionado -1"
        'Pasos para la conexión con SQL Server

        'Bases para todos los años:
        modstrBDPol = "BDPol"
        modstrcnnBDPol = "Data Source=" & modSvrSql & ";User ID=sa;Password=" _
            & modPswSql & ";Initial Catalog=" & modstrBDPol & ";POOLING=FALSE"

        'BDOpe_#######_Año
        modstrBDOpe = "BDOpe" & "_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" _
            & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        'BDCxc_#######_Año
        modstrBDCxc = "BDCxc" & "_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCxc = "Data Source=" & modSvrSql & ";User ID=sa;Password=" _
            & modPswSql & ";Initial Catalog=" & modstrBDCxc & ";POOLING=FALSE"

        'BDCnt_#######-Año
        modstrBDCnt = "BDCnt" & "_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" _
            & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
    End Sub

End Class
