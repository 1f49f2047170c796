' Loads the operating parameters row keyed "0001" from table OpePrm into the form's shared mod/m
' fields, and handles scanning a product code into the invoice being built. Leer_ParametrosGrl
' reads every column it uses, each guarded so that a bad or null value falls back to a default
' instead of stopping the load. Leer_ParametrosOpe re-reads only the two flag strings modVecCom
' and modVecFac. Both open and then close and dispose cnnBDOpe, so the connection must not already
' be open when they are called. A Return in txtUpc checks that the code exists, then Registra_Upc
' validates quantity and price against position 16 of modVecFac before registering the line.
Imports System.Data.SqlClient
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Codigo generado por el Diseñador de Windows Forms "

#End Region

    ''' <summary>
    ''' Each column is read in its own Try, so one missing or mistyped column only resets that field
    ''' to its default and the rest still load. If no row matches, every field keeps whatever it
    ''' held before the call.
    ''' </summary>
    Private Sub Leer_ParametrosGrl()
        Try
            ' Cleared first so callers see False whenever the row is not found or the open or
            ' query fails.
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' dapOpe gets the same query text but is never filled here; the values come only from
            ' darOpe.
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            ' Only the first row is read; any further rows with the same key are ignored.
            If darOpe.HasRows AndAlso darOpe.Read() Then
                Try
                    modMesOpe = darOpe.GetString(OpePrm.Mes).Trim()
                    ' Left-pads the month to two digits: "3" becomes "03" and "" becomes "00". A
                    ' value longer than two characters gives StrDup a negative count, which
                    ' throws, so the month falls back to "01".
                    modMesOpe = StrDup(2 - Len(modMesOpe.Trim()), "0") + modMesOpe.Trim()
                Catch Exc As Exception
                    modMesOpe = "01"
                End Try
                'OpePrm_Dom - DomicilioFis
                Try
                    modDom = darOpe.GetString(OpePrm.Dom).Trim()
                Catch Exc As Exception
                    modDom = ""
                End Try
                'OpePrm_Col - Colonia
                Try
                    modCol = darOpe.GetString(OpePrm.Col).Trim()
                Catch Exc As Exception
                    modCol = ""
                End Try
                'OpePrm_Ciu - Ciudad
                Try
                    modCiu = darOpe.GetString(OpePrm.Ciu).Trim()
                Catch Exc As Exception
                    modCiu = ""
                End Try
                'OpePrm_Rfc - RFC
                Try
                    modRfc = darOpe.GetString(OpePrm.Rfc).Trim()
                Catch Exc As Exception
                    modRfc = ""
                End Try
                'OpePrm_Cp - CP
                Try
                    ' Cod_Pos is read twice, here into modCp and again further down into
                    ' modCodPos, so both fields hold the same trimmed value.
                    modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim()
                Catch Exc As Exception
                    modCp = ""
                End Try
                Try
                    modTca = darOpe.GetDecimal(OpePrm.Tca)
                Catch Exc As Exception
                    ' A rate of 1 means amounts stay unchanged if they are later multiplied by
                    ' modTca.
                    modTca = 1
                End Try
                Try
                    modMensaje = darOpe.GetString(OpePrm.Mensaje).Trim()
                Catch Exc As Exception
                    modMensaje = ""
                End Try
                Try
                    modInteres = darOpe.GetDecimal(OpePrm.Interes)
                Catch Exc As Exception
                    modInteres = 0
                End Try
                Try
                    modRevAut = darOpe.GetString(OpePrm.Rev_Aut).Trim()
                Catch Exc As Exception
                    modRevAut = ""
                End Try
                Try
                    ' Unlike most fields, the warehouse codes and the account fields below are
                    ' stored untrimmed, so any padding from the column is kept.
                    modAlmCom = darOpe.GetString(OpePrm.Alm_Com)
                Catch Exc As Exception
                    modAlmCom = "001"
                End Try
                Try
                    modAlmVta = darOpe.GetString(OpePrm.Alm_Vta)
                Catch Exc As Exception
                    modAlmVta = "001"
                End Try
                Try
                    modAdu = darOpe.GetString(OpePrm.Aduana)
                Catch Exc As Exception
                    modAdu = ""
                End Try
                Try
                    modCtaIva = darOpe.GetString(OpePrm.CtaIva)
                Catch Exc As Exception
                    modCtaIva = ""
                End Try
                Try
                    modNomCtaIva = darOpe.GetString(OpePrm.NomCtaIva)
                Catch Exc As Exception
                    modNomCtaIva = ""
                End Try
                Try
                    modTipo = darOpe.GetString(OpePrm.Tipo)
                Catch Exc As Exception
                    modTipo = ""
                End Try
                Try
                    modCtaComPrv = darOpe.GetString(OpePrm.CtaComPrv)
                Catch Exc As Exception
                    modCtaComPrv = ""
                End Try
                Try
                    modNomComPrv = darOpe.GetString(OpePrm.NomComPrv)
                Catch Exc As Exception
                    modNomComPrv = ""
                End Try
                Try
                    ' Kept untrimmed because later code reads single characters by position, as in
                    ' Mid(modVecFac, 16, 1) in Registra_Upc. The fallback of 250 zeros makes every
                    ' position read "0".
                    modVecCom = darOpe.GetString(OpePrm.VecCom)
                Catch Exc As Exception
                    modVecCom = StrDup(250, "0")
                End Try
                Try
                    modCtaIvaF = darOpe.GetString(OpePrm.CtaIvaF)
                Catch Exc As Exception
                    modCtaIvaF = ""
                End Try
                Try
                    modNomCtaIvaF = darOpe.GetString(OpePrm.NomCtaIvaF)
                Catch Exc As Exception
                    modNomCtaIvaF = ""
                End Try
                Try
                    modTipoF = darOpe.GetString(OpePrm.TipoF)
                Catch Exc As Exception
                    modTipoF = ""
                End Try
                Try
                    modCtaComCliF = darOpe.GetString(OpePrm.CtaComCliF)
                Catch Exc As Exception
                    modCtaComCliF = ""
                End Try
                Try
                    modNomComCliF = darOpe.GetString(OpePrm.NomComCliF)
                Catch Exc As Exception
                    modNomComCliF = ""
                End Try
                Try
                    modVecFac = darOpe.GetString(OpePrm.VecFac)
                Catch Exc As Exception
                    ' With this default, position 16 is "0", so Registra_Upc rejects zero unit
                    ' prices.
                    modVecFac = StrDup(250, "0")
                End Try
                Try
                    modCtaVta = darOpe.GetString(OpePrm.CtaVta)
                Catch Exc As Exception
                    modCtaVta = ""
                End Try
                Try
                    modCtaVtaNom = darOpe.GetString(OpePrm.CtaVtaNom)
                Catch Exc As Exception
                    modCtaVtaNom = ""
                End Try
                '1.1.9.7
                Try
                    mLugExp = darOpe.GetString(OpePrm.LugExp).Trim()
                Catch Exc As Exception
                    mLugExp = ""
                End Try
                Try
                    modMensaje2 = darOpe.GetString(OpePrm.Mensaje2).Trim()
                Catch Exc As Exception
                    modMensaje2 = ""
                End Try
                Try
                    modImpNot = darOpe.GetString(OpePrm.ImpNot).Trim()
                Catch Exc As Exception
                    modImpNot = ""
                End Try
                Try
                    modCliPub = darOpe.GetString(OpePrm.CliPub).Trim()
                Catch Exc As Exception
                    modCliPub = ""
                End Try
                Try
                    modComent = darOpe.GetString(OpePrm.Coment).Trim()
                Catch Exc As Exception
                    modComent = ""
                End Try
                Try
                    modForFac = darOpe.GetString(OpePrm.ForFac).Trim()
                Catch Exc As Exception
                    modForFac = ""
                End Try
                Try
                    modForPre = darOpe.GetString(OpePrm.ForPre).Trim()
                Catch Exc As Exception
                    modForPre = ""
                End Try
                Try
                    modForNot = darOpe.GetString(OpePrm.ForNot).Trim()
                Catch Exc As Exception
                    modForNot = ""
                End Try
                Try
                    ModAge = darOpe.GetString(OpePrm.Age).Trim()
                Catch Exc As Exception
                    ModAge = ""
                End Try
                'OpePrm_CarLin
                Try
                    modCarLin = darOpe.GetString(OpePrm.CarLin).Trim()
                Catch Exc As Exception
                    modCarLin = ""
                End Try
                ' Set once the row has been read. Every read around it catches its own errors, so
                ' in practice this is True whenever the row exists.
                bolExisteRegistro = True
                'OpePrm_LinFac
                Try
                    modLinFac = darOpe.GetString(OpePrm.LinFac).Trim()
                Catch Exc As Exception
                    modLinFac = ""
                End Try
                'OpePrm_DigCant
                Try
                    modintDigFac = darOpe.GetInt32(OpePrm.DigFac)
                Catch Exc As Exception
                    ' Defaults to 8 when the column is null or is not a 32-bit integer.
                    modintDigFac = 8
                End Try
                '1.1.9.10
                Try
                    mFeSer = darOpe.GetString(OpePrm.mFeSer).Trim()
                Catch Exc As Exception
                    mFeSer = ""
                End Try
                Try
                    mFeRutSel = darOpe.GetString(OpePrm.mFeRutSel).Trim()
                Catch Exc As Exception
                    mFeRutSel = ""
                End Try
                Try
                    mFeSelPsw = darOpe.GetString(OpePrm.mFeSelPsw).Trim()
                Catch Exc As Exception
                    mFeSelPsw = ""
                End Try
                Try
                    mFeRutCer = darOpe.GetString(OpePrm.mFeRutCer).Trim()
                Catch Exc As Exception
                    mFeRutCer = ""
                End Try
                Try
                    mFeNumCer = darOpe.GetString(OpePrm.mFeNumCer).Trim()
                Catch Exc As Exception
                    mFeNumCer = ""
                End Try
                Try
                    mFeCadCer = darOpe.GetString(OpePrm.mFeCadCer).Trim()
                Catch Exc As Exception
                    mFeCadCer = ""
                End Try
                Try
                    mFeNumApr = darOpe.GetString(OpePrm.mFeNumApr).Trim()
                Catch Exc As Exception
                    mFeNumApr = ""
                End Try
                Try
                    mFeAnoApr = darOpe.GetString(OpePrm.mFeAnoApr).Trim()
                Catch Exc As Exception
                    mFeAnoApr = ""
                End Try
                Try
                    modNum = darOpe.GetString(OpePrm.Num).Trim()
                Catch Exc As Exception
                    modNum = ""
                End Try
                Try
                    modCodPos = darOpe.GetString(OpePrm.Cod_Pos).Trim()
                Catch Exc As Exception
                    modCodPos = ""
                End Try
                Try
                    modMun = darOpe.GetString(OpePrm.mun).Trim()
                Catch Exc As Exception
                    modMun = ""
                End Try
                Try
                    strCveCiu = darOpe.GetString(OpePrm.CveCiu).Trim()
                    modCveCiu = strCveCiu
                    strCiu = modCveCiu
                    ' Leer_Ciudad runs with strCiu set to the city key just read, so any city data
                    ' it loads matches this parameters row.
                    Leer_Ciudad()
                Catch Exc As Exception
                    strCveCiu = ""
                    ' On failure the city is cleared even though it was already read from
                    ' OpePrm.Ciu above, and the state and country are blanked too, so the address
                    ' fields stay consistent with one another.
                    modCiu = ""
                    modEdo = ""
                    modPai = ""
                End Try
                Try
                    mSvrSmtp = darOpe.GetString(OpePrm.mSvrSmtp).Trim()
                Catch Exc As Exception
                    ' The mail server, security flag and port get non-empty defaults so that later
                    ' use of these settings always has a value. Every other mail field defaults to
                    ' empty.
                    mSvrSmtp = "smtp.live.com"
                End Try
                Try
                    mCveSmtp = darOpe.GetString(OpePrm.mCveSmtp).Trim()
                Catch Exc As Exception
                    mCveSmtp = ""
                End Try
                Try
                    mSegSmtp = darOpe.GetString(OpePrm.mSegSmtp).Trim()
                Catch Exc As Exception
                    mSegSmtp = "0"
                End Try
                Try
                    mPtoSmtp = darOpe.GetString(OpePrm.mPtoSmtp).Trim()
                Catch Exc As Exception
                    mPtoSmtp = "587"
                End Try
                Try
                    mDeEmi = darOpe.GetString(OpePrm.mDeEmi).Trim()
                Catch Exc As Exception
                    mDeEmi = ""
                End Try
                Try
                    mPswEmi = darOpe.GetString(OpePrm.mPswEmi).Trim()
                Catch Exc As Exception
                    mPswEmi = ""
                End Try
                Try
                    mAsuEmi = darOpe.GetString(OpePrm.mAsuEmi).Trim()
                Catch Exc As Exception
                    mAsuEmi = ""
                End Try
                Try
                    mMsgEmi = darOpe.GetString(OpePrm.mMsgEmi).Trim()
                Catch Exc As Exception
                    mMsgEmi = ""
                End Try
                Try
                    mCopia = darOpe.GetString(OpePrm.mCopia).Trim()
                Catch Exc As Exception
                    mCopia = ""
                End Try
                '1.1.9.8
                Try
                    mIva0 = darOpe.GetDecimal(OpePrm.mIva0)
                Catch Exc As Exception
                    ' The tax rates default to 16, 11, 0 and 0 when their columns are null or are
                    ' not decimals.
                    mIva0 = 16
                End Try
                Try
                    mIva1 = darOpe.GetDecimal(OpePrm.mIva1)
                Catch Exc As Exception
                    mIva1 = 11
                End Try
                Try
                    mIva2 = darOpe.GetDecimal(OpePrm.mIva2)
                Catch Exc As Exception
                    mIva2 = 0
                End Try
                Try
                    mIva3 = darOpe.GetDecimal(OpePrm.mIva3)
                Catch Exc As Exception
                    mIva3 = 0
                End Try
            End If
        Catch Exc As Exception
            ' Errors from opening the connection or running the query end up here. The user sees
            ' the message, and bolExisteRegistro stays False.
            MessageBox.Show(Exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup runs in the Finally block whether or not the read succeeded. The command is
            ' disposed only if it was created, and the reader only if ExecuteReader returned one.
            ' The connection is closed last.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A lighter refresh of the two flag strings alone, with the same connection handling and
    ''' defaults as Leer_ParametrosGrl. It never sets bolExisteRegistro to True, so that flag is
    ''' False after this call.
    ''' </summary>
    Private Sub Leer_ParametrosOpe()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            ' When no row matches, both flag strings keep their previous values.
            If darOpe.HasRows AndAlso darOpe.Read() Then
                Try
                    modVecCom = darOpe.GetString(OpePrm.VecCom)
                Catch Exc As Exception
                    modVecCom = StrDup(250, "0")
                End Try
                Try
                    modVecFac = darOpe.GetString(OpePrm.VecFac)
                Catch Exc As Exception
                    modVecFac = StrDup(250, "0")
                End Try
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    Private Sub txtUpc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUpc.KeyDown
        ' Only Return triggers the lookup, so typing a code does nothing until the user confirms
        ' it.
        If e.KeyCode = Keys.Return Then
            ' The query is stored in strUpc before Existe_Upc runs, and bolExisteUpc is checked
            ' right after that call.
            strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text)
            Existe_Upc()
            If bolExisteUpc = True Then
                Registra_Upc()
            Else
                MessageBox.Show("No existe el código upc", "Status...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Focus goes back to txtUpc so the user can correct the code and press Return
                ' again.
                txtUpc.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leer_Ins runs first, before the quantity and price fields are read and checked.
    ''' </summary>
    Private Sub Registra_Upc()
        Leer_Ins()
        Try
            ' Text that is not a number leaves the quantity at 0, which the next step turns into
            ' 1.
            decCan = CType(txtCan.Text, Decimal)
        Catch Exc As Exception
            decCan = 0
        End Try
        If decCan = 0 Then
            ' A blank, zero or unparsable quantity becomes 1, so scanning a code without typing a
            ' quantity adds one unit.
            decCan = 1
        End If
        ' The quantity is written back with two decimals: 2.5 shows as "2.50" and 1234.5 as
        ' "1234.50". The error marker on txtCan is then cleared.
        txtCan.Text = Format(decCan, "##0.00").ToString
        ErrorProv.SetError(txtCan, "")
        Try
            decUni = CType(txtUni.Text, Decimal)
        Catch Exc As Exception
            ' Unparsable price text counts as 0, which the flag check below may reject.
            decUni = 0
        End Try
        Tipo_de_Cambio()
        If chkDls.Checked = True Then
            ' When chkDls is checked, the price is converted with decTca right after
            ' Tipo_de_Cambio runs. For example, 10 with decTca 17.5 becomes 175. The zero check
            ' below uses this converted price.
            decUni = decUni * decTca
        End If
        ' Position 16 (1-based) of modVecFac controls zero prices. When it is "0", a zero price is
        ' refused and nothing is registered. Any other character lets a zero-priced line through.
        If Mid(modVecFac, 16, 1) = "0" AndAlso decUni = 0 Then
            ErrorProv.SetError(txtUni, "No se permite registrar precios en cero.")
            txtUni.Focus()
        Else
            ErrorProv.SetError(txtUni, "")
            ' Definir_DecIvaIns is called before Proceso_Registrar, and bolPos is set and
            ' Exhibe_FacEle called only after the line has been registered.
            Definir_DecIvaIns()
            Proceso_Registrar()
            bolPos = True
            Exhibe_FacEle()
        End If
    End Sub

End Class
