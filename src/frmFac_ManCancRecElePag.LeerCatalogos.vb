' Each routine on this form runs one SQL statement on a connection it opens and disposes itself,
' using the module-level connection string for the Ope, Cxc or Cnt database. Each statement is
' built as text from PreparaStr values. Lookups read at most the first row, set an existence flag
' and fill labels or fields, and show any error in a MessageBox instead of raising it. Deletes
' store their statement in strDatos and then call Actualiza_datos or Actualiza_datosCxc, which run
' whatever strDatos holds. Shared fields such as strClave, intFac, strFactura, strCiu and
' strCveZon must be set before the routine that keys on them is called.
Imports System.Data.SqlClient

Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' For modCnx "0" or "2" the path starts with the first two characters of CurDir(), so a
    ''' current directory of "D:\Prog" gives "D:\SierraDocs\FE\Ventas\PdfRe\", then modAno and a
    ''' final backslash. For "1" it uses the "c" share on modNomSvrSql, and any other value leaves
    ''' strPathPdf unchanged.
    ''' </summary>
    Private Sub Reasignar_PathPdf()
        Select Case modCnx
            Case "0", "2"
                strPathPdf = Mid(CurDir(), 1, 2) + "\SierraDocs\FE\Ventas\PdfRe\" + modAno + "\"
            Case "1"
                strPathPdf = "\\" + modNomSvrSql + "\c\SierraDocs\FE\Ventas\PdfRe\" + modAno + "\"
        End Select
    End Sub

    ''' <summary>
    ''' bolPagos ends True only when vwCdx has at least one row for the trimmed txtFac, the
    ''' untrimmed txtPrv and aNat "1". It is reset first, so a failed query reports no payments.
    ''' </summary>
    Private Sub Verificar_PagosCxc()
        Try
            bolPagos = False
            cnnBDCxcPag.ConnectionString = modstrcnnBDCxc
            cnnBDCxcPag.Open()
            strPag = "SELECT * FROM vwCdx WHERE aDoc = " + PreparaStr(txtFac.Text.Trim)
            strPag += " AND aCli = " + PreparaStr(txtPrv.Text)
            strPag += " AND aNat = " + PreparaStr("1")
            cmdPag = New SqlClient.SqlCommand(strPag, cnnBDCxcPag)
            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDCxcPag)
            darPag = cmdPag.ExecuteReader
            If darPag.HasRows Then
                If darPag.Read Then
                    bolPagos = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPag.Dispose()
            dapPag.Dispose()
            ' The reader is closed only if it is not Nothing, so a failure before ExecuteReader
            ' does not raise a second exception inside Finally.
            If Not darPag Is Nothing Then darPag.Close()
            cnnBDCxcPag.Close()
            cnnBDCxcPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the OpeCdxPag rows whose folio is intFac. The statement only runs inside
    ''' Actualiza_datos, which reads strDatos, so strDatos has to be assigned before that call.
    ''' Errors during execution are caught and shown there, not here.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Try
            strCdx = "DELETE OpeCdxPag WHERE OpeCdxPag_Fol = " + PreparaStr(intFac)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            strDatos = strCdx
            Actualiza_datos()
            dapCdx.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only CxcCdx rows matching all three values are deleted: document strFactura, nature "1" and
    ''' folio intFac. The statement runs against the Cxc database through Actualiza_datosCxc.
    ''' </summary>
    Private Sub Borrar_Cxc()
        Try
            strCxc = "DELETE CxcCdx WHERE CxcCdx_Doc = " + PreparaStr(strFactura)
            strCxc += " AND CxcCdx_Nat = " + PreparaStr("1")
            strCxc += " AND CxcCdx_Fol = " + PreparaStr(intFac)
            dapCxc.DeleteCommand = New SqlClient.SqlCommand(strCxc, cnnBDCxc)
            strDatos = strCxc
            Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCxc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For a previous-year invoice the key comes from modClave and lblFacAnoAnt, and intFac keeps
    ''' whatever value it already had. Otherwise intFac is the aFol of the grid's current row, or 0
    ''' when no row can be read. The invoice, Cdx rows and total are then refreshed in this order.
    ''' </summary>
    Private Sub Exhibe_Factura()
        If bolFacAnoAnt Then
            strClave = modClave
            strFactura = lblFacAnoAnt.Text
        Else
            Try
                intFac = davDoc.Item(grdDoc.CurrentRowIndex)("aFol")
            Catch ex As Exception
                intFac = 0
            End Try
        End If
        Leer_Factura()
        Leer_Cdx()
        Calcula_total()
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on the Ope database. A failure shows Err.Number and
    ''' Err.Description but is not rethrown, so callers such as Borrar_Cdx continue as if it
    ''' succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CType(Err.Number, String) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Actualiza_datos, but strDatos runs on the connection built from
    ''' modstrcnnBDCxc.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CType(Err.Number, String) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern again, with the connection built from modstrcnnBDCnt.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CType(Err.Number, String) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Doc()

        ' strClave is overwritten with 18 zeros, and later lookups keyed on strClave, such as
        ' Leer_Doc, then use that value. The vwMov query with this key fills grdCdx through the
        ' table's DefaultView.
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve = " + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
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
    ''' Checks only whether OpeDoc has a row whose key equals strClave, and no column is read.
    ''' bolExisteDoc stays False on no match or on error.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " + PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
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
    ''' The key is txtAlm.Text untrimmed. If column 1 cannot be read as a string, lblAlm keeps its
    ''' old text but bolExisteAlm is still set. When no row matches, lblAlm is not cleared.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + PreparaStr(txtAlm.Text)
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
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

    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtTabIva.Text)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        ' The rate is shown with four decimals, so 16 becomes "16.0000" and 0.16
                        ' becomes "0.1600".
                        lblIva.Text = Format(decPiv, "###0.0000")
                        ' Set only when the rate could be read.
                        bolExisteIva = True
                    Catch ex As Exception
                    End Try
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
    ''' Reads the same OpeIva table, keyed by strTabIva, and writes only decPorIva. When no row
    ''' matches, decPorIva keeps its previous value. When column 1 is not a readable decimal, it
    ''' becomes 0.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(strTabIva)
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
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
    ''' Looks up the client by txtPrv.Text and copies its columns by position: 2 name, 3 address, 5
    ''' city key, 9 and 28 e-mails, 24 zone key. Each read sits in its own Try, so a NULL or
    ''' non-string column yields "" instead of abandoning the row.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCLi_Cve = " + PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    ': Ciudad
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad keys on strCiu, so strCiu must be assigned just above. It opens
                    ' its own connection because darProveedores still holds this connection open
                    ' with an active reader.
                    Leer_Ciudad()
                    ' If OpeCiu has no matching row, neither lblCiu nor strEdo is reset by
                    ' Leer_Ciudad. The label is then cleared here instead of joining values a
                    ' previous lookup left behind.
                    If bolExisteCiu Then
                        ' With a city label of "A" and a state "B" this gives "A, B".
                        lblCiu.Text = lblCiu.Text.Trim + ", " + strEdo
                    Else
                        lblCiu.Text = ""
                    End If
                    Try
                        strEmail = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    ' The primary address from column 9 is kept in both strEmail and strEmail1.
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
                    ' strEmaZon is empty unless the 34th character of modVecFac is "1" and
                    ' Leer_Zona finds the zone's address.
                    strEmaZon = ""
                    If Mid(modVecFac, 34, 1) = "1" Then Leer_Zona()
                    ' The flag is set only after every column read and the nested lookups, so it
                    ' stays False if an unexpected error aborts them.
                    bolExistePrv = True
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
    ''' Reads column 5 of the OpeZon row keyed by strCveZon, which Leer_Cli sets before calling. The
    ''' value is cleared first, so a missing zone leaves it empty. Like Leer_Ciudad, it opens a
    ''' separate connection while the client reader is open.
    ''' </summary>
    Private Sub Leer_Zona()

        strEmaZon = ""

        Try
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe
            cnnBDOpeZon.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " + PreparaStr(strCveZon)
            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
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
    ''' On a match it fills lblCiu from column 1 and strEdo from column 2, each falling back to "".
    ''' bolExisteCiu tells Leer_Cli whether those values are current.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " + PreparaStr(strCiu)
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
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

End Class
