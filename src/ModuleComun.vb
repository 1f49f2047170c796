''' <summary>
''' Rutinas y constantes que usan muchas formas.
''' </summary>
Module ModuleComun

    Public Const vbEscape As Char = ChrW(27)

    ''' <summary>
    ''' Prepara un valor para el texto SQL: vacio da NULL sin comillas; si no, se duplican las comillas
    ''' simples y se encierra en comillas, l'eau -> 'l''eau'.
    ''' </summary>
    Public Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>Encierra en corchetes los comodines de LIKE ([ ] * %) para que un filtro los tome como texto.</summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValor
            If "[]*%".IndexOf(c) >= 0 Then sb.Append("[").Append(c).Append("]") Else sb.Append(c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>Convierte un valor de un renglon a texto; las fechas como yyyyMMdd.</summary>
    Public Function repldate(ByVal objValor As Object) As String
        If TypeOf objValor Is Date Then
            Return Format(objValor, "yyyyMMdd")
        End If
        Return objValor.ToString()
    End Function

    ''' <summary>Ordena las razones sociales de la mas larga a la mas corta.</summary>
    Public Function comparar(ByVal strX As String, ByVal strY As String) As Integer
        Return strY.Length.CompareTo(strX.Length)
    End Function

    Public Function CompararPorLongitud(ByVal strX As String, ByVal strY As String) As Integer
        Return comparar(strX, strY)
    End Function

    ''' <summary>Clave SAT de la forma de pago de mMetPag en mMetPagDes (frmFac_Facturar, frmFac_FacturarRetail).</summary>
    Public Sub Asignar_mMetPagDes()
        Select Case mMetPag
            Case "Efectivo", "EFECTIVO"
                mMetPagDes = "01"
            Case "Tarjeta de Crédito", "TARJETA DE CREDITO"
                mMetPagDes = "04"
            Case "Tarjeta de Débito", "TARJETA DE DEBITO"
                mMetPagDes = "28"
            Case "Cheque nominativo", "CHEQUE NOMINATIVO"
                mMetPagDes = "02"
            Case "Transferencia electrónica de fondos", "TRANSFERENCIA ELECTRONICA DE FONDOS"
                mMetPagDes = "03"
            Case "Tarjeta de Servicio", "TARJETA DE SERVICIO"
                mMetPagDes = "29"
            Case "Otros", "OTROS", "NO IDENTIFICADO"
                mMetPagDes = "99"
            Case "Monedero Electrónico", "MONEDERO ELECTRONICO"
                mMetPagDes = "05"
            Case "Dinero electrónico", "DINERO ELECTRONICO"
                mMetPagDes = "06"
            Case "Vales de despensa", "VALES DE DESPENSA"
                mMetPagDes = "08"
            Case Else
                mMetPagDes = "01"
        End Select
    End Sub

    ''' <summary>
    ''' Posicion de cada columna en el renglon de OpePrm (SELECT * FROM OpePrm), la misma que las
    ''' lecturas por numero del resto del programa.
    ''' </summary>
    Public Enum OpePrm
        Mes = 7
        Dom = 9
        Col = 10
        Ciu = 11
        Rfc = 12
        Tca = 13
        Mensaje = 14
        Interes = 15
        Rev_Aut = 16
        Alm_Com = 18
        Alm_Vta = 19
        Aduana = 20
        CtaIva = 21
        NomCtaIva = 22
        Tipo = 23
        CtaComPrv = 24
        NomComPrv = 25
        VecCom = 26
        CtaIvaF = 27
        NomCtaIvaF = 28
        TipoF = 29
        CtaComCliF = 30
        NomComCliF = 31
        VecFac = 32
        CtaVta = 33
        CtaVtaNom = 34
        LugExp = 39
        Mensaje2 = 40
        ImpNot = 41
        CliPub = 42
        Coment = 43
        ForFac = 44
        ForPre = 45
        ForNot = 46
        Age = 47
        CarLin = 64
        LinFac = 65
        DigFac = 72
        mFeSer = 82
        mFeRutSel = 83
        mFeSelPsw = 84
        mFeRutCer = 85
        mFeNumCer = 86
        mFeCadCer = 87
        mFeNumApr = 88
        mFeAnoApr = 89
        Num = 90
        Cod_Pos = 91
        mun = 92
        CveCiu = 93
        mSvrSmtp = 94
        mCveSmtp = 95
        mSegSmtp = 96
        mPtoSmtp = 97
        mDeEmi = 98
        mPswEmi = 99
        mAsuEmi = 100
        mMsgEmi = 101
        mCopia = 102
        mIva0 = 103
        mIva1 = 104
        mIva2 = 105
        mIva3 = 106
        mNumPac = 107
        mUsuPac = 108
        mPswPac = 109
        mDomExe = 110
        mNumExe = 111
        mColExe = 112
        mExpEn = 113
        mCpExe = 114
        mMunExe = 115
        mintRegFis = 116
        mintForPag = 117
        mintMetPag = 118
    End Enum
End Module
