Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the OpePrm row with key "0001" into shared module variables. cnnBDOpe and dapOpe must
    ''' already hold instances, and cmbRegFis, cmbForPag and cmbMetPag must already be filled,
    ''' because all of them are used without being created here.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' SELECT * is read by column ordinal below, so adding, removing or reordering columns
            ' in OpePrm shifts every index and silently sends values into the wrong variables or
            ' to their defaults.
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)

            darOpe = cmdOpe.ExecuteReader()
            ' With no matching row nothing is assigned. Every module variable keeps whatever it
            ' held before this call, and no defaults are applied.
            If darOpe.HasRows Then
                If darOpe.Read() Then

                    ' GetString, GetDecimal and GetInt32 throw on a NULL value, on a column of
                    ' another type, or on an ordinal past the last column. Each read has its own
                    ' Try, so one bad column only falls back to its default and the remaining
                    ' columns are still read.
                    Try
                        modMesOpe = darOpe.GetString(OpePrm.Mes).Trim 'Mes para Cancelar
                        ' Left-pads the month to two digits, so "3" becomes "03". For a value
                        ' longer than two characters, StrDup gets a negative count and throws, and
                        ' the month falls back to "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    Catch ex As Exception
                        ' Mes para Cancelar
                        modMesOpe = "01"
                    End Try

                    Try
                        modDom = darOpe.GetString(OpePrm.Dom).Trim 'Domicilio Fiscal
                    Catch ex As Exception
                        'Domicilio Fiscal
                        modDom = ""
                    End Try

                    Try
                        modCol = darOpe.GetString(OpePrm.Col).Trim 'Col Fiscal
                    Catch ex As Exception
                        'Col Fiscal
                        modCol = ""
                    End Try

                    Try
                        modCiu = darOpe.GetString(OpePrm.Ciu).Trim 'Ciudad
                    Catch ex As Exception
                        'Ciudad
                        modCiu = ""
                    End Try

                    Try
                        modRfc = darOpe.GetString(OpePrm.Rfc).Trim 'RFC Fiscal
                    Catch ex As Exception
                        'RFC Fiscal
                        modRfc = ""
                    End Try

                    Try
                        ' Column 91 is read again into modCodPos below. Both variables always end
                        ' up with the same trimmed value or both with "".
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim ' Cod Postal
                    Catch ex As Exception
                        ' Cod Postal
                        modCp = ""
                    End Try

                    Try
                        ' A missing or non-decimal value falls back to 1.
                        modTca = darOpe.GetDecimal(OpePrm.Tca) 'TcDef
                    Catch ex As Exception
                        'TcDef
                        modTca = 1D
                    End Try

                    Try
                        modMensaje = darOpe.GetString(OpePrm.Mensaje).Trim 'mensaje facturar
                    Catch ex As Exception
                        'mensaje facturar
                        modMensaje = ""
                    End Try

                    Try
                        modInteres = darOpe.GetDecimal(OpePrm.Interes) 'intereses sobre saldos
                    Catch ex As Exception
                        'intereses sobre saldos
                        modInteres = 0
                    End Try

                    Try
                        modRevAut = darOpe.GetString(OpePrm.Rev_Aut).Trim 'revision de autorizar entrada
                    Catch ex As Exception
                        'revision de autorizar entrada
                        modRevAut = ""
                    End Try

                    Try
                        ' Columns 18 to 34 are stored without Trim, so any padding from the
                        ' database stays in these values. Comparisons against them must allow for
                        ' that.
                        modAlmCom = darOpe.GetString(OpePrm.Alm_Com) 'almacen compras
                    Catch ex As Exception
                        'almacen compras
                        modAlmCom = "001"
                    End Try

                    Try
                        modAlmVta = darOpe.GetString(OpePrm.Alm_Vta) 'almacen ventas
                    Catch ex As Exception
                        'almacen ventas
                        modAlmVta = "001"
                    End Try

                    Try
                        modAdu = darOpe.GetString(OpePrm.Aduana) 'leyenda para pedimentos de aduana
                    Catch ex As Exception
                        'leyenda para pedimentos de aduana
                        modAdu = ""
                    End Try

                    Try
                        modCtaIva = darOpe.GetString(OpePrm.CtaIva) 'cuenta contable para iva
                    Catch ex As Exception
                        'cuenta contable para iva
                        modCtaIva = ""
                    End Try

                    Try
                        modNomCtaIva = darOpe.GetString(OpePrm.NomCtaIva) 'nombre de cuenta contable para iva
                    Catch ex As Exception
                        'nombre de cuenta contable para iva
                        modNomCtaIva = ""
                    End Try

                    Try
                        modTipo = darOpe.GetString(OpePrm.Tipo) 'tipo de poliza
                    Catch ex As Exception
                        'tipo de poliza
                        modTipo = ""
                    End Try

                    Try
                        modCtaComPrv = darOpe.GetString(OpePrm.CtaComPrv) 'cuenta global de compras proveedor
                    Catch ex As Exception
                        'cuenta global de compras proveedor
                        modCtaComPrv = ""
                    End Try

                    Try
                        modNomComPrv = darOpe.GetString(OpePrm.NomComPrv) 'nombre de cuenta global de compras proveedor
                    Catch ex As Exception
                        'nombre de cuenta global de compras proveedor
                        modNomComPrv = ""
                    End Try

                    Try
                        ' The fallback is 250 "0" characters, not an empty string.
                        modVecCom = darOpe.GetString(OpePrm.VecCom) 'vector de compras proveedor
                    Catch ex As Exception
                        'vector de compras proveedor
                        modVecCom = StrDup(250, "0")
                    End Try

                    Try
                        modCtaIvaF = darOpe.GetString(OpePrm.CtaIvaF) 'cuenta contable para iva facturas
                    Catch ex As Exception
                        'cuenta contable para iva facturas
                        modCtaIvaF = ""
                    End Try

                    Try
                        modNomCtaIvaF = darOpe.GetString(OpePrm.NomCtaIvaF) 'nombre de cuenta contable para iva facturas
                    Catch ex As Exception
                        'nombre de cuenta contable para iva facturas
                        modNomCtaIvaF = ""
                    End Try

                    Try
                        modTipoF = darOpe.GetString(OpePrm.TipoF) 'tipo de poliza
                    Catch ex As Exception
                        'tipo de poliza
                        modTipoF = ""
                    End Try

                    Try
                        modCtaComCliF = darOpe.GetString(OpePrm.CtaComCliF) 'cuenta global de compras
                    Catch ex As Exception
                        'cuenta global de compras
                        modCtaComCliF = ""
                    End Try

                    Try
                        modNomComCliF = darOpe.GetString(OpePrm.NomComCliF) 'nombre de cuenta global de compras
                    Catch ex As Exception
                        'nombre de cuenta global de compras
                        modNomComCliF = ""
                    End Try

                    Try
                        ' Same 250-character fallback as modVecCom.
                        modVecFac = darOpe.GetString(OpePrm.VecFac) 'vector de compras cliente
                    Catch ex As Exception
                        'vector de compras cliente
                        modVecFac = StrDup(250, "0")
                    End Try

                    Try
                        modCtaVta = darOpe.GetString(OpePrm.CtaVta) 'cuenta contable para ventas contables
                    Catch ex As Exception
                        'cuenta contable para ventas contables
                        modCtaVta = ""
                    End Try

                    Try
                        modCtaVtaNom = darOpe.GetString(OpePrm.CtaVtaNom) 'nombre de cuenta contable para ventas contables
                    Catch ex As Exception
                        'nombre de cuenta contable para ventas contables
                        modCtaVtaNom = ""
                    End Try

                    Try
                        mLugExp = darOpe.GetString(OpePrm.LugExp).Trim 'lugar de expedicion
                    Catch ex As Exception
                        'lugar de expedicion
                        mLugExp = ""
                    End Try

                    Try
                        modMensaje2 = darOpe.GetString(OpePrm.Mensaje2).Trim 'mensaje a facturas
                    Catch ex As Exception
                        'mensaje a facturas
                        modMensaje2 = ""
                    End Try

                    Try
                        modImpNot = darOpe.GetString(OpePrm.ImpNot).Trim 'Imprimir notas de credito separadas
                    Catch ex As Exception
                        'Imprimir notas de credito separadas
                        modImpNot = ""
                    End Try

                    Try
                        modCliPub = darOpe.GetString(OpePrm.CliPub).Trim 'Leyenda de Clientes Publico General
                    Catch ex As Exception
                        'Leyenda de Clientes Publico General
                        modCliPub = ""
                    End Try

                    Try
                        modComent = darOpe.GetString(OpePrm.Coment).Trim 'Comentario para facturas adjunto electrónico
                    Catch ex As Exception
                        'Comentario para facturas adjunto electrónico
                        modComent = ""
                    End Try

                    Try
                        modForFac = darOpe.GetString(OpePrm.ForFac).Trim 'Formato de facturas adjunto electrónico
                    Catch ex As Exception
                        'Formato de facturas adjunto electrónico
                        modForFac = ""
                    End Try

                    Try
                        modForPre = darOpe.GetString(OpePrm.ForPre).Trim 'Formato facturas preimpresas
                    Catch ex As Exception
                        'Formato facturas preimpresas
                        modForPre = ""
                    End Try

                    Try
                        modForNot = darOpe.GetString(OpePrm.ForNot).Trim 'Formato Notas de Crédito
                    Catch ex As Exception
                        'Formato Notas de Crédito
                        modForNot = ""
                    End Try

                    Try
                        ModAge = darOpe.GetString(OpePrm.Age).Trim 'Proveedor de Autorización
                    Catch ex As Exception
                        'Proveedor de Autorización
                        ModAge = ""
                    End Try

                    Try
                        modCarLin = darOpe.GetString(OpePrm.CarLin).Trim 'Carácter de corte de Línea
                    Catch ex As Exception
                        'Carácter de corte de Línea
                        modCarLin = ""
                    End Try

                    ' The flag is set here because every read above catches its own exceptions, so
                    ' reaching this point means the row was read. It stays False when the key
                    ' "0001" has no row or the query fails.
                    bolExisteRegistro = True

                    Try
                        modLinFac = darOpe.GetString(OpePrm.LinFac).Trim 'Líneas máximas de facturas
                    Catch ex As Exception
                        'Líneas máximas de facturas
                        modLinFac = ""
                    End Try

                    Try
                        ' Falls back to 8 when the column is NULL or not an integer.
                        modintDigFac = darOpe.GetInt32(OpePrm.DigFac) 'Cantidad de decimales máximos
                    Catch ex As Exception
                        'Cantidad de decimales máximos
                        modintDigFac = 8
                    End Try

                    Try
                        mFeSer = darOpe.GetString(OpePrm.mFeSer).Trim 'Usar Folio como serie
                    Catch ex As Exception
                        'Usar Folio como serie
                        mFeSer = ""
                    End Try

                    Try
                        mFeRutSel = darOpe.GetString(OpePrm.mFeRutSel).Trim 'Ruta de carpeta de archivos .cer y .key
                    Catch ex As Exception
                        'Ruta de carpeta de archivos .cer y .key
                        mFeRutSel = ""
                    End Try

                    Try
                        mFeSelPsw = darOpe.GetString(OpePrm.mFeSelPsw).Trim 'Contraseña de certificado
                    Catch ex As Exception
                        'Contraseña de certificado
                        mFeSelPsw = ""
                    End Try

                    Try
                        mFeRutCer = darOpe.GetString(OpePrm.mFeRutCer).Trim 'Ruta de certificado (.CER)
                    Catch ex As Exception
                        'Ruta de certificado (.CER)
                        mFeRutCer = ""
                    End Try

                    Try
                        mFeNumCer = darOpe.GetString(OpePrm.mFeNumCer).Trim 'Número de certificado
                    Catch ex As Exception
                        'Número de certificado
                        mFeNumCer = ""
                    End Try

                    Try
                        mFeCadCer = darOpe.GetString(OpePrm.mFeCadCer).Trim 'Cadena original del certificado
                    Catch ex As Exception
                        'Cadena original del certificado
                        mFeCadCer = ""
                    End Try

                    Try
                        mFeNumApr = darOpe.GetString(OpePrm.mFeNumApr).Trim 'Número de aprobación de folios
                    Catch ex As Exception
                        'Número de aprobación de folios
                        mFeNumApr = ""
                    End Try

                    Try
                        mFeAnoApr = darOpe.GetString(OpePrm.mFeAnoApr).Trim 'Ańo de aprobación de folios
                    Catch ex As Exception
                        'Ańo de aprobación de folios
                        mFeAnoApr = ""
                    End Try

                    Try
                        modNum = darOpe.GetString(OpePrm.Num).Trim 'Número 
                    Catch ex As Exception
                        'Número
                        modNum = ""
                    End Try


                    Try
                        modCodPos = darOpe.GetString(OpePrm.Cod_Pos).Trim 'Código Postal
                    Catch ex As Exception
                        'Código Postal
                        modCodPos = ""
                    End Try

                    Try
                        modMun = darOpe.GetString(OpePrm.mun).Trim 'Municipio
                    Catch ex As Exception
                        'Municipio
                        modMun = ""
                    End Try

                    Try
                        strCveCiu = darOpe.GetString(OpePrm.CveCiu).Trim 'Clave de ciudad
                        modCveCiu = strCveCiu
                        ' If Leer_Ciudad throws, the handler below clears the city, state and
                        ' country.
                        Leer_Ciudad()
                        'CIUDAD

                    Catch ex As Exception
                        'CIUDAD
                        strCveCiu = ""
                        ' This runs when column 93 is unreadable or the city lookup throws. It
                        ' also discards the city read from column 11 into modCiu.
                        modCiu = ""
                        modEdo = ""
                        modPai = ""
                    End Try

                    Try
                        mSvrSmtp = darOpe.GetString(OpePrm.mSvrSmtp).Trim 'Servidor SMTP
                    Catch ex As Exception
                        'Servidor SMTP
                        mSvrSmtp = "smtp.live.com"
                    End Try

                    Try
                        mCveSmtp = darOpe.GetString(OpePrm.mCveSmtp).Trim 'Clave SMTP
                    Catch ex As Exception
                        'Clave SMTP
                        mCveSmtp = ""
                    End Try

                    Try
                        mSegSmtp = darOpe.GetString(OpePrm.mSegSmtp).Trim 'settingSSL SMTP
                    Catch ex As Exception
                        'settingSSL SMTP
                        mSegSmtp = "0"
                    End Try

                    Try
                        mPtoSmtp = darOpe.GetString(OpePrm.mPtoSmtp).Trim 'Puerto SMTP
                    Catch ex As Exception
                        'Puerto SMTP
                        mPtoSmtp = "587"
                    End Try

                    Try
                        mDeEmi = darOpe.GetString(OpePrm.mDeEmi).Trim 'Dirección de correo electrónico de emisor
                    Catch ex As Exception
                        'Dirección de correo electrónico de emisor
                        mDeEmi = ""
                    End Try

                    Try
                        mPswEmi = darOpe.GetString(OpePrm.mPswEmi).Trim 'Contraseńa de usuario de correo electrónico de emisor
                    Catch ex As Exception
                        'Contraseńa de usuario de correo electrónico de emisor
                        mPswEmi = ""
                    End Try

                    Try
                        mAsuEmi = darOpe.GetString(OpePrm.mAsuEmi).Trim 'Asunto de correo electrónico de emisor
                    Catch ex As Exception
                        'Asunto de correo electrónico de emisor
                        mAsuEmi = ""
                    End Try

                    Try
                        mMsgEmi = darOpe.GetString(OpePrm.mMsgEmi).Trim 'Mensaje para correo electrónico de emisor
                    Catch ex As Exception
                        'Mensaje para correo electrónico de emisor
                        mMsgEmi = ""
                    End Try

                    Try
                        mCopia = darOpe.GetString(OpePrm.mCopia).Trim 'Copia a facturas electrónicas
                    Catch ex As Exception
                        'Copia a facturas electrónicas
                        mCopia = ""
                    End Try

                    Try
                        mIva0 = darOpe.GetDecimal(OpePrm.mIva0) ' IVA predeterminado
                    Catch ex As Exception
                        'IVA predeterminado
                        mIva0 = 16
                    End Try

                    Try
                        mIva1 = darOpe.GetDecimal(OpePrm.mIva1) ' IVA SUPERREDUCIDO
                    Catch ex As Exception
                        'IVA SUPERREDUCIDO
                        mIva1 = 11
                    End Try

                    Try
                        mIva2 = darOpe.GetDecimal(OpePrm.mIva2) ' IVA REDUCIDO
                    Catch ex As Exception
                        'IVA REDUCIDO
                        mIva2 = 0
                    End Try

                    Try
                        mIva3 = darOpe.GetDecimal(OpePrm.mIva3) ' EXENTO
                    Catch ex As Exception
                        'EXENTO
                        mIva3 = 0
                    End Try

                    Try
                        mNumPac = darOpe.GetInt32(OpePrm.mNumPac) 'Número de Proveedor Autorizado designado
                    Catch ex As Exception
                        'Número de Proveedor Autorizado designado
                        mNumPac = 0
                    End Try

                    Try
                        mUsuPac = darOpe.GetString(OpePrm.mUsuPac).Trim 'Usuario de servidor PAC
                    Catch ex As Exception
                        'Usuario de servidor PAC
                        mUsuPac = ""
                    End Try

                    Try
                        mPswPac = darOpe.GetString(OpePrm.mPswPac).Trim 'Clave de servidor PAC
                    Catch ex As Exception
                        'Clave de servidor PAC
                        mPswPac = ""
                    End Try


                    Try
                        mDomExe = darOpe.GetString(OpePrm.mDomExe).Trim 'Domicilio fiscal
                    Catch ex As Exception
                        'Domicilio fiscal
                        mDomExe = ""
                    End Try
                    Try
                        mNumExe = darOpe.GetString(OpePrm.mNumExe).Trim 'Número de domicilio
                    Catch ex As Exception
                        'Número de domicilio
                        mNumExe = ""
                    End Try
                    Try
                        mColExe = darOpe.GetString(OpePrm.mColExe).Trim 'Colonia
                    Catch ex As Exception
                        'Colonia
                        mColExe = ""
                    End Try
                    Try
                        mExpEn = darOpe.GetString(OpePrm.mExpEn).Trim 'Clave de ciudad
                    Catch ex As Exception
                        'CIUDAD
                        mExpEn = ""
                    End Try

                    'CIUDAD
                    strCiuA = modCiu
                    strEdoA = modEdo
                    strPaiA = modPai

                    ' mCiuExe, mEdoExe and mPaiExe are taken from modCiu, modEdo and modPai right
                    ' after this lookup. The values those held before were saved in strCiuA,
                    ' strEdoA and strPaiA just above and are put back below. That save has to stay
                    ' after the first lookup and before this one.
                    Try
                        ' Only strCveCiu changes for this lookup. modCveCiu keeps the key of the
                        ' fiscal-address city.
                        strCveCiu = mExpEn
                        Leer_Ciudad()
                        mCiuExe = modCiu
                        mEdoExe = modEdo
                        mPaiExe = modPai
                    Catch ex As Exception
                        ' mCiuExe, mEdoExe and mPaiExe are cleared together on failure.
                        strCveCiu = ""
                        mCiuExe = ""
                        mEdoExe = ""
                        mPaiExe = ""
                    End Try

                    ' Restores the fiscal-address city, state and country from the first lookup.
                    ' Without this they would keep the values of the expedition-address lookup.
                    modCiu = strCiuA
                    modEdo = strEdoA
                    modPai = strPaiA

                    Try
                        mCpExe = darOpe.GetString(OpePrm.mCpExe).Trim 'Código postal del domicilio fiscal
                    Catch ex As Exception
                        'Código postal del domicilio fiscal
                        mCpExe = ""
                    End Try

                    Try
                        mMunExe = darOpe.GetString(OpePrm.mMunExe).Trim 'Municipio del domicilio fiscal
                    Catch ex As Exception
                        'Municipio del domicilio fiscal
                        mMunExe = ""
                    End Try
                    Try
                        mintRegFis = darOpe.GetInt32(OpePrm.mintRegFis) 'Régimen Fiscal
                    Catch ex As Exception
                        'Régimen Fiscal
                        mintRegFis = 0
                    End Try
                    ' An index outside -1 to Items.Count - 1 throws ArgumentOutOfRangeException.
                    ' The per-column Try does not cover it, so the outer handler takes over and
                    ' the payment settings below are never loaded. The default 0 selects the first
                    ' item. An index of -1 leaves SelectedItem as Nothing, and CStr turns that
                    ' into "".
                    cmbRegFis.SelectedIndex = mintRegFis
                    mRegFis = CStr(cmbRegFis.SelectedItem)
                    Try
                        mintForPag = darOpe.GetInt32(OpePrm.mintForPag) 'Forma de pago
                    Catch ex As Exception
                        'Forma de pago
                        mintForPag = 0
                    End Try
                    ' Same range rule as cmbRegFis. A failure here leaves mForPag and the
                    ' method-of-payment settings unassigned.
                    cmbForPag.SelectedIndex = mintForPag
                    mForPag = CStr(cmbForPag.SelectedItem)
                    Try
                        mintMetPag = darOpe.GetInt32(OpePrm.mintMetPag) 'Metodo de pago
                    Catch ex As Exception
                        'Metodo de pago
                        mintMetPag = 0
                    End Try
                    ' Same range rule. mMetPag holds the combo text, not the stored index.
                    cmbMetPag.SelectedIndex = mintMetPag
                    mMetPag = CStr(cmbMetPag.SelectedItem)

                End If 'Hay datos
            End If 'Hay Registros
        Catch ex As Exception
            ' Errors outside the per-column Try blocks, such as the connection or query failing or
            ' a combo index out of range, end up here. Variables assigned before the failure keep
            ' their new values, and the rest keep their old ones.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, so the connection is closed even when a read fails. The
            ' connection is disposed, not just closed.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
