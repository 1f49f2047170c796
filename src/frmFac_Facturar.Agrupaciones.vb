Imports System.Data.SqlClient
Imports System.Management
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set False just before the CxcDoc insert. Actualiza_datosCxc sets it True only after
    ''' ExecuteNonQuery succeeds, and Grabar_DocCxc reads it to decide whether the CxcCdx detail row
    ''' is written.
    ''' </summary>
    Private bolGraboDocCxc As Boolean

    ''' <summary>
    ''' Enables each menu entry from 1 to intMaxOpc using one flag character. Most cases point
    ''' intAut at a position in modOpciones and call Autoriza_opcion. The others read
    ''' modAutorizaciones, modVecFac or modCnxPol directly. Indexes above 10 match no case and keep
    ''' their current state.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        ' intJ and intAut are shared with Autoriza_opcion, which reads both. They must be set
        ' before each call.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 3
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    '.Costo
                    intAut = 8
                    Autoriza_opcion()
                ' Price viewing needs character 16 of modAutorizaciones to be "1", and then also
                ' position 2 of modOpciones.
                Case 4
                    ' Ver precios
                    If Mid(modAutorizaciones, 16, 1) = "1" Then
                        intAut = 2
                        Autoriza_opcion()
                    Else
                        ctrlMenu(intJ).Enabled = False
                    End If
                ' The discount entry follows character 79 of modVecFac rather than modOpciones.
                Case 5
                    'Aplica decuentos
                    If Mid(modVecFac, 79, 1) = "1" Then
                        ctrlMenu(intJ).Enabled = True
                    Else
                        ctrlMenu(intJ).Enabled = False
                    End If
                Case 6
                    intAut = 4
                    'Modificar precios
                    Autoriza_opcion()
                Case 7
                    'Precios dólares
                    intAut = 5
                    Autoriza_opcion()
                ' Entries 8 to 10 all follow the same modCnxPol = "1" switch.
                Case 8
                    'Visualizar o no el menu de polizas
                    If modCnxPol = "1" Then
                        ctrlMenu(8).Enabled = True
                    Else
                        ctrlMenu(8).Enabled = False
                    End If
                Case 9
                    'Visualizar o no el menu de servicios
                    If modCnxPol = "1" Then
                        ctrlMenu(9).Enabled = True
                    Else
                        ctrlMenu(9).Enabled = False
                    End If
                Case 10
                    'Visualizar o no el menu de hjs de servicio
                    If modCnxPol = "1" Then
                        ctrlMenu(10).Enabled = True
                    Else
                        ctrlMenu(10).Enabled = False
                    End If
            End Select
        Next
        'modVecCom, 133-1-Certificar CFD
        If Mid(modVecCom, 133, 1) = "1" Then
            'Certificar
            Me.MenuItem3.Visible = True
        Else
            'No certificar
            Me.MenuItem3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Mid is 1-based and returns empty text past the end of the string. A modOpciones shorter than
    ''' intAut therefore disables the entry. For example, intAut 8 with a 7-character string gives
    ''' "", so the entry is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    '************************************************************************************
    '*** Lee el grupo
    '************************************************************************************
    Private Sub Leer_Grupo()
        ' bolExisteGpo is reset first, so it is True only when the reader returns a row for
        ' modClaveGpo. No column values are read.
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = "
            strGpo += PreparaStr(modClaveGpo)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Exhibir la cotización.
    '************************************************************************************
    Private Sub Exhibe_Cdx3()
        ' Loads the vwStk rows for group modClaveGpo into dasCdx3. It then exposes them through
        ' datCdx3 and davCdx3.
        Try
            'Configuración de la conexion
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe

            'Apertura de la conexion
            cnnBDOpeCdx3.Open()

            'Query
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " + PreparaStr(modClaveGpo)
            'Comando de datos
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)

            'Asociación a un dataset
            dasCdx3 = New DataSet
            ' The connection is already open here, so Fill uses it as it is. The Finally block
            ' closes it.
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables!tblCdx3


            'Asociación a la vista
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                ' The new DataView is replaced at once, so davCdx3 is the table's DefaultView and
                ' shares its sort and filter.
                davCdx3 = dasCdx3.Tables!tblCdx3.DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Lee el cat. de inventario
    '************************************************************************************
    Private Sub Leer_Ins2()
        ' Reads the OpeIns row for strClaveIns and copies columns by ordinal position. Reordering
        ' or inserting columns in OpeIns shifts every index used below.
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = "
            strIns += PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader

            ' Each column read has its own Try. A NULL or non-string value therefore gives only
            ' that field's default and does not stop the other reads.
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strDes = darIns.GetString(1).Trim 'Descripcion
                    Catch Ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strUni = darIns.GetString(2).Trim 'Unidad 
                    Catch Ex As Exception
                        strUni = ""
                    End Try
                    Try
                        ' Column 19 is the unit price. Column 14 below is the tax rate and
                        ' defaults to "1" when unreadable. Columns 48 to 52 are the SAT and
                        ' property-account fields.
                        decUni = darIns.GetDecimal(19)
                    Catch Ex As Exception
                        decUni = 0
                    End Try
                    Try
                        'Tasa Iva
                        strTiv = darIns.GetString(14).Trim
                    Catch Ex As Exception
                        strTiv = "1"
                    End Try
                    Try
                        strCveSat = darIns.GetString(48).Trim  'Clave SAT
                    Catch Ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darIns.GetString(49).Trim  'Unidad SAT
                    Catch Ex As Exception
                        strUniSat = ""
                    End Try
                    Try
                        strCveSatDes = darIns.GetString(50).Trim  'Clave SAT DES
                    Catch Ex As Exception
                        strCveSatDes = ""
                    End Try
                    Try
                        strUniSatDes = darIns.GetString(51).Trim  'Unidad SAT DES
                    Catch Ex As Exception
                        strUniSatDes = ""
                    End Try
                    Try
                        strCtaPred = darIns.GetString(52).Trim  'cuenta predial
                    Catch Ex As Exception
                        strCtaPred = ""
                    End Try
                    ' bolExisteIns is set only when a row was read.
                    bolExisteIns = True
                Else
                    ' When no row is found, only the description, unit, quantity and price are
                    ' cleared. strTiv, the SAT fields and strCtaPred keep whatever values they
                    ' held before.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Agregar el detalle deña cxc
    '************************************************************************************
    Private Sub Registra_EnGrid3()
        ' Fills a detail row from the values left by Leer_Ins2 and the current decCan.
        Tipo_de_Cambio()
        ' Example: quantity 3 at 12.50 gives an extension of 37.50. With decIvaIns 16, aIva below
        ' is 37.50 × 16 / 100 = 6.00.
        decExt = decCan * decUni
        ' bolNuevoCdx chooses between adding a row through davCdx.AddNew and overwriting the
        ' grid's current row.
        If bolNuevoCdx Then
            Try
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aIns") = strClaveIns.Trim
                    .Item("aTxt") = strDes.Trim
                    .Item("aCan") = decCan
                    .Item("aUco") = strUni.Trim
                    .Item("aUni") = decUni
                    .Item("aExt") = decExt
                    .Item("aTiv") = strTiv
                    .Item("aIva") = decExt * decIvaIns / 100
                    .Item("aPes") = 0
                    .Item("aCveSat") = strCveSat
                    .Item("aUniSat") = strUniSat
                    .Item("aCtaPred") = strCtaPred
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        Else
            ' grdCdx.CurrentRowIndex is used directly as the index into davCdx, so the grid and
            ' the view must list rows in the same order.
            Try
                With davCdx
                    .Item(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim
                    .Item(grdCdx.CurrentRowIndex)("aTxt") = strDes.Trim
                    .Item(grdCdx.CurrentRowIndex)("aCan") = decCan
                    .Item(grdCdx.CurrentRowIndex)("aUco") = strUni.Trim
                    .Item(grdCdx.CurrentRowIndex)("aUni") = decUni
                    .Item(grdCdx.CurrentRowIndex)("aExt") = decExt
                    .Item(grdCdx.CurrentRowIndex)("aTiv") = strTiv
                    .Item(grdCdx.CurrentRowIndex)("aIva") = decExt * decIvaIns / 100
                    .Item(grdCdx.CurrentRowIndex)("aPes") = 0
                    .Item(grdCdx.CurrentRowIndex)("aCveSat") = strCveSat
                    .Item(grdCdx.CurrentRowIndex)("aUniSat") = strUniSat
                    .Item(grdCdx.CurrentRowIndex)("aCtaPred") = strCtaPred
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            End Try
        End If
        ' Totals are recomputed only after the row is written, so they include the new or changed
        ' line.
        Calcula_total()
        Calcula_TotalExt()
        ' Reset to True, so the next call adds a row unless the caller clears the flag again.
        bolNuevoCdx = True
    End Sub

    '************************************************************************************
    '*** Validacion de boton parametro, notas de venta durante inicializacion
    '************************************************************************************
    Private Sub Autoriza_botones()
        'Parametros
        If Mid(modOpciones, 37, 1) = "1" Then
            ' Position 37 of modOpciones controls Parametros, and position 79 controls the
            ' sales-note button.
            Me.ParametrosToolStripButton1.Enabled = True
        Else
            Me.ParametrosToolStripButton1.Enabled = False
        End If
        'Notas
        If Mid(modOpciones, 79, 1) = "1" Then
            Me.NotaDeVentaToolStripButton1.Enabled = True
        Else
            Me.NotaDeVentaToolStripButton1.Enabled = False
        End If
    End Sub

    '************************************************************************************
    '*** Grabar el documento de CxC
    '************************************************************************************
    Private Sub Grabar_DocCxc()
        ' With the seventh invoice type selected (index 6), nothing is written to receivables.
        If cmbTipoFac.SelectedIndex = 6 Then
            Exit Sub
        End If

        '*** TIPO DE CARGO
        modTipCxc = "001"

        ' introduce clave al documento.
        strClaveCxc = txtFac.Text.Trim + "01"
        ' Introduce fechas.
        strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString
        ' Calcula la fecha de vencimiento.
        If intDias > 0 Then
            datVen = dtpFec.Value.AddDays(intDias)
        Else
            datVen = dtpFec.Value
        End If
        ' Introduce fechas.
        strFechaG2 = Format(datVen.Date, "yyyyMMdd").ToString


        'Convertir el total de la factrua a pesos si la moneda original es DOLARES 
        If radD.Checked Then
            ' decTotTot is overwritten in place and holds pesos from here on. For example, 100.00
            ' dollars at 17.25 gives 1725.00. Grabar_CdxCxc divides by decTca to get the dollar
            ' amount back.
            decTotTot = decTotTot * decTca
            decTotTot = Math.Round(decTotTot, 2)
        End If

        bolGraboDocCxc = False
        Try
            ' Grabar Encabezado de Cxc.
            Asignar_NomTemp()
            ' strClaveCxc is the invoice number plus "01", for example 1234 becomes 123401. The
            ' INSERT lists 14 values by position, so their order must match the CxcDoc column
            ' order.
            strDoc = "INSERT INTO CxcDoc VALUES ("
            strDoc += PreparaStr(strClaveCxc) + ","
            strDoc += PreparaStr(txtFac.Text.Trim) + ","
            strDoc += PreparaStr("01") + ","
            strDoc += PreparaStr(txtCli.Text.Trim) + ","
            strDoc += PreparaStr(strNomTemp) + ","
            strDoc += PreparaStr(decTotTot) + "," '* aTot
            strDoc += PreparaStr(decLimCre) + ","
            strDoc += PreparaStr(strFechaG) + ","
            strDoc += PreparaStr(strFechaG2) + ","
            ' CDec throws on non-numeric exchange-rate text. The Catch shows the error,
            ' Actualiza_datosCxc is never reached, and bolGraboDocCxc stays False.
            strDoc += PreparaStr(CDec(txtTca.Text)) + "," 'aTca
            strDoc += PreparaStr(modTipCxc) + ","
            strDoc += PreparaStr(strClavePol) + ","
            strDoc += PreparaStr("FAC") + ","
            strDoc += PreparaStr(0) + ")" '.aCan
            ' The statement actually runs from strDatos through Actualiza_datosCxc, which opens
            ' its own connection.
            dapDoc.InsertCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxc)
            strDatos = strDoc ' Comando SQL 
            Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
        End Try
        ' The detail row is written only after the header insert succeeded.
        If Not bolGraboDocCxc Then
            Exit Sub
        End If
        ' Grabar Detalle de Documento de Cx c.
        Grabar_CdxCxc()
    End Sub

    '************************************************************************************
    '*** Grabar Detalle de Documento de Cx c.
    '************************************************************************************
    Private Sub Grabar_CdxCxc()
        Try
            ' Converts the peso total back to dollars. For example, 1725.00 / 17.25 gives 100.00.
            ' A zero decTca throws, and the Catch sets decTotD to 0.
            decTotD = decTotTot / decTca
            decTotD = Math.Round(decTotD, 2)
        Catch ex As Exception
            decTotD = 0
        End Try
        ' The description is "F/" + invoice + "/01". For dollar invoices the dollar amount and
        ' "Dlls" are added.
        If radD.Checked Then
            strDescripcion = "F/" + txtFac.Text.Trim + "/01 " + decTotD.ToString.Trim + " Dlls  "
        Else
            strDescripcion = "F/" + txtFac.Text.Trim + "/01"
        End If
        'Agrega la leyenda al movimiento de Cxc de la factura
        If Mid(modVecFac, 68, 1) = "1" Then
            strDescripcion = strDescripcion + "  " + txtDesCxc.Text.Trim
        End If
        ' The description is cut to 150 characters, after the optional legend from character 68 of
        ' modVecFac has been appended.
        If Len(strDescripcion) > 150 Then
            strDescripcion = Mid(strDescripcion, 1, 150)
        End If
        Try
            ' Grabar Detalle de Cxc.
            Asignar_NomTemp()
            ' There are 16 positional values, numbered by the trailing comments. The header insert
            ' has already run on its own connection, so a failure here leaves the CxcDoc row in
            ' place.
            strCdx = "INSERT INTO CxcCdx VALUES ("
            strCdx += PreparaStr(strClaveCxc) + ","
            strCdx += PreparaStr(txtFac.Text.Trim) + ","
            strCdx += PreparaStr("01") + ","
            strCdx += PreparaStr(txtCli.Text.Trim) + ","
            strCdx += PreparaStr(strNomTemp) + ","
            strCdx += PreparaStr("0") + ","
            strCdx += PreparaStr(decTotTot) + "," ' 6.aImp
            strCdx += PreparaStr(0) + "," ' 7.aDsc
            strCdx += PreparaStr(strFechaG) + ","
            strCdx += PreparaStr(strFechaG2) + ","
            strCdx += PreparaStr(strDescripcion) + "," ' 10.aDes
            strCdx += PreparaStr(CDec(txtTca.Text)) + "," ' 11.aTca
            strCdx += PreparaStr(modTipCxc) + "," ' 12.aTcr
            strCdx += PreparaStr(strClavePol) + "," ' 13.aPol
            strCdx += PreparaStr("") + "," ' 14.aNcr
            strCdx += PreparaStr(0) + ")"
            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx ' Comando SQL 
            Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Actualiza datos.
    '************************************************************************************
    Private Sub Actualiza_datosCxc()
        ' Runs whatever SQL is in strDatos against the receivables database. Callers must fill
        ' strDatos first.
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
            ' Reached only if ExecuteNonQuery did not throw. The detail insert also passes through
            ' here and sets the flag again.
            bolGraboDocCxc = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub


    Private Sub Tool_Tip3()
        ToolTip3.SetToolTip(radCre, "Crédito." + Chr(13) + "Registra la Factura en Cuentas por Cobrar," + Chr(13) + "Si está activada la interfase.")
    End Sub

    '************************************************************************************
    '*** Lee plaza.
    '************************************************************************************
    Private Sub Leer_Zona()
        ' The outputs are reset before the query, so a missing zone or a failed read leaves a
        ' blank description, blank accounts and IVA "0".
        lblDescZon.Text = ""
        strCta2 = ""
        strDesCta2 = ""
        strIvaZon = "0"
        strEmaZon = ""
        Try
            bolExisteZon = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = "
            strZon += PreparaStr(lblZon.Text)
            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            darZon = cmdZon.ExecuteReader

            ' Columns 1 to 5 are read by position: description, receivables account, its
            ' description, zone IVA percentage as text, and the last string column.
            If darZon.HasRows Then
                If darZon.Read Then
                    Try
                        lblDescZon.Text = darZon.GetString(1).Trim 'Des
                    Catch Ex As Exception
                        lblDescZon.Text = ""
                    End Try
                    Try
                        strCta2 = darZon.GetString(2).Trim 'Cta x Cob.
                    Catch Ex As Exception
                        strCta2 = ""
                    End Try
                    Try
                        strDesCta2 = darZon.GetString(3).Trim 'Des Cta x Cob
                    Catch Ex As Exception
                        strDesCta2 = ""
                    End Try
                    Try
                        strIvaZon = darZon.GetString(4).Trim   ' % IVA zona
                    Catch Ex As Exception
                        strIvaZon = "0"
                    End Try
                    Try
                        strEmaZon = darZon.GetString(5).Trim
                    Catch Ex As Exception
                        strEmaZon = ""
                    End Try
                    bolExisteZon = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            darZon.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Verificar si existe presupuesto y hoja de servicio y esta pendientes de facturar y 033
    '************************************************************************************
    Private Sub Verificar_Pendientes()
        ' strFilSta is a shared filter passed to Leer_Presupuestos and Leer_HojasDeServicio, so it
        ' is set before each call. The frame starts hidden and is shown if either count is above
        ' zero.
        FraPenFac.Visible = False
        ' Pending budgets are the vwPre rows with aSfa = "1".
        strFilSta = "(aSfa = " + PreparaStr("1") + ")"
        Leer_Presupuestos()
        If davPre.Count > 0 Then
            FraPenFac.Visible = True
            lblPrePen.Visible = True
            lblPre.Visible = True
            lblPrePen.Text = Format(davPre.Count, "##0")
        Else
            lblPrePen.Visible = False
            lblPre.Visible = False
            lblPrePen.Text = ""
        End If
        ' Service sheets are checked only when modCnxPol = "1". Otherwise their labels are hidden
        ' and emptied.
        If modCnxPol = "1" Then
            ' The filter requires aFac = "0", aStf = "1" and aStaCan = "0" all at once.
            strFilSta = "(aFac = " + PreparaStr("0") + " AND aStf = " + PreparaStr("1") + " AND aStaCan = " + PreparaStr("0") + ")"
            Leer_HojasDeServicio()
            If davHse.Count > 0 Then
                FraPenFac.Visible = True
                lblHojPen.Visible = True
                lblHs.Visible = True
                lblHojPen.Text = Format(davHse.Count, "##0")
            Else
                lblHojPen.Visible = False
                lblHs.Visible = False
                lblHojPen.Text = ""
            End If
        Else
            lblHojPen.Visible = False
            lblHs.Visible = False
            lblHojPen.Text = ""
        End If
        ' Pending orders are shown whatever the two counts were.
        Exhibir_PedidosPendientes()
    End Sub

    '************************************************************************************
    '*** Lee los Presupuestos pendintes de facturar.
    '************************************************************************************
    Private Sub Leer_Presupuestos()
        Try
            ' CONFIGURACIÓN PARA ABRIR LA CONEXION
            cnnBDOpePre.ConnectionString = modstrcnnBDOpe
            ' ABRIR LA CONEXIÓN
            cnnBDOpePre.Open()

            ' STRING SQL
            strPre = "SELECT * FROM vwPre WHERE " + strFilSta + " ORDER BY aFac"

            ' COMANDO DE DATOS
            dapPre.SelectCommand = New SqlClient.SqlCommand(strPre, cnnBDOpePre)
            ' strFilSta is inserted into the WHERE clause as raw text. The results are ordered by
            ' aFac.
            dasPre = New DataSet
            dapPre.Fill(dasPre, "tabPre")
            datPre = dasPre.Tables!tabPre

            ' SE DEFINE LA ASOCIACIÓN 
            If Not dasPre Is Nothing Then
                davPre = New DataView
                davPre = dasPre.Tables!tabPre.DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPre.Dispose()
            dasPre.Dispose()
            cnnBDOpePre.Close()
            cnnBDOpePre.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** Lee las Hojas de servicio pendintes de facturar.
    '************************************************************************************
    Private Sub Leer_HojasDeServicio()
        Try
            ' CONFIGURACIÓN PARA ABRIR LA CONEXION
            cnnBDPolHse.ConnectionString = modstrcnnBDPol
            ' ABRIR LA CONEXIÓN
            cnnBDPolHse.Open()
            ' STRING SQL
            strHse = "SELECT * FROM vwHse WHERE " + strFilSta
            ' COMANDO DE DATOS
            dapHse.SelectCommand = New SqlClient.SqlCommand(strHse, cnnBDPolHse)
            ' Same pattern as Leer_Presupuestos, but on the database in modstrcnnBDPol and with no
            ' ORDER BY.
            dasHse = New DataSet
            dapHse.Fill(dasHse, "tabHse")
            datHse = dasHse.Tables!tabHse

            ' SE DEFINE LA ASOCIACIÓN 
            If Not dasHse Is Nothing Then
                davHse = New DataView
                davHse = dasHse.Tables!tabHse.DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapHse.Dispose()
            dasHse.Dispose()
            cnnBDPolHse.Close()
            cnnBDPolHse.Dispose()
        End Try
    End Sub

    '************************************************************************************
    '*** lee tipo de poliza y avisa si no existe
    '************************************************************************************
    Private Sub Validar_TipoDePoliza()
        ' LEER TIPO DE POLIZA
        Leer_TipPol()

        ' Leer_TipPol looks up modTipo. The warning text shows modTipoF and lists the PF and NC
        ' types.
        If bolExisteTipPol = False Then
            Beep()
            MessageBox.Show("No existe el tipo de póliza, " + modTipoF + Chr(13) + "para crear su aplicación contable." + _
            Chr(13) + Chr(13) + "PF = Póliza de facturación." + Chr(13) + "NC = Póliza nota de crédito." _
            + Chr(13) + Chr(13) + "Debe darlas de alta en Contabilidad.", "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    '************************************************************************************
    '*** Lee el tipo de póliza.
    '************************************************************************************
    Private Sub Leer_TipPol()
        Try
            ' bolExisteTipPol is True only when a CntTipPol row matches modTipo.
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = "
            strTipPol += PreparaStr(modTipo)
            cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader


            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    ' An unreadable description falls back to "POLIZA DE VENTA", but the type
                    ' still counts as found because a row exists.
                    Try
                        strDescPol = darTipPol.GetString(1).Trim  'Descripción poliza
                    Catch Ex As Exception
                        strDescPol = "POLIZA DE VENTA"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
End Class
