' Reads bank data from the operations and accounting databases, tests SQL Server connections, and
' decides whether the accounting and receivables interfaces are active, showing the outcome in
' status labels and tooltips. Each database helper sets its connection's ConnectionString, opens
' it, runs one query or test, and closes and disposes it in Finally, so no connection stays open
' between calls. Results travel through shared form and module fields rather than return values,
' for example the mVecCnx flags, staCnx and modVecAud. Define_conexion builds the SEG, Ope and Pol
' connection strings, so it must run before anything that uses them. Two timers also rotate the
' office logo, one degree further on each tick.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up strBco as a key in OpeSatBan. On a match, the key is moved to mCveBcoSat and strBco
    ''' is overwritten with the bank name from column 1. If no row is found, strBco and every other
    ''' field keep their previous values.
    ''' </summary>
    Private Sub Leer_BancoSat()
        'Si el banco ya está en SAT, obtiene nombre para utilizarlo internamente
        Try
            Me.cnnBDOpeSat.ConnectionString = modstrcnnBDOpe
            Me.cnnBDOpeSat.Open()
            strBanSat = "SELECT * FROM OpeSatBan " & _
                        "WHERE OpeSatBan_Cve = " & _
                                PreparaStr(strBco)
            Me.cmdBanSat = New SqlClient.SqlCommand(strBanSat, Me.cnnBDOpeSat)
            Me.dapBanSat.SelectCommand = New SqlClient.SqlCommand(strBanSat, Me.cnnBDOpeSat)

            darBanSat = cmdBanSat.ExecuteReader
            If darBanSat.HasRows = True Then
                If darBanSat.Read() Then
                    mCveBcoSat = strBco
                    ' Each GetString is wrapped on its own, so a NULL or non-string column gives
                    ' "" instead of aborting the rest of the read.
                    Try : strBco = darBanSat.GetString(1).Trim() : Catch ex As Exception : strBco = "" : End Try
                    mNomBcoSatRec = strBco
                    mNomBcoRec = strBco
                    Try : mRfcBcoRec = darBanSat.GetString(3).Trim() : Catch ex As Exception : mRfcBcoRec = "" : End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Finally runs even after an error, so the connection is released on every path.
            cmdBanSat.Dispose()
            dapBanSat.Dispose()
            If darBanSat IsNot Nothing Then darBanSat.Close()
            Me.cnnBDOpeSat.Close()
            Me.cnnBDOpeSat.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' mNumBcoRec and bolExisteBan are cleared first, so a key that is not found leaves them as ""
    ''' and False. The other m* bank fields keep whatever an earlier call put in them.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            mNumBcoRec = ""
            bolExisteBan = False
            Me.cnnBDBan.ConnectionString = modstrcnnBDCnt
            Me.cnnBDBan.Open()
            ' ChpBan is read through the accounting connection string modstrcnnBDCnt, not the
            ' operations one.
            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = " & PreparaStr(mCveBan)
            Me.cmdBan = New SqlClient.SqlCommand(strBan, Me.cnnBDBan)
            Me.dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, Me.cnnBDBan)

            darBan = cmdBan.ExecuteReader
            If darBan.HasRows = True Then
                If darBan.Read() Then
                    Try : mNomBan = darBan.GetString(1).Trim() : Catch ex As Exception : mNomBan = "" : End Try
                    Try : mCtaBan = darBan.GetString(3).Trim() : Catch ex As Exception : mCtaBan = "" : End Try
                    Try : mCntBan = darBan.GetString(4).Trim() : Catch ex As Exception : mCntBan = "" : End Try
                    Try : mCntBanComp = darBan.GetString(7).Trim() : Catch ex As Exception : mCntBanComp = "" : End Try
                    ' The column ordinals 1, 3, 4, 7 and 12 are tied to the column order of SELECT
                    ' * on ChpBan, so adding or reordering table columns changes what lands in
                    ' each field.
                    Try : mNumBcoRec = darBan.GetString(12).Trim() : Catch ex As Exception : mNumBcoRec = "" : End Try
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            Me.cnnBDBan.Close()
            Me.cnnBDBan.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each tick redraws the untouched source image in PicLogoF at an absolute angle of intIr
    ''' degrees, so rounding errors never build up from one frame to the next. Timer2 re-enables the
    ''' animation after it stops.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Hace perder 5 grados de declinacion al logo de la oficina

        Dim NewBitmap As Bitmap
        Dim corners() As Point
        Dim dx, dy As Single
        Dim GrandeurX, GrandeurY, GrandeurAncho, GrandeurAlto As Single
        Dim Angulo As Single
        Dim X2, Y2 As Single
        Dim Apuntador As Graphics
        Dim MarginX, MarginY As Single
        Dim Indice As Long

        ' The angle drawn is the value before the increment, so the frames run from intIr's
        ' starting value up to 360.
        strRota = intIr
        intIr = intIr + 1

        Dim FImaLogo As Bitmap = New Bitmap(Me.PicLogoF.Image)

        ' Make the output bitmap.
        ' Give the points for the image's corners.
        GrandeurAncho = FImaLogo.Width
        GrandeurAlto = FImaLogo.Height
        ' The corners are listed in the order upper-left, upper-right, lower-left, lower-right.
        ' The first three are the ones DrawImage later uses.
        corners = New Point() { _
            New Point(0, 0), _
            New Point(GrandeurAncho, 0), _
            New Point(0, GrandeurAlto), _
            New Point(GrandeurAncho, GrandeurAlto) _
        }

        ' Subtracting half the size centres the image on the origin, so the rotation happens about
        ' its middle. For a 100x60 logo the corners become (-50,-30), (50,-30), (-50,30) and
        ' (50,30).
        MarginX = GrandeurAncho / 2
        MarginY = GrandeurAlto / 2

        For Indice = 0 To 3
            corners(Indice).X -= MarginX
            corners(Indice).Y -= MarginY
        Next Indice

        ' Rotate.
        Angulo = Single.Parse(strRota) * Math.PI / 180.0          ' se convierte a grados
        ' Multiplying by PI/180 turns the degree count in strRota into radians for Sin and Cos.
        X2 = CSng(Math.Sin(Angulo))                               ' seno
        dx = CSng(Math.Cos(Angulo))                               ' coseno
        dy = X2                                                   ' seno

        For Indice = 0 To 3
            GrandeurX = corners(Indice).X
            GrandeurY = corners(Indice).Y
            ' This computes X' = X·cos + Y·sin and Y' = -X·sin + Y·cos. At 90 degrees, (-50,-30)
            ' becomes (-30,50), and the 100x60 box turns into a 60x100 box.
            corners(Indice).X = CInt(GrandeurX * dx + GrandeurY * dy)
            corners(Indice).Y = CInt(-(GrandeurX * dy) + GrandeurY * dx)
        Next Indice

        ' Translate so X >= 0 and Y >= 0 for all corners.
        GrandeurX = corners(0).X
        GrandeurY = corners(0).Y

        ' Because the box is centred, the smallest X and Y are both zero or negative. Subtracting
        ' them shifts every corner into the positive quadrant.
        For Indice = 1 To 3
            If GrandeurX > corners(Indice).X Then GrandeurX = corners(Indice).X
            If GrandeurY > corners(Indice).Y Then GrandeurY = corners(Indice).Y
        Next Indice

        For Indice = 0 To 3
            corners(Indice).X -= GrandeurX
            corners(Indice).Y -= GrandeurY
        Next Indice

        ' Make the result bitmap.
        NewBitmap = New Bitmap(CInt(-2 * GrandeurX), CInt(-2 * GrandeurY))
        Apuntador = Graphics.FromImage(NewBitmap)

        ' Draw the result onto the output bitmap.
        ReDim Preserve corners(2)
        Apuntador.DrawImage(FImaLogo, corners)
        Apuntador.Dispose()
        FImaLogo.Dispose()
        ' The old frame is disposed only after the new one is assigned, so the PictureBox never
        ' holds a disposed image.
        Dim ImagenAnterior As Image = Me.PicLogo.Image
        Me.PicLogo.Image = NewBitmap
        If ImagenAnterior IsNot Nothing Then ImagenAnterior.Dispose()
        ' After the 360-degree frame the animation stops, and intIr goes back to 1 for the next
        ' run.
        If intIr > 360 Then
            Me.Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' Counts Timer2 ticks. On the tick where intJr equals intSegundos, it restarts the rotation
    ''' and sets the count back to 1.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1
        If intJr = intSegundos Then
            Me.Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the security database opens or is already open, and the exception text
    ''' otherwise. On failure it also shows a message box. The connection is closed again in
    ''' Finally, so this only tests that it can be reached.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                Me.cnnBDSEG.ConnectionString = modstrCnnBDSEG
                Me.cnnBDSEG.Open()
                Return ""

            Catch sqlCn As System.Exception
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSEG.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return sqlCn.Message
            Finally
                Me.cnnBDSEG.Close()
                Me.cnnBDSEG.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Position 1 of mVecCnx records whether the point-of-sale test passed. It is set to "0"
        ' first, so it stays "0" both when the test fails and when the connection was already
        ' open.
        Mid(mVecCnx, 1, 1) = "0"
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                Me.cnnBDPdv.ConnectionString = modstrcnnBDPdv
                Me.cnnBDPdv.Open()
                Mid(mVecCnx, 1, 1) = "1"
                Return ""

            Catch sqlCn As System.Exception
                Return sqlCn.Message
            Finally
                Me.cnnBDPdv.Close()
                Me.cnnBDPdv.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Position 2 of mVecCnx is the flag for the operations database, set the same way as
        ' position 1.
        Mid(mVecCnx, 2, 1) = "0"
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                Me.cnnBDOpe.ConnectionString = modstrcnnBDOpe
                Me.cnnBDOpe.Open()
                Mid(mVecCnx, 2, 1) = "1"
                Return ""

            Catch sqlCn As System.Exception
                Return sqlCn.Message
            Finally
                Me.cnnBDOpe.Close()
                Me.cnnBDOpe.Dispose()
            End Try
        End If
        Return ""
    End Function

    Private Sub Define_conexion()
        claLic.Leer_servidor()
        ''Obtiene datos para conexion
        modstrBDSEG = "BDSeg"
        ' POOLING=FALSE makes each Close end the physical connection, so the open-test-close
        ' helpers really reconnect each time. modSvrSql and modPswSql must already hold the server
        ' and credentials when these strings are built.
        modstrCnnBDSEG = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDSEG & ";POOLING=FALSE"
        modstrBDOpe = "BDOpe"
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        modstrBDPol = "BDPol"
        modstrcnnBDPol = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPol & ";POOLING=FALSE"

        ''Se determina conexion
        Asigna_modCnx()
        ' Status bar panels 4 and 5 show the connection mode chosen by Asigna_modCnx and the
        ' server name.
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub

    Private Sub Asigna_modCnx()
        ' Maps the access code to modCnx. For example, "010110" gives 1 ("Red"). Any code that is
        ' not listed falls back to 0 ("Local").
        Select Case modAccBD
            Case "010010"               '' Local
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"               '' Red
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"               '' Internet
                modCnx = 2
                strNomSvr = "Internet"
            Case Else                   ''Cualquier otro código
                modCnx = 0
                strNomSvr = "Local"
        End Select
        mTipCnx = strNomSvr
    End Sub

    Private Sub Modifica_LicSvr()
        '' Se establece el servidor y la contraseña.
        claLic.Leer_servidor()
        ' The new password takes effect locally only after the server details are read again. If
        ' ModificaPasswordSql failed, modPswSqlNew already equals modPswSql, so nothing changes.
        modPswSql = modPswSqlNew
    End Sub

    Private Sub ModificaPasswordSql()
        '' Para modificar la contraseña del usuario !sa en el servidor
        Try
            ''se actualiza el password para el usuario sa y la base de datos de SEG
            Me.cnnBDOpe.ConnectionString = strcnnBDOpe
            Me.cnnBDOpe.Open()
            ' sp_password takes the old password, the new password and the login, in that order.
            strParametros = "EXEC sp_password " & PreparaStr(modPswSql) & ", " & PreparaStr(modPswSqlNew) & ", " & PreparaStr(modSa)
            cmdParametros = New SqlClient.SqlCommand(strParametros, Me.cnnBDOpe)
            dapParametros.UpdateCommand = New SqlClient.SqlCommand(strParametros, Me.cnnBDOpe)
            cmdParametros.ExecuteNonQuery()

        Catch ex As Exception
            ' On failure the requested password is reset to the current one, so later code that
            ' copies modPswSqlNew keeps working with the password the server still has.
            modPswSqlNew = modPswSql
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.dapParametros.Dispose()
            Me.cmdParametros.Dispose()
            Me.cnnBDOpe.Close()
            Me.cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A blank or all-space value becomes the literal text NULL. Otherwise single quotes are
    ''' stripped and the value is trimmed, so "'AB' " becomes "AB".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        Return Replace(strValor, "'", "").Trim
    End Function

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Position 4 of mVecCnx is the accounting flag. A successful open also sets staCnx to "1",
        ' although Conexion_a_Contabilidad decides the final value.
        Mid(mVecCnx, 4, 1) = "0"
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
                Me.cnnBDCnt.Open()
                staCnx = "1"
                Mid(mVecCnx, 4, 1) = "1"
                Return ""

            Catch sqlCn As System.Exception
                strCnx = "0"
                Return sqlCn.Message
            Finally
                Me.cnnBDCnt.Close()
                Me.cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Position 3 of mVecCnx is the receivables flag.
        Mid(mVecCnx, 3, 1) = "0"
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCxc.ConnectionString = modstrcnnBDCxc
                Me.cnnBDCxc.Open()
                Mid(mVecCnx, 3, 1) = "1"
                Return ""

            Catch sqlCn As System.Exception
                Return sqlCn.Message
            Finally
                Me.cnnBDCxc.Close()
                Me.cnnBDCxc.Dispose()
            End Try
        End If
        Return ""
    End Function


    ''' <summary>
    ''' The interface state is settled in three steps, and each later step can only switch it off:
    ''' first the connection test, then the audited-month check, then the manual switch in the
    ''' parameters. The final staCnx is copied to both modStaCnx and modIntCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        '' Se determina la conexion a la Base de Datos de Contabilidad 
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"

            ''Si esta en conexion, se verifica que no haya cierre de auditorias en contabilidad, que generen interferencia 
            ''a la interfase de Facturacion. 
            Leer_ParametrosCnt()
            ' modVecAud has one character per month. With modMesOpe = 3 and modVecAud starting
            ' "001", the third character is "1", so the interface is switched off even though the
            ' database connected.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                ' The "a" and "m" markers in the label text tell apart an audit block and a manual
                ' switch-off, since both messages otherwise look the same.
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
                                                & "Si hay conexión a la Base de Datos, " & Chr(13) _
                                                & "pero no se permiten movimientos porque" & Chr(13) _
                                                & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If

        ''Si esta inactivada por parametro, se respeta la instruccion 
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
                                            & "La conexión a la Base de Datos está " & Chr(13) _
                                            & "inactivada en forma manual." & Chr(13) _
                                            & "Opción en parámetros.")
            staCnx = "0"
        End If

        modStaCnx = staCnx
        modIntCnx = staCnx
    End Sub

    Private Sub Leer_ParametrosCnt()
        '' Obtiene los datos correspondientes al banco dentro de la base de Contabilidad
        Try
            ' modVecAud is assigned only when a CntPrm row with key strClaveCnt exists. Otherwise
            ' it keeps its previous value, which the audit check then uses.
            bolExisteRegistro = False
            Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
            Me.cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            Me.cmdCnt = New SqlClient.SqlCommand(strPrm, Me.cnnBDCnt)
            Me.dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, Me.cnnBDCnt)

            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows = True Then
                If darCnt.Read() Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch SqlEx As Exception
                        MessageBox.Show(SqlEx.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            Me.cnnBDCnt.Close()
            Me.cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Conexion_a_Cxc()
        '' Se determina la conexion a la Base de Datos de Cuentas por Cobrar 
        mVecVerCxc = StrDup(100, "0")                    ' Versión de software
        If PruebaConexion_BDCxc() <> "" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " & modstrBDCxc & " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnxCxc = "1"
        End If

        ''Si esta inactivada por parametro, se respeta la instruccion 
        If Mid(modVecFac, 32, 1) = "0" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & Chr(13) _
                                            & "La conexión a la Base de Datos está " & Chr(13) _
                                            & "inactivada en forma manual." & Chr(13) _
                                            & "Opción en parámetros.")
            staCnxCxc = "0"
        End If

        modStaCnxCxc = staCnxCxc
    End Sub

    ''' <summary>
    ''' Changes the current directory to strPathDocs, so strTip2 is resolved relative to it. The
    ''' file is opened in random-access mode with records the size of RegCarpeta, and only record 1
    ''' is overwritten, with strTipDat.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ''Actualiza archivo de Carpetas.int
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)            'Se actualizan los datos en el archivo principal
        FileClose(1)
    End Sub

End Class
