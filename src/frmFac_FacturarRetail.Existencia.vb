Imports System.Data.SqlClient

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Leer_decSur when reading the supplied quantity fails. Actualizar_Presupuesto checks
    ''' it after each read and skips that product's update, so a failed read never writes back only
    ''' the row's own quantity as the new supplied total.
    ''' </summary>
    Private bolErrorSur As Boolean = False

    ''' <summary>
    ''' Bounds the loop by the view's row count but reads rows from table 0 of dasCdxIns by
    ''' position. Each position therefore refers to the table's own row order, whatever sort or
    ''' filter the view has. Both price columns are overwritten in place.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables(0).Rows(intI)
                    strClaveIns = dr1("aIns")                           'Clave del Producto.
                    decTca = dr1("aTca")                                'Tipo de Cambio del Producto.
                    ' A rate below 1, including 0 or a negative value, is replaced by 1. The
                    ' division then leaves the price unchanged and can never divide by zero. For
                    ' example, aTca 0.5 becomes 1 and a price of 200 stays 200.
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    ' The extended price on the next line is rebuilt from the already converted
                    ' unit price, so these two lines must stay in this order. Example: aUni 200,
                    ' aTca 20 and aCan 3 give aUni 10 and aExt 30.
                    dr1("aUni") = dr1("aUni") / decTca                  'Precio Unitario en Dolares.
                    dr1("aExt") = dr1("aUni") * dr1("aCan")             'Precio Extendido en Dolares.
                Catch ex As Exception
                    ' A failure on one row shows its message and the loop goes on with the next
                    ' row, so the other rows are still converted.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each row of tblCdx, reads the quantity already supplied for that product under modClave
    ''' and adds the row's quantity to it. It then writes the sum back through Actualiza_OC.
    ''' modClave must already be set before this runs. Actualizar_StatusFac is where this file sets
    ''' it. strClaveIns, decCan and decSur pass the values between the three routines.
    ''' </summary>
    Private Sub Actualizar_Presupuesto()
        For intJ = 0 To davCdx.Count - 1
            dr3 = dasCdx.Tables("tblCdx").Rows(intJ)
            strClaveIns = dr3("aIns")
            Try
                ' A null or non-numeric aCan counts as 0, so that product's supplied value is
                ' written back unchanged.
                decCan = dr3("aCan")
            Catch ex As Exception
                decCan = 0
            End Try

            ' Leer_decSur reads modClave and strClaveIns, which are set at this point. If it
            ' raised bolErrorSur, the product is skipped.
            Leer_decSur()
            If bolErrorSur Then Continue For
            ' Example: 5 already supplied plus 3 on this row writes OpeMpr_Sur = 8.
            decCan = decSur + decCan
            Actualiza_OC()
        Next
    End Sub

    Private Sub Actualizar_StatusFac()
        ' Both branches yield the same key, strAnoPre followed by lblOc.Text, because the first
        ' branch runs only when modAno equals strAnoPre.
        If modAno = strAnoPre Then
            modClave = modAno & lblOc.Text
        Else
            modClave = strAnoPre & lblOc.Text
        End If
        ' The date text is parsed with CDate, so text that cannot be read as a date throws here,
        ' outside the Try. It is stored as an eight-digit year-month-day string.
        strFechaG = Format$((CDate(dtpFec.Text)), "yyyyMMdd").ToString
        Try
            ' Marks the OpePre row with Sfa "0" and records the invoice number, date, subtotal and
            ' VAT on it. Actualizar_StatusFac2 sets Sfa back to "1" and leaves these invoice
            ' columns untouched. Verificar_Pendientes counts the vwPre rows whose aSfa is "1".
            strOc = "UPDATE OpePre SET OpePre_Sfa = " & PreparaStr("0") & _
                    " ,OpePre_DocFac = " & PreparaStr(txtFac.Text) & _
                    " ,OpePre_FecFac = " & PreparaStr(strFechaG) & _
                    " ,OpePre_SubFac = " & PreparaStr(decTotSub) & _
                    " ,OpePre_IvaFac = " & PreparaStr(decTotIva) & _
                    " WHERE OpePre_Cve = " & PreparaStr(modClave)
            dapOc.UpdateCommand = New SqlCommand(strOc, cnnBDOpe)
            ' The statement text reaches Actualiza_datos only through the shared strDatos field.
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter is disposed even when the update fails. The next update assigns a fresh
            ' UpdateCommand to the same field.
            dapOc.Dispose()
        End Try
    End Sub

    Private Sub Actualizar_StatusFac2()
        If modAno = strAnoPre Then
            modClave = modAno & lblOc.Text
        Else
            modClave = strAnoPre & lblOc.Text
        End If
        strFechaG = Format$((CDate(dtpFec.Text)), "yyyyMMdd").ToString
        Try
            ' Only the status column changes here, and the row is picked by the same modClave rule
            ' as in Actualizar_StatusFac.
            strOc = "UPDATE OpePre SET OpePre_Sfa = " & PreparaStr("1") & _
                    " WHERE OpePre_Cve = " & PreparaStr(modClave)
            dapOc.UpdateCommand = New SqlCommand(strOc, cnnBDOpe)
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes decCan as the supplied quantity of product strClaveIns under modClave. All three
    ''' values come from shared fields that the caller fills. Here that caller is
    ''' Actualizar_Presupuesto, which passes the already summed quantity.
    ''' </summary>
    Private Sub Actualiza_OC()
        Try
            strOc = "UPDATE OpeMpr SET OpeMpr_Sur = " & PreparaStr(decCan) & _
                    " WHERE OpeMpr_Cve = " & PreparaStr(modClave) & _
                    " AND OpeMpr_Ins = " & PreparaStr(strClaveIns)
            dapOc.UpdateCommand = New SqlCommand(strOc, cnnBDOpe)
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    Private Sub Leer_decSur()
        ' Both outputs are reset first. A product with no OpeMpr row therefore reads as 0 supplied
        ' with the error flag clear, and that product still gets updated.
        decSur = 0
        bolErrorSur = False
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeMpr " & _
                     " WHERE OpeMpr_Cve = " & PreparaStr(modClave) & _
                     " AND OpeMpr_Ins = " & PreparaStr(strClaveIns)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        ' A null or non-decimal value at ordinal 5 gives 0 without raising
                        ' bolErrorSur. Only failures to open, query or read set the flag.
                        decSur = darDoc.GetDecimal(5)           'Surtido.  
                    Catch ex As Exception
                        decSur = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            bolErrorSur = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            ' The connection is closed and disposed on every call. The next call reassigns
            ' ConnectionString before it opens it again.
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    Private Sub Leer_Folio()
        ' Always looks up the OpeFol row with key "0001" and takes the folio from ordinal 4. When
        ' no row exists, intFolio is not assigned and keeps whatever value it held before.
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(4)           'Folio.  
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The null checks cover a failed Open or query, where the command or reader was never
            ' created.
            If cmdFol IsNot Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    Private Sub Leer_FolioTkt()
        ' Same lookup as Leer_Folio, but the folio is taken from ordinal 14 of the same "0001"
        ' row.
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(14)          'Folio.  
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdFol IsNot Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Decides staCnx through checks that run in sequence, and only the first check can set it to
    ''' "1". The later checks can only turn it to "0": missing parameters, the current month marked
    ''' as audited, or the manual switch. Each failing check rewrites the label, so the last failure
    ''' is the one shown. The result is copied to modStaCnx, which Validar_PolizaDescuadrada reads.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        ' A non-empty string returned by the test counts as a failed connection, and an empty
        ' string counts as success.
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & vbCr & "Con conexión a la Base de Datos.")
            staCnx = "1"
            ' Fills modVecAud and bolExisteRegistro, which the two checks below depend on.
            Leer_ParametrosCnt()                                                '28Sep11
            If Not bolExisteRegistro Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin parámetros."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "No se pudieron leer los parámetros contables.")
                staCnx = "0"
            End If
            'Si hay conexión, verifica que el mes contable no esté auditado.
            If Mid$(modVecAud, modMesOpe, 1) = "1" Then
                ' modVecAud is tested one character per month at position modMesOpe. A "1" there
                ' blocks postings. If the parameter read failed, modVecAud keeps its previous
                ' value for this test.
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "Si hay conexión a la Base de Datos, " & vbCr & "pero no se permiten movimientos porque" & vbCr & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' Position 10 of modVecFac is evaluated even when the connection test failed. A "0" there
        ' always leaves the interface inactive.
        If Mid$(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "La conexión a la Base de Datos está " & vbCr & "inactivada en forma manual." & vbCr & "Opción en parámetros.")
            staCnx = "0"
        End If
        ' This shared copy is what Validar_PolizaDescuadrada checks before it compares debits and
        ' credits.
        modStaCnx = staCnx
    End Sub

    Private Sub Leer_ParametrosCnt()
        Try
            ' The flag becomes True only after ordinal 2 is read as a string. A missing row, a
            ' null value or a query error leaves it False, and Conexion_a_Contabilidad then
            ' deactivates the interface.
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)                             'Vector de Meses Auditados.
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Conexion_a_Contabilidad, for the receivables database and
    ''' staCnxCxc. The manual switch is position 32 of modVecFac, and there is no parameter or audit
    ''' check.
    ''' </summary>
    Private Sub Conexion_a_Cxc()
        If PruebaConexion_BDCxc("", "", "") <> "" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & vbCr & "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " & modstrBDCxc & " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." & vbCr & "Con conexión a la Base de Datos.")
            staCnxCxc = "1"
        End If
        If Mid$(modVecFac, 32, 1) = "0" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & vbCr & "La conexión a la Base de Datos está " & vbCr & "inactivada en forma manual." & vbCr & "Opción en parámetros.")
            staCnxCxc = "0"
        End If
    End Sub

    Private Sub Conexion_a_Pol()
        ' modCnxPol is "1" only when the test returns an empty string. Autoriza_Opciones uses it
        ' for menu slots 8 to 10, and Verificar_Pendientes uses it for the service-sheet count.
        If PruebaConexion_BDPol("", "", "") <> "" Then
            modCnxPol = "0"
        Else
            modCnxPol = "1"
        End If
    End Sub

    ''' <summary>
    ''' Computes the stock shown for the typed product: the initial physical count for warehouse
    ''' plus product, plus entries, minus exits. Example: initial 10, entries 5 and exits 3 give 12,
    ''' shown as "12.00".
    ''' </summary>
    Private Sub Exhibe_Existencia()
        strClaveIns = txtTipIns.Text & txtIns.Text
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        ' The filter ends with a closing parenthesis, so ORDER BY can follow it without a space.
        strMov = "SELECT * FROM vwMov WHERE " + strFilIns + "ORDER BY aFec, aNum, aFac"
        Leer_Mov()
        ' Leer_Mov sets datMov to Nothing only when its query fails. In that case the label is
        ' blanked and no figures are computed.
        If datMov Is Nothing Then
            lblExi.Text = ""
            Exit Sub
        End If
        ' strClave is the shared key read by Calcular_InvFisicoInicial and by both movement
        ' filters.
        strClave = strClaveIns
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas()
        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal
        lblExi.Text = Format$(decExi, "##0.00")
    End Sub

    ''' <summary>
    ''' Runs the query already placed in strMov and keeps the resulting table in datMov and its
    ''' default view in davMov. Calcular_EntradasSalidas computes on datMov after the adapter,
    ''' dataset and connection here are disposed.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDOpeMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            datMov = Nothing
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the initial count with txtAlm.Text joined to strClave, so the warehouse code is
    ''' part of the key. The second Try is separate so that a missing row, a missing or non-numeric
    ''' Ini, or a failed query all give 0.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2 WHERE aCve = " & PreparaStr(txtAlm.Text + strClave)
            dapIni.SelectCommand = New SqlClient.SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' DataTable.Compute returns DBNull when no row matches the filter, and DBNull cannot convert
    ''' to Decimal. The Catch turns that case into 0. Example: rows typed C with quantity 5 and F
    ''' with quantity 3 give decEnt 5 and decSal 3.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        Filtro_Entrada()
        Try
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub

    Private Sub Filtro_Entrada()
        ' Lists the movement types that count as entries. Filtro_Salida holds the list that counts
        ' as exits, so a type in neither list is not counted at all.
        strFilTip = "(aTip = " + PreparaStr("C") + " OR aTip = " + PreparaStr("E") + " OR aTip = " + PreparaStr("N") + " OR aTip = " + PreparaStr("R") + " OR aTip = " + PreparaStr("I") + " OR aTip = " + PreparaStr("G") + ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " + PreparaStr("F") + " OR aTip = " + PreparaStr("S") + " OR aTip = " + PreparaStr("D") + " OR aTip = " + PreparaStr("T") + " OR aTip = " + PreparaStr("V") + _
                    " OR aTip = " + PreparaStr("M") + " OR aTip = " + PreparaStr("K") + " OR aTip = " + PreparaStr("P") + ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Joins the non-empty parts with AND in a fixed order: product, then types, then warehouse.
    ''' The warehouse part is added only when txtAlm.Text is not blank. A blank warehouse therefore
    ''' counts movements from every warehouse.
    ''' </summary>
    Private Sub Prepara_Filtro()
        strFiltro = ""
        If strFilIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If strFilTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If
        If txtAlm.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAlm
            Else
                strFiltro = strFiltro & " AND " & strFilAlm
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills slots 1 to 10 of ctrlMenu. Autoriza_Opciones addresses these slots by number, so the
    ''' slot order here decides which rule governs each menu.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIns
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltIva
        ctrlMenu(4) = mnuConPre
        ctrlMenu(5) = mnuNotVta
        ctrlMenu(6) = mnuAltCli
        ctrlMenu(7) = mnuAltAge
        ctrlMenu(8) = mnuConHojSer
        ctrlMenu(9) = mnuConPed
        ctrlMenu(10) = mnuConSer
    End Sub

    ''' <summary>
    ''' Enables or disables each slot from 1 to intMaxOpc. Most slots test one character of
    ''' modOpciones, chosen through intAut. Slot 4 also needs position 16 of modAutorizaciones, slot
    ''' 5 follows position 26 of modVecFac, and slots 8 to 10 follow modCnxPol. Any slot above 10 is
    ''' left unchanged. Conexion_a_Pol must run first so that modCnxPol is set.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    ' Example: slot 1 is enabled only when character 3 of modOpciones is "1".
                    intAut = 3
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    intAut = 8
                    Autoriza_opcion()
                Case 4
                    If Mid$(modAutorizaciones, 16, 1) = "1" Then
                        intAut = 2
                        Autoriza_opcion()
                    Else
                        ctrlMenu(intJ).Enabled = False
                    End If
                Case 5
                    If Mid$(modVecFac, 26, 1) = "1" Then                            'Para que Exhiba la opción de Nota a la Venta.
                        ctrlMenu(intJ).Enabled = True
                    Else
                        ctrlMenu(intJ).Enabled = False
                    End If
                Case 6
                    intAut = 4
                    Autoriza_opcion()
                Case 7
                    intAut = 5
                    Autoriza_opcion()
                Case 8
                    If modCnxPol = "1" Then
                        ctrlMenu(8).Enabled = True
                    Else
                        ctrlMenu(8).Enabled = False
                    End If
                Case 9
                    If modCnxPol = "1" Then
                        ctrlMenu(9).Enabled = True
                    Else
                        ctrlMenu(9).Enabled = False
                    End If
                Case 10
                    If modCnxPol = "1" Then
                        ctrlMenu(10).Enabled = True
                    Else
                        ctrlMenu(10).Enabled = False
                    End If
                Case Else
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Relies on the shared loop counter intJ and on intAut, so it is called only from inside
    ''' Autoriza_Opciones. If modOpciones is shorter than intAut, Mid$ returns an empty string and
    ''' the option is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid$(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Leer_Grupo()
        Try
            ' The flag becomes True only when a row for modClaveGpo exists. On any failure it
            ' stays False.
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(modClaveGpo)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpe.Close()
            ' cnnBDOpe is disposed here, and every routine that uses it assigns ConnectionString
            ' again before opening it.
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Cdx3()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            ' Loads the vwStk rows of group modClaveGpo into datCdx3 and davCdx3. If the query
            ' fails, those fields keep their previous contents.
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
End Class
