' Fills a retail invoicing form from the position flags in modVecFac, then looks up warehouse,
' document, item and VAT records and copies the values into form controls and shared fields. Each
' lookup builds a SELECT from a key passed through PreparaStr, reads only the first row and sets
' an existence flag. Most lookups open and close their own connection. Leer_InsSel and
' Leer_Costo_PorIva run on connections that are already open. Leer_Ins sets the exchange rate
' before it may divide a price by it, and Leer_Costo_PorIva hands the item's VAT table to
' Leer_PorIva.
Option Strict On
Option Explicit On

Imports LorvaTo.Module1
Imports System.Data.SqlClient

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ' Objetos de Conexion

    ' Objetos de Acceso a Insumos

    'Objetos para llenar datagrid con datagridview

    'Objetos de acceso a Almacenes

    'Objetos de acceso a Documentos

    ' Objetos de acceso a Ivas

    ' Objetos de acceso a PorIvas

    Private Sub Exhibe_Parametros()
        ' The sales warehouse is set before Leer_Almacen runs, because that lookup keys on
        ' txtAlm.Text and fills lblAlm with its description.
        txtAlm.Text = modAlmVta                                             ' Almacén para Ventas
        Leer_Almacen()
        txtAge.Text = ModAge
        ' Left-pads the agent code with zeros to four characters, so "7" becomes "0007".
        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text       ' Agente
        txtTca.Text = Format(modTca, "###0.00000")

        ' Position 2 of modVecFac holds the VAT table key. Mid returns "" when the string is
        ' shorter, so "1" is the fallback.
        txtTabIva.Text = Mid(modVecFac, 2, 1)                               ' Tabla de Iva
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Leer_Iva()
        ' Position 3 set to "1" means VAT is entered by hand, so the table key, its labels and the
        ' table box are cleared or disabled below.
        If Mid(modVecFac, 3, 1) = "1" Then                                  ' Acepta capturar Iva
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If

        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            ' When VAT is not entered by hand, the table is read again so decPiv is current before
            ' its percentage is shown with two decimals.
            txtTabIva.Text = Mid(modVecFac, 2, 1)                           ' Tabla de Iva
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.00")                        'Porcentaje de Iva
        End If

        ' The digit at position 13 picks the price list. Val of an empty string gives 0, so the
        ' first list is the default.
        cmbPre.SelectedIndex = CInt(Val(Mid(modVecFac, 13, 1)))             'Precio

        ' Position 4 picks pesos or dollars, but the next assignment sets pesos whatever the flag
        ' says.
        If Mid(modVecFac, 4, 1) = "0" Then                                  ' Acepta capturar Moneda
            radP.Checked = True
        Else
            radD.Checked = True
        End If
        radP.Checked = True                                                 'Siempre será en pesos porque es retail

        ' Each flag below set to "0" disables the frame or box it governs, so the user cannot
        ' change that setting.
        If Mid(modVecFac, 7, 1) = "0" Then
            fraMon.Enabled = False
        End If

        If Mid(modVecFac, 3, 1) = "0" Then
            fraIva.Enabled = False
        End If

        If Mid(modVecFac, 5, 1) = "0" Then                                  ' Acepta capturar Cambio Tabla de Iva
            fraTabIva.Enabled = False
        End If

        If Mid(modVecFac, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        End If

        If Mid(modVecFac, 8, 1) = "0" Then                                  ' Acepta Cambio de Precio Unitario
            txtUni.Enabled = False
        End If

        If Mid(modVecFac, 14, 1) = "0" Then                                 ' Acepta Cambior Precio Unitario
            fraPre.Enabled = False
        End If

        '---------------------------
        If Mid(modVecFac, 27, 1) = "1" Then                                  ' Exhibe Controles
        Else
            ' These frames stay visible only when position 27 of modVecFac is "1"; any other value
            ' hides all of them.
            fraMon.Visible = False                                      'Moneda
            fraIva.Visible = False                                      'Ivas
            fraTabIva.Visible = False                                   'Tabla de Iva
            fraTipCam.Visible = False                                   'Tipo de Cambio Fijo
            fraTipo.Visible = False                                     'Tipo
            fraPre.Visible = False                                      'Precio
            fraOrAgeOrd.Visible = False                                 'Origen Agente
            fraConCre.Visible = False                                   'Creditito Condicionado

        End If
        '------------------------------

        If Mid(modVecFac, 35, 1) = "0" Then
            ' Position 35 set to "0" selects a cash sale; any other value, including an empty one,
            ' selects credit.
            radCon.Checked = True
        Else
            radCre.Checked = True
        End If

        ' Posicionamiento
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Returns the form to line capture after a warehouse key is entered. The save button is
    ''' enabled only when davCdx already holds captured items.
    ''' </summary>
    Private Sub Proceso_claveAlm()
        ActivarInactivar_controles(True)
        ActivarInactivar_BotonesInsumo(False)
        'Si ya se capturaron insumos para grabar
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        Leer_Almacen()
        txtIva.Focus()
    End Sub


    ''' <summary>
    ''' Runs the query the caller has put in strDoc. bolExisteDoc turns True only when a row is
    ''' actually read, and it stays False after an error shown in the message box.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    Private Sub Leer_DocCxc()
        Try
            bolExisteDoc = False
            ' Works like Leer_Doc but against the receivables database, keyed on the document
            ' number typed in txtFac.
            cnnBDOpeDoc.ConnectionString = modstrcnnBDCxc
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM CxcDoc WHERE CxcDoc_Doc = " & PreparaStr(Me.txtFac.Text.Trim)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The item key is the type code followed by the item code.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTipIns.Text & txtIns.Text
        ' The exchange rate is refreshed first, so decTca is at least 1 before the dollar
        ' conversion further down.
        Tipo_de_Cambio() ' Así me cercioro que siempre hay un TC al capturar insumo
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then

                    ' Descripción
                    Try
                        ' Each column is read in its own Try, so a null or mistyped value blanks
                        ' or zeroes only that field and does not abandon the lookup.
                        lblIns.Text = darIns.GetString(1).Trim '= txtDes
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try

                    ' Unidad de Insumo
                    Try
                        lblUni.Text = darIns.GetString(2).Trim '= txtUni
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try

                    txtUni.Enabled = True
                    ' Precio Colectivo
                    Try
                        decPco = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decPco = 0
                    End Try

                    ' '----------------- ' Unitario '----------------- 
                    Try
                        ' When position 55 is "1", the unit price is derived from the cost and a
                        ' percentage in column 24, 25 or 26. For example, a cost of 80 at 80 gives
                        ' 80 / 0.8 = 100. A percentage of zero or less gives a price of 0.
                        ' Otherwise the price is read straight from column 19, 20 or 21. A combo
                        ' index outside 0–2 leaves decUni unchanged.
                        If Mid(modVecFac, 55, 1) = "1" Then
                            Select Case cmbPre.SelectedIndex
                                Case 0
                                    decUni = darIns.GetDecimal(24)
                                Case 1
                                    decUni = darIns.GetDecimal(25)
                                Case 2
                                    decUni = darIns.GetDecimal(26)
                            End Select
                            If decUni > 0 Then
                                decUni = decPco / (decUni / 100)
                            Else
                                decUni = 0
                            End If
                        Else
                            Select Case cmbPre.SelectedIndex
                                Case 0
                                    decUni = darIns.GetDecimal(19)
                                Case 1
                                    decUni = darIns.GetDecimal(20)
                                Case 2
                                    decUni = darIns.GetDecimal(21)
                            End Select

                        End If
                    Catch ex As Exception
                        decUni = 0
                    End Try
                    ' '----------------- 

                    If radD.Checked Then
                        decUni = decUni / decTca
                    End If
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString

                    ' Autoriza o No el Cambio del Unitario
                    Autoriza_Unitario()

                    'Tabla de Iva
                    Try
                        ' The item's VAT table key falls back to "1" when the column cannot be
                        ' read.
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try

                    ' 20. Comprobar Saldo
                    If Mid(modVecFac, 20, 1) = "1" Then
                        Exhibe_Existencia()
                    End If

                    bolExisteIns = True
                Else
                    ' When no row is found, the item fields are cleared and bolExisteIns stays
                    ' False.
                    Limpiar_Insumo()
                End If
            Else
                Limpiar_Insumo()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the item's field-selection vector from column 39, falling back to 100 zeros. It relies
    ''' on cnnBDOpe already being open, because it neither opens nor closes that connection.
    ''' </summary>
    Private Sub Leer_InsSel()
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then

                    ' Vector de Seleccion de Campos
                    Try
                        strVecSel = darIns.GetString(39).Trim
                    Catch ex As Exception
                        strVecSel = StrDup(100, "0")
                    End Try

                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Turns the rate text into decTca. Text that cannot be parsed, or any value below 1, becomes
    ''' 1, so "abc" and "0.5" both give 1.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub
    ''' <summary>
    ''' Reads the cost (column 4) and the VAT table (column 14) on cnnBDOpeIns, which the caller
    ''' must have opened. It then passes the table to Leer_PorIva to fill decPorIva.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then

                    ' Costo
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try

                    ' Tabla de Iva
                    Try
                        ' If column 14 cannot be read, Leer_PorIva is skipped and decPorIva is set
                        ' to 0. Unlike Leer_Ins, the key is not trimmed here.
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the warehouse description, account and name. A column that fails to read keeps
    ''' whatever value the field or label held before.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    ' Descripción
                    Try
                        lblAlm.Text = darAlm.GetString(1).Trim  '= txtDes
                    Catch ex As Exception

                    End Try

                    ' Ctas X Cob
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim   '= txtDes
                    Catch ex As Exception

                    End Try

                    ' Nombre del Almacén
                    Try
                        strNomAlm = darAlm.GetString(3).Trim   '= txtDes
                    Catch ex As Exception

                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the VAT percentage for the key in txtTabIva into decPiv and shows it with four
    ''' decimals. bolExisteIva turns True only when that decimal is read successfully.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(Me.txtTabIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                        bolExisteIva = True
                    Catch ex As Exception
                        decPiv = 0
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Uses its own connection, so it can run while Leer_Costo_PorIva still has its reader open on
    ''' cnnBDOpeIns. decPorIva is left unchanged when the table key has no row.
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

End Class
