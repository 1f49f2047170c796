' Startup routines for the main billing form that prepare document folders, load settings, combo
' lists and license data, and record license usage. Most routines talk to each other through
' shared form or module fields rather than parameters. Leer_LicenciaTemporal must run before
' Leer_Licencia_SSkey, because the second builds its key-file name from the license key the first
' stores. Decrypted key files and data files are split into fixed-width fields by character
' position. Database readers open and close their own connections, except Leer_StatusActivo and
' Verificar_Uso, which expect cnnBDAut to be open already.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.IO
Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the document folder tree, each parent before its children. modCnx picks the root: for
    ''' 0 or 2 it is the drive of the current directory, and for 1 it is the "c" share on the SQL
    ''' server machine named by modNomSvrSql. A folder that cannot be created is ignored silently,
    ''' and the routine goes on to the next one.
    ''' </summary>
    Private Sub Validar_CarpetaDocTrf()
        Select Case modCnx
            Case 0, 2
                ' Mid(CurDir(), 1, 2) keeps only the drive, so "D:\Apps\Bin" gives
                ' "D:\SierraDocs". The result leaves strPath set to the last folder checked.
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\DocTrf"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\DocTrf\Emisor"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\DocTrf\Receptor"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\DocTrf\Receptor\Bak"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Exp"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\BitMaps"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If

            Case 1
                ' This UNC root ends in a backslash, while the later paths are built without one.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\DocTrf"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If

                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\DocTrf\Emisor"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\DocTrf\Receptor"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\DocTrf\Receptor\Bak"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\Exp"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\BitMaps"
                If System.IO.Directory.Exists(strPath) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Loads the city row whose key is strCveCiu into modCiu, modEdo and modPai. bolExisteRegistro
    ''' is True only when a row was actually read.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            ' It is reset first, so a failed query or a missing row leaves it False rather than
            ' keeping an earlier result.
            bolExisteRegistro = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    ' Each column is read in its own Try, so a null or non-string value blanks
                    ' only that field and does not stop the other fields.
                    Try
                        modCiu = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try
                    Try
                        modPai = darCiudades.GetString(3).Trim
                    Catch ex As Exception
                        modPai = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            ' Connection or query errors are shown to the user, and the Finally block still closes
            ' the reader and the connection.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCiudades IsNot Nothing Then cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the parameter row "0001" and takes two flag strings from it, modVecCom and modVecFac.
    ''' Each flag string is a run of characters, one per option.
    ''' </summary>
    Private Sub Leer_ParametrosOpe()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        modVecCom = darOpe.GetString(OpePrm.VecCom)
                    Catch ex As Exception
                        ' If the column cannot be read as a string, the field falls back to 250
                        ' "0" characters, so later Mid lookups up to position 250 still find a
                        ' character.
                        modVecCom = StrDup(250, "0")
                    End Try
                    Try
                        modVecFac = darOpe.GetString(OpePrm.VecFac)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try
                    ' The Mid statement overwrites character 96 in place and always sets it to
                    ' "1", whatever the database held. It runs only when a row was read; otherwise
                    ' modVecFac keeps its earlier value.
                    Mid(modVecFac, 96, 1) = "1"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the fixed key file from the WinLic folder on the current drive. Its first line is
    ''' decrypted and split into license key (characters 1-6), company name (7-86) and code (87-94).
    ''' modClaveLicencia is what Leer_Licencia_SSkey later uses to find its own file.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        strLicencia = Mid(CurDir(), 1, 2) & "\WinLic\" & "SS000000.key"
        Try
            objStreamReader = New System.IO.StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()

            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 87, 8).Trim

            objStreamReader.Close()
        Catch ex As Exception
            ' The reader is closed here as well, because an exception after opening would
            ' otherwise leave the file open.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            MessageBox.Show(ex.Message.ToString & vbCr & "Licencia temporal.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens "SS" &amp; license key &amp; ".key" under modPathLics and splits its decrypted first
    ''' line into fixed-width fields. mExisteLicSs records whether this succeeded. A short line
    ''' gives empty fields from Mid rather than an error, so a truncated file can still set
    ''' mExisteLicSs to True.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\" & "SS" & strClaveLicencia & ".key"
        Try
            objStreamReader = New System.IO.StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString() 'Archivo desencriptado

            'Informacion para el registro en la pantalla
            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            ' Field layout: 7-86 name, 87-94 code, 95-102 key, 103-152 authorizations, 153-202
            ' trial status, 203-702 trial dates, 703-704 and 705-706 counts, 707-709 and 710-715
            ' further fields.
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim

            'Utilizar variables originales
            'Nombre y directorio de la carpeta con la licencia
            mLicAutPc = Mid(strLinea, 710, 6).Trim
            ' The same six characters fill both mLicAutPc and modLicPc. modLicPc is joined to the
            ' license key in Leer_StatusActivo and Verificar_Uso.
            modLicPc = Mid(strLinea, 710, 6).Trim
            'Autorizaciones 
            'Permisos de activacion o del modo demo
            modAutorizaciones = Mid(strLinea, 103, 50).Trim
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim
            modCnr = Mid(strLinea, 707, 3).Trim
            mCod = Mid(strLinea, 87, 8).Trim
            mCve = Mid(strLinea, 95, 8).Trim
            objStreamReader.Close()
            mExisteLicSs = True
        Catch ex As Exception
            mExisteLicSs = False
            MessageBox.Show(ex.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills three combo boxes in turn. Each Cargar_Combo call reads intTipCmb (which combo to
    ''' fill) and strTipCmb (which list key to query), so both must be set before each call.
    ''' </summary>
    Private Sub Cargar_Combos()
        intTipCmb = 1
        strTipCmb = "01"
        Cargar_Combo()
        intTipCmb = 2
        strTipCmb = "02"
        Cargar_Combo()
        intTipCmb = 3
        strTipCmb = "03"
        Cargar_Combo()
    End Sub
    ''' <summary>
    ''' Items are added without clearing the combo first, so calling this twice for the same type
    ''' lists every entry twice.
    ''' </summary>
    Private Sub Cargar_Combo()
        Exhibir_Combo()
        ' The loop runs over the view's count but reads rows from the table by index. This matches
        ' only because the default view has no filter or sort applied.
        For intC = 0 To davCdx.Count - 1
            dr1 = dasCdx.Tables("tabCdx").Rows(intC)
            strDes = dr1.Item("aDes").Trim
            Select Case intTipCmb
                Case 1 : Me.cmbRegFis.Items.Add(strDes)
                Case 2 : Me.cmbForPag.Items.Add(strDes)
                Case 3 : Me.cmbMetPag.Items.Add(strDes)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Loads the rows of vwCmb for list key strTipCmb, ordered by aOrd, into dasCdx and its default
    ''' view davCdx. The combo items therefore follow aOrd. On error a message appears and davCdx
    ''' may still hold the previous list.
    ''' </summary>
    Private Sub Exhibir_Combo()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwCmb WHERE aCve = " & PreparaStr(strTipCmb) & " ORDER BY aOrd"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the in-memory modVecFac back to parameter row "0001", so any change to the flags
    ''' (such as position 96 set in Leer_ParametrosOpe) is saved. The SQL text is passed to
    ''' Actualiza_datosOpe through the shared field strDatos.
    ''' </summary>
    Private Sub Grabar_PrmFacEle()
        Try
            strPrm = "UPDATE OpePrm SET OpePrm_VecFac = " & PreparaStr(modVecFac) & _
                              " WHERE OpePrm_Cve = " & PreparaStr("0001")
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            Actualiza_datosOpe()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first column of the first CntVersion row into strVectorCnt and counts its "1"
    ''' characters into intVerCnt. bolError is True only if the query throws.
    ''' </summary>
    Private Sub Leer_TablaVersionCnt()
        Try
            ' The default of 100 zeros means a missing table or empty result gives intVerCnt = 0.
            strVectorCnt = StrDup(100, "0")
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strVersion = "SELECT * FROM CntVersion"
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDCnt)
            darVersion = cmdVersion.ExecuteReader
            If darVersion.HasRows Then
                If darVersion.Read Then
                    bolError = False
                    strVectorCnt = darVersion.GetString(0).Trim
                End If
            End If
        Catch ex As Exception
            bolError = True
        Finally
            cmdVersion.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        intVerCnt = 0
        ' Only the first 100 characters are checked: "1101" followed by zeros gives intVerCnt = 3,
        ' and a "1" beyond position 100 is not counted.
        For intI = 1 To 100
            If Mid$(strVectorCnt, intI, 1) = "1" Then intVerCnt = intVerCnt + 1
        Next
    End Sub
    Private Sub Leer_SsDat()
        ' Only six of the fields are blanked before reading. If the file is missing, mPswBd,
        ' mPswSrv and mFecVal keep whatever they held before, and the two URLs are not rebuilt.
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPF & strDirUti & "ss.dat"
        Try
            objStreamReader = New System.IO.StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString()

            mPswUsr = Mid(strLinea, 1, 10).Trim
            mPswDoc = Mid(strLinea, 11, 10).Trim
            mPswSft = Mid(strLinea, 21, 10).Trim
            mPswUti = Mid(strLinea, 31, 10).Trim
            mPswSql = Mid(strLinea, 41, 10).Trim
            mPswBd = Mid(strLinea, 51, 10).Trim
            mPswSrv = Mid(strLinea, 61, 10).Trim
            mPswLic = Mid(strLinea, 71, 10).Trim
            mFecVal = Mid(strLinea, 81, 10).Trim
            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr

            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the row for license key &amp; modLicPc in AutLicencias and stores its second column
    ''' in mSta, or "0" if that column is not a readable Int16. cnnBDAut must already be open.
    ''' bolError starts True and becomes False only after a row is read.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        strSvrSqlCnx = mSvr & ",1433"
        Try
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    Try
                        ' GetInt16 requires a smallint column; any other type or a null ends in
                        ' the "0" fallback.
                        mSta = darLic.GetInt16(1).ToString
                    Catch ex As Exception
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            ' The reader is closed so that cnnBDAut can run the next command, for example in
            ' Verificar_Uso.
            darLic.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Checks AutUso for a row matching license key, modLicPc and system strSis. Any query error is
    ''' swallowed and leaves bolExisteUso False. The result then decides which usage statement runs
    ''' next, on the already open cnnBDAut.
    ''' </summary>
    Private Sub Verificar_Uso()
        bolExisteUso = False
        Try
            strLic = "SELECT * FROM AutUso WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & _
                                   " AND AutUso_LicPc = " & PreparaStr(modLicPc) & _
                                   " AND AutUso_Sis = " & PreparaStr(strSis)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    bolExisteUso = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            darLic.Close()
        End Try
        Select Case bolExisteUso
            ' False compares equal to 0, so when no usage row was found a new one is inserted. It
            ' holds the three keys and the current time formatted as "yyyyMMdd HH:mm:ss", for
            ' example "20240131 14:05:09".
            Case 0
                Try
                    strLic = "INSERT INTO AutUso VALUES (" & PreparaStr(modClaveLicencia) & "," & PreparaStr(modLicPc) & "," & PreparaStr(strSis) & "," & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & ")"
                    dapLic.InsertCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    dapLic.Dispose()
                End Try
            Case 1
                Try
                    ' This statement refreshes the timestamp on the existing usage row for the
                    ' same three keys.
                    strLic = "UPDATE AutUso SET AutUso_Fec = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & " WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & _
                                   " AND AutUso_LicPc = " & PreparaStr(modLicPc) & _
                                   " AND AutUso_Sis = " & PreparaStr(strSis)
                    dapLic.UpdateCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                    dapLic.Dispose()
                End Try
        End Select
    End Sub

End Class
