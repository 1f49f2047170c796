' Supports the invoicing form with item loading, budget, folio and stock logic. It copies rows
' from dasCdxIns into the grid with VAT removed from the unit price, converts prices by a stored
' exchange rate, and writes quantities and invoice status back to the OpePre and OpeMpr tables. It
' also reads folio counters from OpeFol, tests the accounting, receivables and Pol database
' connections to set labels and flags, and computes a product's stock as initial count plus
' entries minus exits. Methods pass data through shared form fields such as strClaveIns, modClave,
' decCan, strClave and strFiltro, so each caller must set those before the call.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Reflection.Emit
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Security.Cryptography
Imports System.Text
Imports System.Management


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Leer_decSur when its query throws, so Actualizar_Presupuesto can skip that row
    ''' instead of writing a quantity built on an unknown base.
    ''' </summary>
    Private bolErrorSur As Boolean = False

    ''' <summary>
    ''' Walks davCdxIns by index but reads rows from table tblCdxIns, so the view and the table must
    ''' have the same rows in the same order. Each row fills lblIns, lblUni and the decimal fields,
    ''' then Registra_EnGrid adds it to the grid.
    ''' </summary>
    Private Sub Registra_CdxNotaVta()
        For intJ = 0 To davCdxIns.Count - 1
            '//////////////////////////Extraer los datos del registro
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            ' Leer_Ins works from strClaveIns, so the key must be set before that call.
            strClaveIns = dr3.Item("aIns")
            Leer_Ins()
            Try
                ' Null or missing text leaves an empty label; the numeric fields below fall back
                ' to 0 in the same way.
                lblIns.Text = dr3.Item("aTxt").Trim
            Catch ex As Exception
                lblIns.Text = ""
            End Try
            Try
                decCan = dr3.Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            lblUni.Text = dr3.Item("aUco")
            Try
                decUni = dr3.Item("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            Try
                decExt = dr3.Item("aExt")
            Catch ex As Exception
                decExt = 0
            End Try
            strTiv = dr3.Item("aTiv")
            ' strTabIva chooses which rate Leer_PorIva loads into decPorIva for the next line.
            strTabIva = strTiv
            Leer_PorIva()
            ' Strips VAT from a tax-inclusive price: with decUni 116 and decPorIva 16, 116 / 1.16
            ' gives 100. decExt is not adjusted here.
            decUni = decUni / (1 + (decPorIva / 100))
            ' Rows with zero quantity never reach the grid, and that includes rows whose aCan
            ' could not be read.
            If decCan <> 0 Then
                Registra_EnGrid()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rewrites aUni and aExt in place in the first table of dasCdxIns, so later readers such as
    ''' Registra_CdxNotaVta see the converted values. Calling it twice divides the price twice.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        'Convertir a Dólares
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables(0).Rows(intI)
                    Try
                        strClaveIns = dr1.Item("aIns")
                    Catch ex As Exception
                        strClaveIns = ""
                    End Try
                    Try
                        decTca = dr1.Item("aTca") '//tipo de cambio anterior
                    Catch ex As Exception
                        ' A missing or unreadable rate becomes 1, which leaves the price
                        ' unchanged.
                        decTca = 1
                    End Try
                    ' Any rate below 1, including 0 and negatives, is raised to 1, which also
                    ' rules out division by zero. For example, aUni 200 with aTca 20 becomes 10,
                    ' and with aTca 0.5 it stays 200.
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    Try
                        dr1.Item("aUni") = dr1.Item("aUni") / decTca
                    Catch ex As Exception
                    End Try
                    Try
                        ' Recomputes the extended amount from the converted price, e.g. 10 × 3 =
                        ' 30. If this step fails, the old aExt stays in the row.
                        dr1.Item("aExt") = dr1.Item("aUni") * dr1.Item("aCan")
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' Only errors outside the inner Try blocks, such as reading a missing row,
                    ' reach this message; the loop then moves on to the next row.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each tblCdx row, adds the row's quantity to the stored OpeMpr_Sur value for modClave and
    ''' writes the sum back. For example, a stored 5 plus a row quantity of 3 stores 8, so modClave
    ''' must already identify the record.
    ''' </summary>
    Private Sub Actualizar_Presupuesto()
        For intJ = 0 To davCdx.Count - 1
            '//////////////////////////Extraer los datos del registro
            dr3 = dasCdx.Tables("tblCdx").Rows(intJ)
            strClaveIns = dr3.Item("aIns")
            Try
                decCan = dr3.Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Leer_decSur()
            ' Skipping the row avoids writing decCan alone, as if the stored value were zero.
            If bolErrorSur Then Continue For
            decCan = decSur + decCan
            Actualiza_OC()
        Next
    End Sub


    ''' <summary>
    ''' Builds the OpePre key from the year and lblOc, then stores the invoice number, date,
    ''' subtotal and VAT, and sets OpePre_Sfa to "0". Actualizar_StatusFac2 sets the same flag to
    ''' "1" on the same key.
    ''' </summary>
    Private Sub Actualizar_StatusFac()
        'Clave de la Factura
        If modAno = strAnoPre Then
            ' When modAno equals strAnoPre, both branches produce the same prefix, so the key is
            ' always strAnoPre followed by the lblOc text.
            modClave = modAno & lblOc.Text
        Else
            modClave = strAnoPre & lblOc.Text
        End If
        ' The date is stored as yyyyMMdd text; CDate throws on unparseable dtpFec text, and this
        ' line sits outside the Try.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        Try
            strOc = "UPDATE OpePre SET " & _
            "OpePre_Sfa = " & PreparaStr("0") & _
            " ,OpePre_DocFac = " & PreparaStr(txtFac.Text) & _
            " ,OpePre_FecFac = " & PreparaStr(strFechaG) & _
            " ,OpePre_SubFac = " & PreparaStr(CStr(decTotSub)) & _
            " ,OpePre_IvaFac = " & PreparaStr(CStr(decTotIva)) & _
            " WHERE OpePre_Cve = " & PreparaStr(modClave)
            ' The command goes onto dapOc and its text into strDatos; Actualiza_datos is what runs
            ' it, so both assignments must come before that call.
            dapOc.UpdateCommand = New SqlClient.SqlCommand(strOc, cnnBDOpe)
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' dapOc is disposed after every update, failed or not, so each update method assigns a
            ' fresh UpdateCommand first.
            dapOc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Marks the same OpePre record as Actualizar_StatusFac, but with OpePre_Sfa set to "1", and
    ''' leaves the invoice fields untouched.
    ''' </summary>
    Private Sub Actualizar_StatusFac2()
        'Clave de la Factura
        If modAno = strAnoPre Then
            modClave = modAno & lblOc.Text
        Else
            modClave = strAnoPre & lblOc.Text
        End If
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Try
            strOc = "UPDATE OpePre SET " & _
            "OpePre_Sfa = " & PreparaStr("1") & _
            " WHERE OpePre_Cve = " & PreparaStr(modClave)
            dapOc.UpdateCommand = New SqlClient.SqlCommand(strOc, cnnBDOpe)
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites OpeMpr_Sur for one product of modClave with decCan; the caller supplies the
    ''' already accumulated value.
    ''' </summary>
    Private Sub Actualiza_OC()
        Try
            strOc = "UPDATE OpeMpr SET " & _
            "OpeMpr_Sur = " & PreparaStr(CStr(decCan)) & _
            " WHERE OpeMpr_Cve = " & PreparaStr(modClave) & _
            " AND OpeMpr_Ins = " & PreparaStr(strClaveIns)
            dapOc.UpdateCommand = New SqlClient.SqlCommand(strOc, cnnBDOpe)
            strDatos = strOc
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads decSur from the sixth column of the matching OpeMpr row. A missing row leaves 0
    ''' without setting the error flag, and a null or non-decimal value also gives 0.
    ''' </summary>
    Private Sub Leer_decSur()
        decSur = 0
        bolErrorSur = False
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeMpr " & _
                " WHERE OpeMpr_Cve = " & PreparaStr(modClave) & _
                " AND OpeMpr_Ins = " & PreparaStr(strClaveIns)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        decSur = darDoc.GetDecimal(5)
                    Catch ex As Exception
                        decSur = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Only a failure to connect or to run the query sets the flag; an empty result does
            ' not.
            bolErrorSur = True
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
    ''' Reads record "0001" of OpeFol into intFolio. Column index 4 is used when position 56 of
    ''' modVecFac is "1" or when the document is not a credit note; otherwise column index 3 is
    ''' used. With no row, intFolio keeps its previous value.
    ''' </summary>
    Private Sub Leer_Folio()
        ' This overwrites the shared strClave, which the stock methods also use as the product
        ' key.
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol" & _
                " WHERE OpeFol_Cve = " & PreparaStr("0001")
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    If Mid(modVecFac, 56, 1) = "1" Then 'si libros
                        Try
                            intFolio = darFol.GetInt32(4)
                        Catch ex As Exception
                            intFolio = 0
                        End Try
                    Else
                        If mBolNotaDeCredito Then
                            Try
                                intFolio = darFol.GetInt32(3)
                            Catch ex As Exception
                                intFolio = 0
                            End Try
                        Else
                            Try
                                intFolio = darFol.GetInt32(4)
                            Catch ex As Exception
                                intFolio = 0
                            End Try
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Nothing checks keep the cleanup from throwing when these objects were never
            ' assigned.
            If Not cmdFol Is Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same OpeFol record as Leer_Folio, but always takes column index 14, with no flag
    ''' checks.
    ''' </summary>
    Private Sub Leer_FolioTkt()
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol" & _
                " WHERE OpeFol_Cve = " & PreparaStr("0001")
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(14)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If Not cmdFol Is Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' staCnx and mIntCnt become "1" and 1 only when the connection test returns an empty string;
    ''' any returned text means failure. A connected but audited month sets staCnx to "0" and keeps
    ''' mIntCnt at 1. The result is copied to modStaCnx at the end.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & _
            "Sin conexión a la Base de Datos.")
            staCnx = "0"
            mIntCnt = 0
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & vbCr & _
            "Con conexión a la Base de Datos.")
            staCnx = "1"
            mIntCnt = 1
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month indexed by modMesOpe, so month 3 reads the
            ' third character.
            If Mid(modVecAud, CInt(modMesOpe), 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & _
                "Si hay conexión a la Base de Datos, " & vbCr & _
                "pero no se permiten movimientos porque" & vbCr & _
                "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' This check runs after both branches, so the manual parameter switches the interface off
        ' even when the connection works.
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & _
            "La conexión a la Base de Datos está " & vbCr & _
            "inactivada en forma manual." & vbCr & _
            "Opción en parámetros.")
            staCnx = "0"
            mIntCnt = 0
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' Loads modVecAud from column index 2 of the CntPrm row for strClaveCnt. bolExisteRegistro is
    ''' true only when that read succeeds, and with no row modVecAud keeps its earlier value.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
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
    ''' Follows the accounting pattern for receivables, setting staCnxCxc. Position 32 of modVecFac
    ''' set to "0" forces it off regardless of the connection test.
    ''' </summary>
    Private Sub Conexion_a_Cxc()
        If PruebaConexion_BDCxc("", "", "") <> "" Then
            lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & vbCr & _
            "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = System.Drawing.Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " & modstrBDCxc & " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." & vbCr & _
            "Con conexión a la Base de Datos.")
            staCnxCxc = "1"
        End If
        If Mid(modVecFac, 32, 1) = "0" Then
            lblMsgBDCxc.ForeColor = System.Drawing.Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & vbCr & _
            "La conexión a la Base de Datos está " & vbCr & _
            "inactivada en forma manual." & vbCr & _
            "Opción en parámetros.")
            staCnxCxc = "0"
        End If
    End Sub

    ''' <summary>
    ''' Records only whether the Pol database answers, as "1" or "0", and changes no labels.
    ''' </summary>
    Private Sub Conexion_a_Pol()
        If PruebaConexion_BDPol("", "", "") <> "" Then
            modCnxPol = "0"
        Else 'Hay conexión
            modCnxPol = "1"
        End If
    End Sub

    ''' <summary>
    ''' Shows stock as initial physical inventory plus entries minus exits for the product built
    ''' from txtTipIns and txtIns. For example, an initial 10, entries 5 and exits 3 show 12.0000.
    ''' </summary>
    Private Sub Exhibe_Existencia()
        strClaveIns = txtTipIns.Text & txtIns.Text
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        strMov = "SELECT * FROM vwMov " & _
        "WHERE " & strFilIns & "ORDER BY aFec, aNum, aFac"
        Leer_Mov()
        ' Leer_Mov sets datMov to Nothing when the query fails, which clears the label instead of
        ' showing a stale total.
        If datMov Is Nothing Then
            lblExi.Text = ""
            Exit Sub
        End If
        ' Calcular_InvFisicoInicial and the filters read strClave, so it must hold the product key
        ' before they run.
        strClave = strClaveIns
        Calcular_InvFisicoInicial()
        Calcular_EntradasSalidas()
        decIni = decCanInvFisicoInicial
        decExi = decIni + decEnt - decSal
        lblExi.Text = Format(decExi, "##0.0000")
    End Sub

    ''' <summary>
    ''' Fills tblMov from strMov, which the caller must build first. Calcular_EntradasSalidas later
    ''' reads the table through datMov, after this method's Finally has disposed the data set.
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
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Takes column Ini of the first vwIfi2 row whose aCve is the warehouse code followed by the
    ''' product key; warehouse "01" and product "A100" give "01A100".
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            strIni = "SELECT * FROM vwIfi2" & _
                " WHERE aCve = " & PreparaStr(txtAlm.Text & strClave)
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
            ' This runs after the Finally, so a failed query, a missing row or a null value makes
            ' the access throw, and the count falls back to 0.
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2.Item("Ini")
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub

    ''' <summary>
    ''' Sums aCan over the datMov rows that match each filter, using DataTable.Compute. When no row
    ''' matches, the sum is DBNull and the conversion throws, so the Catch turns it into 0.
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
        strFilTip = "(aTip = " & PreparaStr("C") & " OR " & _
        "aTip = " & PreparaStr("E") & " OR " & _
        "aTip = " & PreparaStr("N") & " OR " & _
        "aTip = " & PreparaStr("R") & " OR " & _
        "aTip = " & PreparaStr("I") & " OR " & _
        "aTip = " & PreparaStr("G") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Movements with type F, S, D, T, V, M, K or P count as exits; a type in neither list is
    ''' counted in no total.
    ''' </summary>
    Private Sub Filtro_Salida()
        strFilTip = "(aTip = " & PreparaStr("F") & " OR " & _
        "aTip = " & PreparaStr("S") & " OR " & _
        "aTip = " & PreparaStr("D") & " OR " & _
        "aTip = " & PreparaStr("T") & " OR " & _
        "aTip = " & PreparaStr("V") & " OR " & _
        "aTip = " & PreparaStr("M") & " OR " & _
        "aTip = " & PreparaStr("K") & " OR " & _
        "aTip = " & PreparaStr("P") & ")"
        strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        strFilIns = "(aIns = " & PreparaStr(strClave) & ")"
        Prepara_Filtro()
    End Sub

    ''' <summary>
    ''' Joins the product, type and warehouse conditions with AND. The warehouse condition is added
    ''' only when txtAlm has text, so an empty warehouse sums movements across all warehouses.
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
    ''' Fills ctrlMenu slots 1 to 10 with menu items; slot 0 is not assigned here.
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

End Class
