' Resets the payment-receipt form, binds an empty grid to the payment view, records each invoice
' payment as a grid row with a running total, and drives stamping of the payment CFDI 4.0.
' Inicializar_campos clears shared form state, disables inputs, rebinds the grid through
' Exhibir_grid and deletes leftover XML and QR files. Registra_EnGrid adds or overwrites a row
' depending on bolNvoCdx and then always calls Calcula_total. Timbrar40 fills shared certificate
' and schema path fields, builds, signs and validates the XML, then calls TimbraCFDI40 up to five
' times. Each failed attempt's status is packed into strVecTim, and the log is written unless the
' first attempt succeeded.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports SF_ConectorWS_TypeLib


Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters: Limpiar_Campos and ActivarInactivar_campos(False) leave every entry field
    ''' empty and disabled, including txtFac and the payment-row fields, before Exhibir_grid rebinds
    ''' the grid and Leer_Folio runs.
    ''' </summary>
    Private Sub Inicializar_campos()
        chkNo.Checked = False
        intFacBD = 0
        staBan = "0"

        Carga_FormatoGrid2()
        lblReg.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""
        mstrCon = ""
        cmbTip.SelectedIndex = 0
        mCliRfc = ""
        mBcoEmi = ""
        mCtaEmi = ""
        mTipoDeComprobante = "P  Pago"
        decTot = 0

        bolNvoCdx = True
        btnBorrar.Visible = False
        txtCli.Text = ""
        lblCli.Text = ""

        dtpFec.Value = Today
        cmbForPag.SelectedIndex = 0
        cmbMon.SelectedIndex = 0
        ' mintRegFis must be a valid index into cmbRegFis, otherwise setting SelectedIndex raises
        ' an exception here.
        cmbRegFis.SelectedIndex = mintRegFis
        cmbTipCadPag.SelectedIndex = 0
        dtpFecPag.Value = Today

        Verificar_Tca()

        Me.ImprimirToolStripButton.Enabled = False

        Limpiar_Campos()                            'Limpia los campos para entrada de datos
        Inicializa_Registro()
        ActivarInactivar_campos(False)               'Inactiva campos para entrada de datos
        Inicializa_Registro()
        txtFac.Enabled = False
        ActivarInactivar_registro(False)
        Exhibir_grid()
        Leer_Folio()
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtTca, "")
        ErrorProv.SetError(txtSalAnt, "")
        ErrorProv.SetError(txtPar, "")
        ErrorProv.SetError(txtPago, "")
        ErrorProv.SetError(txtImp, "")
        ErrorProv.SetError(lblTotPag, "")
        ' Kill raises when the file is absent, so each delete has its own Try; a missing file does
        ' not stop the remaining deletes.
        Try
            Kill(mPathCfdRe & "xmlCompleto.xml")
        Catch ex As Exception
        End Try
        Try
            Kill(mPathCfdRe & "Cfdi.xml")
        Catch ex As Exception
        End Try
        Try
            Kill(mPathCfdRe & "CompIne.xml")
        Catch ex As Exception
        End Try
        Try
            Kill(mPathCfdRe & "CFDINoTimbrado.xml")
        Catch ex As Exception
        End Try
        Try
            Kill(mPathCfdRe & "CFDITimbrado.xml")
        Catch ex As Exception
        End Try
        Try
            Kill(modPathBmp & "QRcfdi.jpg")
        Catch ex As Exception
        End Try
        Try
            Kill(mPathCfdRe & "QRcfdi.jpg")
        Catch ex As Exception
        End Try

        ' When staCnx is "1" the bank key is preset from strCveBan and its data is read through
        ' Leer_BcoCnt.
        If staCnx = "1" Then
            mCveBan = strCveBan
            txtBan.Text = mCveBan
            Leer_BcoCnt()
        End If

    End Sub

    Private Sub Limpiar_Campos()

        txtImp.Text = ""

        txtNumOpe.Text = ""
        txtRfcBcoEmi.Text = ""
        txtNomBcoEmi.Text = ""
        txtCtaBcoEmi.Text = ""
        txtRfcBcoRec.Text = ""
        txtNomBcoRec.Text = ""
        txtCtaBcoRec.Text = ""

        txtCon.Text = ""
        txtCerPag.Text = ""
        txtCadPag.Text = ""
        txtSelPag.Text = ""

    End Sub

    Private Sub Exhibir_grid()

        Try
            ' Clearing the dataset drops rows from the previous payment before the table is
            ' refilled.
            dasCdx.Clear()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe                      'Configurar la coneccion a la base de datos
            cnnBDOpe.Open()                                                 'Abre la conexión

            ' The aFac='AAAA' filter loads the column schema of vwCdxPag into tabCdx so rows can
            ' be added; any rows that match would also show.
            strCdx = "SELECT * FROM vwCdxPag WHERE aFac='AAAA'"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            dapCdx.Fill(dasCdx, "tabCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView

            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Finally block runs on success and on failure; the filled dataset stays usable
            ' after the connection closes.
            dapCdx.Dispose()                                            'libera la conexion
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        lblReg.Text = ""
        lblTotPag.Text = ""

    End Sub

    ''' <summary>
    ''' With bolNvoCdx True a new row is appended through AddNew. Otherwise the row under the grid
    ''' cursor is overwritten. CDec/CInt throw on non-numeric text; the message is shown, and the
    ''' total is recalculated either way.
    ''' </summary>
    Private Sub Registra_EnGrid()

        If bolNvoCdx Then
            Try
                Dim drwCdx As DataRowView = davCdx.AddNew
                drwCdx.BeginEdit()
                drwCdx("aFac") = txtFac.Text
                drwCdx("aSalAnt") = CDec(txtSalAnt.Text)
                drwCdx("aNumPar") = CInt(txtPar.Text)
                drwCdx("aCdxPag") = CDec(txtPago.Text)
                drwCdx("aUuidFac") = mUuidRel
                drwCdx("aSerFac") = strSer
                drwCdx("aMonFac") = strMonFac
                drwCdx("aCli") = strCliFac
                drwCdx("aTcaFac") = decTcaFac
                drwCdx("aMetPagFac") = strMetPagFac
                drwCdx("aPol") = strPolX
                drwCdx("aTcaPag") = decTcaPag
                drwCdx("aPagOri") = decPagOri
                drwCdx("aPagMon") = strPagMon
                drwCdx("aAplIva") = decAplIva
                drwCdx.EndEdit()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                ' CurrentRowIndex is used as an index into davCdx, which holds because the grid is
                ' bound directly to that view.
                davCdx(grdCdx.CurrentRowIndex).Item("aFac") = txtFac.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aSalAnt") = CDec(txtSalAnt.Text)
                davCdx(grdCdx.CurrentRowIndex).Item("aNumPar") = txtPar.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aCdxPag") = CDec(txtPago.Text)
                davCdx(grdCdx.CurrentRowIndex).Item("aUuidFac") = mUuidRel
                davCdx(grdCdx.CurrentRowIndex).Item("aSerFac") = strSer
                davCdx(grdCdx.CurrentRowIndex).Item("aMonFac") = strMonFac
                davCdx(grdCdx.CurrentRowIndex).Item("aCli") = strCliFac
                davCdx(grdCdx.CurrentRowIndex).Item("aTcaFac") = decTcaFac
                davCdx(grdCdx.CurrentRowIndex).Item("aMetPagFac") = strMetPagFac
                davCdx(grdCdx.CurrentRowIndex).Item("aPol") = strPolX
                davCdx(grdCdx.CurrentRowIndex).Item("aTcaPag") = decTcaPag
                davCdx(grdCdx.CurrentRowIndex).Item("aPagOri") = decPagOri
                davCdx(grdCdx.CurrentRowIndex).Item("aPagMon") = strPagMon
                davCdx(grdCdx.CurrentRowIndex).Item("aAplIva") = decAplIva

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()

    End Sub

    ''' <summary>
    ''' The total sums aPagOri, not aCdxPag. Rows of 1000.5 and 250 give "1,250.00"-style text
    ''' "1,250.50". lblReg then shows the row count.
    ''' </summary>
    Private Sub Calcula_total()

        decTot = 0
        For intI = 0 To davCdx.Count - 1
            decTot += CDec(davCdx(intI).Item("aPagOri"))
        Next
        lblTotPag.Text = Format(decTot, "#,##0.00").ToString

        Revisar_Tca()

        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Whatever bolvalor is, txtFac and the payment-row fields end up disabled, so invoice entry
    ''' must be enabled separately.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolvalor As Boolean)           'Activar o desactivar el formulario para entrada de datos

        cmbMon.Enabled = bolvalor
        dtpFecPag.Enabled = bolvalor
        cmbForPag.Enabled = bolvalor
        txtTca.Enabled = bolvalor
        txtImp.Enabled = bolvalor

        txtNumOpe.Enabled = bolvalor
        txtRfcBcoEmi.Enabled = bolvalor
        txtNomBcoEmi.Enabled = bolvalor
        txtCtaBcoEmi.Enabled = bolvalor
        txtRfcBcoRec.Enabled = bolvalor
        txtNomBcoRec.Enabled = bolvalor
        txtCtaBcoRec.Enabled = bolvalor
        txtBan.Enabled = bolvalor
        If staCnx = "1" Then
            txtBan.Text = mCveBan
        End If

        txtCon.Enabled = bolvalor
        txtCerPag.Enabled = bolvalor
        txtCadPag.Enabled = bolvalor
        txtSelPag.Enabled = bolvalor

        txtFac.Enabled = False
        ActivarInactivar_registro(False)

    End Sub

    ''' <summary>
    ''' Only txtPago follows bolvalor; the previous balance and installment number are never
    ''' editable here.
    ''' </summary>
    Private Sub ActivarInactivar_registro(ByVal bolvalor As Boolean)           'Activar o desactivar el formulario para entrada de datos

        txtSalAnt.Enabled = False
        txtPar.Enabled = False
        txtPago.Enabled = bolvalor

    End Sub

    Private Sub Timbrar40()
        CertificadoPac = mUsuPac.Trim               'Certificado del PAC
        ClaveCertPac = mPswPac.Trim                 'Contraseñ del Certificado del PAC
        ' Replace changes every ".cer" in the path, e.g. "C:\Sello\emisor.cer" becomes
        ' "C:\Sello\emisor.pfx".
        certificadoSello = Replace(mFeRutCer, ".cer", ".pfx")          'Certificado Sello
        claveCertSello = mFeSelPsw                  'Contraseña del Certificado Sello
        xsltCadenaoriginal = strPF & strDirSie & strDirCfdi & "40\cadenaoriginal_4_0.xslt"       'Layout del XML
        esquemaCFDv3 = strPF & strDirSie & strDirCfdi & "40\cfdv40.xsd"                          'Estructura de CFDv4.0
        cfdiBase = strPF & strDirSie & strDirCfdi & "40\cfdi-base40.xml"                         'Layout del CFDI

        strMsgTim = ""
        strMsgError = ""

        bolTimbrar = False
        ' With no connection, only strMsgTim is set; no message is shown and bolTimbrar stays
        ' False.
        If IsConnectionAvailable() Then

            CFDICompleto = New XmlDocument
            CreaCFDIComplementoPagos40_XMLWriter()                      'Crea Comprobante Fiscal Comp Completo con XMLWriter
            remueveBlancos40()
            FirmaCFDIComplementoPagos40()       'Genera sello digital del emisor 
            If okValida Then
                If ValidaCFDIComplementoPagos40() Then
                    ' Five 3-character status slots start at positions 1, 5, 9, 13 and 17,
                    ' separated by spaces; the last ends at position 19.
                    strVecTim = StrDup(19, " ")
                    intTim = 1
                    ' After each failed try, Asignar_strTim stores that try's intStatus in slot
                    ' intTim before intTim moves on. A first try that returns 500 puts "500" in
                    ' slot 1 and sets intTim to 2.
                    TimbraCFDI40()                          'Timbra CFDI si el Sello Emisor está asignado 
                    If Not bolTimbrar Then
                        Asignar_strTim()
                        intTim = 2
                        Proceso_Timbrar()
                        If Not bolTimbrar Then
                            Asignar_strTim()
                            intTim = 3
                            Proceso_Timbrar()
                            If Not bolTimbrar Then
                                Asignar_strTim()
                                intTim = 4
                                Proceso_Timbrar()
                                If Not bolTimbrar Then
                                    Asignar_strTim()
                                    intTim = 5
                                    Proceso_Timbrar()
                                    If Not bolTimbrar Then
                                        Asignar_strTim()
                                        ' After five failures intTim is reset to 0, which is what
                                        ' the log line records.
                                        intTim = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The log is written for every outcome except success on the first try. A
                    ' later success leaves its own slot blank, because only failures are stored.
                    If Not (bolTimbrar And intTim = 1) Then
                        Grabar_ErrLog2()
                    End If
                End If
            End If

            If bolTimbrar Then
                Beep()
                MessageBox.Show("Timbrado exitoso...", "Autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                ' ChkMetodo2 is revealed only when stamping did not succeed.
                ChkMetodo2.Visible = True
                Beep()
                MessageBox.Show("Error al timbrar factura." & vbCr & vbCr & strMsgError & vbCr & "Verique que haya internet." & vbCr & strMsgTim & vbCr & vbCr & "Comuniquese con el PAC " & mNomPac & ", que es con el que contrató el servicio de timbrado.", "Timbre NO autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            strMsgTim = "no hay conexión.  Falla de internet"
        End If

    End Sub

    Private Sub Grabar_ErrLog2()

        ' The log path uses the drive of the current directory: with CurDir "D:\App" it becomes
        ' "D:\SierraDocs\Bitacora_FacDup.log". The header is written only when the file does not
        ' yet exist, and write errors are ignored.
        If System.IO.File.Exists(Mid$(CurDir$(), 1, 2) & "\SierraDocs\Bitacora_FacDup.log") = False Then
            strLinea = "   Fecha       Hora    S  T  Factura   Status de timbrado                 UUID"
            Try
                Dim filSalida1 As System.IO.StreamWriter
                filSalida1 = My.Computer.FileSystem.OpenTextFileWriter(Mid$(CurDir$(), 1, 2) & "\SierraDocs\Bitacora_FacDup.log", True)
                filSalida1.WriteLine(strLinea, False)
                filSalida1.Close()
            Catch ex As Exception
            End Try
        End If
        ' Columns follow the header: attempt counter, fixed "M", folio, the status slots and the
        ' UUID.
        strLinea = intTim.ToString & "  " & "M" & "  " & strFolio & "  " & strVecTim & "  " & mUuid

        Try
            Dim filSalida As System.IO.StreamWriter
            filSalida = My.Computer.FileSystem.OpenTextFileWriter(Mid$(CurDir$(), 1, 2) & "\SierraDocs\Bitacora_FacDup.log", True)
            ' The timestamp is upper-cased so the month abbreviation matches the header layout.
            filSalida.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strLinea, False)
            filSalida.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' intStatus is left-padded to three digits: 7 gives "007" and 200 gives "200". A value longer
    ''' than three digits makes StrDup's count negative, which throws and yields "000".
    ''' </summary>
    Private Sub Asignar_strTim()
        Try
            strTim = StrDup(3 - (Len(intStatus.ToString)), "0") & intStatus.ToString
        Catch ex As Exception
            strTim = "000"
        End Try
        ' Mid$ assignment overwrites three characters in place. With intTim 3 the write starts at
        ' 4*2+1 = 9.
        Mid$(strVecTim, 4 * (intTim - 1) + 1, 3) = strTim

    End Sub

    Private Sub Proceso_Timbrar()
        ' When the last status is 200 or 307, no new call is made, so bolTimbrar keeps its value
        ' and the remaining retry levels record the same status. Any other status waits two
        ' seconds and calls TimbraCFDI40 again.
        If intStatus = 200 Or intStatus = 307 Then
        Else
            System.Threading.Thread.Sleep(2000)         'Espera 2 Segundos
            TimbraCFDI40()
        End If
    End Sub


End Class
