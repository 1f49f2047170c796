' Reads a document's lookup data and deletes its records across the operations and receivables
' databases. Each routine sets the connection string on a connection field, opens it, runs one SQL
' statement built from form controls or shared fields, and closes and disposes that connection in
' Finally. The lookups fill labels and shared variables, and most of them raise an existence flag
' when a row is found; Leer_Cli calls Leer_Ciudad and, optionally, Leer_Zona while its own reader
' is still open. The deletions put their statement in strDatos and pass it to Actualiza_datos or
' Actualiza_datosCxc to execute. Exhibe_Factura and Exhibe_Doc both set the shared strClave that
' Borrar_Cdx and Leer_Doc read, so the key in force is whichever routine set it last.
Imports System.Data.SqlClient

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'Conexiones del CrearSaldoFavor

    'Almacenes

    ''Documentos

    'CIUDADES

    'COMUNES

    'IVA

    'PROVEEDORES

    'ZONAS

#End Region

#Region "Rutinas"

    ''' <summary>
    ''' Sets the two folder paths mPathPdf and mPathNotVta for year modAno. With modCnx 0 or 2 the
    ''' drive comes from the first two characters of the current directory, so a current directory
    ''' of D:\App gives D:\SierraDocs\FE\Ventas\Pdf\ followed by modAno and a backslash. With 1 the
    ''' same folders are reached through share c on server modNomSvrSql. Any other modCnx value
    ''' leaves both paths unchanged.
    ''' </summary>
    Private Sub Reasignar_PathPdf()

        Select Case modCnx
            Case 0, 2  'Conexion celular o local
                mPathPdf = Mid(CurDir, 1, 2) _
                & "\SierraDocs\FE\Ventas\Pdf\" & modAno & "\"
                mPathNotVta = Mid(CurDir, 1, 2) _
               & "\SierraDocs\NotasDeVenta\" & modAno & "\"
            Case 1 'Conexión Remota
                mPathPdf = "\\" & modNomSvrSql _
                & "\c\SierraDocs\FE\Ventas\Pdf\" & modAno & "\"
                mPathNotVta = "\\" & modNomSvrSql _
                & "\c\SierraDocs\NotasDeVenta\" & modAno & "\"
        End Select

    End Sub

    ''' <summary>
    ''' Sets bolPagos to True when vwCdx has at least one row for the trimmed txtFac document, the
    ''' txtPrv client and aNat 1; only the first row is read. The connection string is assigned on
    ''' every call because Finally disposes the connection each time. An exception shows its message
    ''' and leaves bolPagos False.
    ''' </summary>
    Private Sub Verificar_PagosCxc()

        Try
            bolPagos = False
            cnnBDCxcPag.ConnectionString = modstrcnnBDCxc

            cnnBDCxcPag.Open()
            strPag = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(txtFac.Text.Trim) & " AND aCli = " & PreparaStr(txtPrv.Text) & " AND aNat = " & PreparaStr("1")
            cmdPag = New SqlCommand(strPag, cnnBDCxcPag)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDCxcPag)
            darPag = cmdPag.ExecuteReader

            If darPag.HasRows Then
                If darPag.Read Then
                    bolPagos = True
                Else
                    ' Leaving here still runs the Finally block, so the reader and the connection
                    ' are closed.
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Nothing checks cover a first call that fails before cmdPag or darPag has been
            ' assigned. dapPag only receives a select command and is disposed; it is never filled.
            If cmdPag IsNot Nothing Then cmdPag.Dispose()
            dapPag.Dispose()
            If darPag IsNot Nothing Then darPag.Close()
            cnnBDCxcPag.Close()
            cnnBDCxcPag.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the OpeMov rows whose OpeMov_CVE equals strClave. The statement runs through
    ''' strDatos and Actualiza_datos, not through dapCdx. Actualiza_datos handles its own errors, so
    ''' this Catch only sees failures in building the command.
    ''' </summary>
    Private Sub Borrar_Cdx()

        Try
            strCdx = "DELETE OpeMov" & " WHERE OpeMov_CVE = " & PreparaStr(strClave)

            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Call Actualiza_datos()
            dapCdx.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the receivables records of strFactura, first from CxcDoc and then from CxcCdx. Each
    ''' statement goes through Actualiza_datosCxc, which opens, runs and closes its own connection.
    ''' The two deletes are therefore committed separately, and the second is still attempted when
    ''' the first reports an error.
    ''' </summary>
    Private Sub Borrar_Cxc()

        Try
            strCxc = "DELETE CxcDoc WHERE CxcDoc_Doc = " & PreparaStr(strFactura)
            dapCxc.DeleteCommand = New SqlCommand(strCxc, cnnBDCxc)
            strDatos = strCxc
            Call Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCxc.Dispose()
        End Try

        Try
            strCxc = "DELETE CxcCdx WHERE CxcCdx_Doc = " & PreparaStr(strFactura)
            dapCxc.DeleteCommand = New SqlCommand(strCxc, cnnBDCxc)
            strDatos = strCxc
            Call Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCxc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the invoice to load. For a prior-year invoice it takes modClave and the number in
    ''' lblFacAnoAnt; otherwise it takes the aCve and aFac columns of the current grid row in
    ''' davDoc. Leer_Factura and Leer_Cdx then read with these keys, and Calcula_total runs after
    ''' the optional Convierte_a_Dolares. Any exception is discarded without a message.
    ''' </summary>
    Private Sub Exhibe_Factura()

        Try
            If bolFacAnoAnt = True Then
                strClave = modClave
                strFactura = lblFacAnoAnt.Text
            Else
                ' CurrentRowIndex is used directly as an index into davDoc, so the row only
                ' matches when grdDoc shows davDoc in the same order.
                strClave = davDoc(grdDoc.CurrentRowIndex)("aCve").ToString.Trim
                strFactura = davDoc(grdDoc.CurrentRowIndex)("aFac").ToString.Trim

            End If
            Call Leer_Factura()
            Call Leer_Cdx()

            'Convierte a Dolares
            If radD.Checked = True Then
                Call Convierte_a_Dolares()
            End If

            'Calcula traslados y total
            Call Calcula_total()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies aUni in every row of tblCdx by decTca; for example, aUni 10 with decTca 17.5
    ''' becomes 175. The DataSet is changed in place, so a second call multiplies the prices again.
    ''' </summary>
    Private Sub Convierte_a_Pesos()

        'Mueve precios unitarios a pesos para almacenar en Base de Datos
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        ' Reading aIns first means that a row whose aIns or aUni cannot be
                        ' converted throws here and is skipped silently, keeping its original
                        ' price.
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca

                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                    ' Reached when fetching the row itself fails, for example when intI is past
                    ' the last row of the table; the loop then continues with the next index.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs strDatos, which the caller must set first, as a non-query on the operations database.
    ''' On failure it shows the number and text held by the Err object, appends the full exception
    ''' to strMsgLog and calls Grabar_ErrLog. Of the three Actualiza routines, only this one writes
    ''' the log. All three share the cmdDatos field.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            strMsgLog = strMsgLog + " - " + ex.ToString
            Call Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Actualiza_datos, but against modstrcnnBDCxc; it is used by Borrar_Cxc, and
    ''' an error is shown but not logged.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern again, against the database in modstrcnnBDCnt; an error is shown but not
    ''' logged.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites strClave with eighteen zero characters and loads the vwMov rows for that key into
    ''' tblCdx. It then binds grdCdx to that table's DefaultView. Because strClave is shared, a
    ''' later Borrar_Cdx or Leer_Doc uses this value until another routine sets it.
    ''' </summary>
    Private Sub Exhibe_Doc()

        'Lee documento
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            ' datCdx and the view both refer to this same table, so a change through either one is
            ' seen by the other.
            datCdx = dasCdx.Tables("tblCdx")

            'Exhibe datos en subgrid
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc to True when OpeDoc has a row whose OpeDoc_Cve equals strClave. Only
    ''' existence is checked; no column is read.
    ''' </summary>
    Private Sub Leer_Doc()

        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe

            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)

            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the warehouse key in txtAlm and shows column 1 of the OpeAlm row in lblAlm. With no
    ''' row, bolExisteAlm stays False and the label is unchanged. If that column is NULL or not
    ''' text, lblAlm keeps its old text, but bolExisteAlm is still True because the row was found.
    ''' </summary>
    Private Sub Leer_Almacen()

        Try
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe

            cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)

            cmdAlm = New SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader

            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the Decimal in column 1 of the OpeIva row for txtTabIva into decPiv and shows it with
    ''' four decimals, so 0.5 displays as 0.5000 and 12.5 as 12.5000. A row whose column cannot be
    ''' read as Decimal still counts as found, with decPiv and lblIva left unchanged.
    ''' </summary>
    Private Sub Leer_Iva()

        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe

            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtTabIva.Text)

            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader

            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteIva = True
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the same OpeIva column as Leer_Iva, but keyed by strTabIva, into decPorIva, and sets
    ''' no existence flag. An unreadable column sets decPorIva to 0. A missing row leaves decPorIva
    ''' at its earlier value, so a caller cannot tell a missing key from a previous result.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe

            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)

            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader

            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the client in txtPrv: address, city key, primary and secondary email, and zone key.
    ''' These come from columns 3, 5, 9, 28 and 24 of SELECT *, so the column order of OpeCli is
    ''' part of this code's contract. A NULL or non-text column becomes an empty string instead of
    ''' failing the lookup.
    ''' </summary>
    Private Sub Leer_Cli()

        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe

            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCLi_Cve = " & PreparaStr(txtPrv.Text.ToString)

            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader

            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad uses its own connection because this reader is still open, and a
                    ' connection without MARS allows only one open reader. If the city is missing,
                    ' strEdo keeps its earlier value and lblCiu is cleared below.
                    Call Leer_Ciudad()
                    If bolExisteCiu Then
                        ' lblCiu already holds the city name written by Leer_Ciudad, so a city X
                        ' with state Y displays as "X, Y".
                        lblCiu.Text = lblCiu.Text.Trim + ", " + strEdo
                    Else
                        lblCiu.Text = ""
                    End If
                    Try
                        strEmail = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    strEmail1 = strEmail
                    Try
                        strEmail2 = darProveedores.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try

                    Try
                        strCveZon = darProveedores.GetString(24).Trim
                    Catch ex As Exception
                        strCveZon = ""
                    End Try
                    ' Cleared before the optional zone lookup, so a previous client's zone email
                    ' is not carried over when the lookup is skipped.
                    strEmaZon = ""
                    ' Mid is 1-based, so this tests the 34th character of modVecFac; only the
                    ' character "1" there enables the zone lookup.
                    If Mid(modVecFac, 34, 1) = "1" Then
                        Call Leer_Zona()
                    End If
                    bolExistePrv = True
                Else
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads column 5 of the OpeZon row for strCveZon into strEmaZon, which stays empty when there
    ''' is no row or the column cannot be read. It uses its own connection because Leer_Cli calls it
    ''' while the client reader is still open.
    ''' </summary>
    Private Sub Leer_Zona()
        strEmaZon = ""
        Try
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe
            cnnBDOpeZon.Open()

            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " & PreparaStr(strCveZon)

            cmdZon = New SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpeZon)
            darZon = cmdZon.ExecuteReader

            If darZon.HasRows Then
                If darZon.Read Then
                    Try
                        strEmaZon = darZon.GetString(5).Trim
                    Catch ex As Exception
                        strEmaZon = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            darZon.Close()
            cnnBDOpeZon.Close()
            cnnBDOpeZon.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the city name from column 1 into lblCiu and the state from column 2 into strEdo for
    ''' key strCiu, and sets bolExisteCiu when the row exists. When no row exists, neither lblCiu
    ''' nor strEdo is touched here.
    ''' </summary>
    Private Sub Leer_Ciudad()

        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe

            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)

            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader

            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        lblCiu.Text = ""
                    End Try
                    Try
                        strEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        strEdo = ""
                    End Try
                    bolExisteCiu = True
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try

    End Sub

#End Region

End Class
