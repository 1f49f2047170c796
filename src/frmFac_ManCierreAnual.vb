' Runs the yearly close of the operations database. It checks for other sessions, detaches the
' current-year SQL Server database, copies its MDF and LDF files under the next year's name,
' attaches the copy and then attaches the original again. The copy becomes the working database:
' modstrBDOpe, modAno and modstrcnnBDOpe are switched to it, its transaction tables are truncated
' and reseeded, its folios are reset per contracted module, and each inventory key's _12 value
' from the old year becomes its _00 value in the new year. The SegAnos year vector is rewritten so
' the listed systems open the new year. Most steps share form-level connection, command and
' SQL-text fields and report through bolCierreAnual and bolErrorCierre, so the call order in
' Proceso_CierreAnual matters.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Public Class frmFac_ManCierreAnual
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shared connection reused by most steps. Actualiza_DatosOpe, Actualiza_Datos2 and Grabar_Inv
    ''' expect the caller to have opened it already, while Actualiza_Datos opens it itself, so
    ''' Actualiza_Datos must not run while a caller holds it open.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    ''' <summary>
    ''' Connection to the year being closed, used only by Carga_InvAnt with strCnnBDant.
    ''' </summary>
    Dim cnnBDOpeAnt As New SqlConnection
    Dim cnnBDSEG As New SqlConnection
    Dim cnnBD As New SqlConnection
    ''' <summary>
    ''' Shared command: the helpers either replace it or repoint its Connection, and dispose it
    ''' after each statement.
    ''' </summary>
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' SQL text handed to the Actualiza_Datos* helpers; each caller sets it immediately before the
    ''' call.
    ''' </summary>
    Dim strDatos As String
    Dim dapOpe As New SqlDataAdapter
    Dim darOpe As SqlDataReader
    Dim cmdOpe As New SqlCommand
    Dim strOpe As String
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim dapInv As New SqlDataAdapter
    Dim dasInv As New DataSet
    Dim strInv As String
    Dim dapOpeAnt As New SqlDataAdapter
    Dim dasOpeAnt As New DataSet
    Dim strOpeAnt As String
    Dim datOpeAnt As DataTable
    ''' <summary>
    ''' View over the old-year inventory rows; its Count bounds the copy loops and is zero after a
    ''' load error.
    ''' </summary>
    Dim davOpeAnt As New DataView
    Dim dapTabla As New SqlDataAdapter
    Dim strTabla As String
    Dim datTabla As DataTable
    Dim strPathBDNueva As String
    Dim strAnos As String
    ''' <summary>
    ''' Year vector with four characters per system, where system n starts at position 4*(n-1)+1.
    ''' </summary>
    Dim strVectorAnos As String
    Dim dapAnos As New SqlDataAdapter
    Dim strBD As String
    Dim strServer As String
    Dim strCnnBD As String
    ''' <summary>
    ''' Connection string to the year being closed, captured before Copiar_BaseDatos switches
    ''' modstrBDOpe to the new name.
    ''' </summary>
    Dim strCnnBDant As String
    ''' <summary>
    ''' Connection string to the new-year copy, taken from strCnnBD after the second
    ''' Asignar_conexion.
    ''' </summary>
    Dim strCnnBDnva As String
    Dim strCnnBDm As String
    Dim strConecBD As String
    ''' <summary>
    ''' sp_attach_db text for the old year, kept so the original files can be attached again after
    ''' the copy.
    ''' </summary>
    Dim strConecBDant As String
    Dim strConecBDnva As String
    Dim strDesconecBD As String
    Dim strDesconecBDant As String
    Dim strDesconecBDnva As String
    Dim strSistema As String
    Dim strFol As String
    Dim strPath As String
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim intI As Integer
    Dim intJ As Integer
    Dim Respuesta
    ''' <summary>
    ''' Key of the single OpeFol row whose folios are read and rewritten.
    ''' </summary>
    Dim strClaveParametros As String = "0001"
    Dim strVector As String
    Dim intMax As Integer
    Dim intRep As Integer
    Dim strRep As Integer
    Dim intLoc As Integer
    Dim strBDAnt As String
    Dim strBDNva As String
    Dim strNuevoAno As String
    Dim strRepLoc As String
    ''' <summary>
    ''' Go/no-go flag: each phase sets it and Proceso_CierreAnual stops when it is False.
    ''' Actualiza_DatosOpe and Actualiza_DatosSeg set it back to True on every success, so it
    ''' reflects only the last statement.
    ''' </summary>
    Dim bolCierreAnual As Boolean
    ''' <summary>
    ''' Once set to True by a failed statement it stays True, so the end of the close checks it
    ''' rather than bolCierreAnual.
    ''' </summary>
    Dim bolErrorCierre As Boolean
    Dim strVec As String

    Dim strClave As String
    Dim strClavePol As String
    Dim strTip As String
    Dim strMes As String
    Dim strFolio As String
    Dim strFechaG As String
    Dim datFecha As Date
    Dim decIfi As Decimal   ' *** inventario inicial, final y al dia, PT y refacciones ***
    Dim decCif As Decimal
    ''' <summary>
    ''' Folio counters filled by Leer_Folios and written back by Inicializar_Folios.
    ''' </summary>
    Dim intEnt, intSal, intTra, intDev, intVen, intAnr, intCon, intOco, intPdp, intPre As Integer

    Private Sub frmFac_ManCierreAnual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets the module logo paths first, ahead of the logo display below.
        Carga_ParametrosImagenes()
        '======== Exhibe Logo de la Empresa
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '====================================
        strVectorAnos = modVectorAnos
        lblFinProceso.Text = ""
        bolCierreAnual = False

        strVec = StrDup(372, "0")
        ' First check for other sessions; declining the warning closes the form. Close does not
        ' leave Load, so the lines below still run.
        Usuarios_conectados()
        If bolCierreAnual = False Then
            Me.Close()
        End If
        '16Abr2014
        Select Case modCnx
            ' Value 2 is the internet connection named in the message; the close builds file paths
            ' only for 0 (local folder) and 1 (UNC share on modNomSvrSql).
            Case 2
                MessageBox.Show("No es válido en conexión INTERNET." & Chr(13) & _
                                "Este proceso sólo se permite en" & Chr(13) & _
                                "tipo de conexión LOCAL o RED.", _
                                "Cierre anual no autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
        End Select
        Dim objForm As New claseResizeForm
        objForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        ''16Abr2014 Inserta Logotipo*********************
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' This second logo replaces the image set above when it loads; any error keeps the first
        ' image.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception : End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception : End Try
        '************************************************
    End Sub

    ''' <summary>
    ''' Fixed order: existence check, connection capture, second user check, audit record, detach,
    ''' file copy, attach of the copy, year vector, data reset in the copy, folio reset, re-attach
    ''' of the old year, inventory carry-over and shrink. Phases that can fail exit early with
    ''' bolCierreAnual False. If it exits after Separar_BD succeeded, the old database is left
    ''' detached.
    ''' </summary>
    Private Sub Proceso_CierreAnual()

        strSistema = "Operación"
        bolErrorCierre = False
        strBD = "BDOpe"     '*** Base de datos operacion ***
        ' Folder used by Asignar_conexion to build the sp_attach_db file paths.
        strPath = modPathBD & "\Ope"

        pbar1.PerformStep()
        '==== Crea carpeta de nuevo ejercicio ====
        strNuevoAno = Format((Val(modAno) + 1), "0000").ToString
        ' The new name is the current database name without its year plus the next year, padded to
        ' four digits: BDOpe_<licence>_2023 gives BDOpe_<licence>_2024, the name frmFac_AnoOperacion opens.
        strBDNva = Mid(modstrBDOpe, 1, Len(modstrBDOpe) - 4) + strNuevoAno

        ' ChDir makes the Ope folder the current directory, which the relative FileCopy names in
        ' Copiar_BaseDatos rely on.
        Select Case modCnx
            Case 0
                ChDir(modPathBD & "\" + "Ope")
                strPathBDNueva = strPath + "\" + strBDNva & "_Data.MDF"
            Case 1
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\" & "Ope")
                strPathBDNueva = "\\" & modNomSvrSql & "\c\SierraBD\Ope\" + strBDNva & "_Data.MDF"
        End Select
        ' An existing MDF for the next year means the close already ran; stopping here leaves
        ' everything unchanged.
        If File.Exists(strPathBDNueva) = True Then
            MessageBox.Show("El cierre ya fué realizado " & Chr(13) & _
                            "La Base de Datos " & strBDNva & ", ya existe", _
                            "Proceso no autorizado... ", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            Exit Sub
        End If
        pbar1.PerformStep()
        '*** obten la conexion de cada tabla y mantenla para despues reestablecerla ***
        Asignar_conexion()
        ' The strings just built point at the current-year database; they are saved as the *ant
        ' values before modstrBDOpe changes.
        strConecBDant = strConecBD
        strDesconecBDant = strDesconecBD
        strCnnBDant = strCnnBD
        ' Second user check right before the detach, since sessions may have connected while the
        ' confirmation was open.
        Usuarios_conectados()
        If bolCierreAnual = False Then
            Exit Sub
        End If
        pbar1.PerformStep()
        '*** Prepara datos para Registrar el Cierre Anual en el archvio SegClave ****
        strTipo = "P"
        ' strTipo and strActividad are set just before Registra_seguridad, which takes no
        ' arguments.
        strActividad = "Proceso automático Operación: Cierre anual. Se creó el " & strNuevoAno & "."
        Registra_seguridad()

        pbar1.PerformStep()
        ' SQL Server holds attached database files open, so the detach must come before the file
        ' copy.
        Separar_BD()
        If bolCierreAnual = False Then
            Exit Sub
        End If
        pbar1.PerformStep()
        Copiar_BaseDatos()
        If bolCierreAnual = False Then
            Exit Sub
        End If
        pbar1.PerformStep()
        '*** reestablece conexion original ***********
        Asignar_conexion()
        ' modstrBDOpe now holds the new name, so the preceding Asignar_conexion built strConecBD
        ' to attach the copied files, not the original.
        Adjuntar_BD()
        If bolCierreAnual = False Then
            Exit Sub
        End If

        pbar1.PerformStep()
        '*** autorizar nuevo ejercicio en todos los procesos **************
        Mid(strVectorAnos, 41, 4) = strNuevoAno.ToString()   '*** listo contabilidad ***
        Mid(strVectorAnos, 45, 4) = strNuevoAno.ToString()   '*** listo Obras ***
        Mid(strVectorAnos, 49, 4) = strNuevoAno.ToString()   '*** listo Refacciones ***
        ' Slot of the running system: for modSistema = 3 this writes positions 9 to 12.
        Mid(strVectorAnos, 4 * (CDbl(modSistema) - 1) + 1, 4) = strNuevoAno.ToString()   '*** sistema actual ***
        Mid(strVectorAnos, 57, 4) = strNuevoAno.ToString()   '*** listo TalTintas ***
        Mid(strVectorAnos, 61, 4) = strNuevoAno.ToString()   '*** listo Refacciones ***
        Mid(strVectorAnos, 73, 4) = strNuevoAno.ToString()   '*** listo Seguros ***
        Mid(strVectorAnos, 85, 4) = strNuevoAno.ToString()   '*** listo Notaria ***
        Mid(strVectorAnos, 89, 4) = strNuevoAno.ToString()   '*** listo Nominas ***

        '*** Caja de vales ********************************************
        Mid(strVectorAnos, 113, 4) = strNuevoAno.ToString()
        '*** Plantas Productivas ********************************************
        Mid(strVectorAnos, 121, 4) = strNuevoAno.ToString()
        '*** Pedidos e importaciones ********************************************
        Mid(strVectorAnos, 125, 4) = strNuevoAno.ToString()
        '*** Almacenes ********************************************
        Mid(strVectorAnos, 129, 4) = strNuevoAno.ToString()
        '*** Tacometros ********************************************
        Mid(strVectorAnos, 133, 4) = strNuevoAno.ToString()
        '*** calificaciones ********************************************
        Mid(strVectorAnos, 145, 4) = strNuevoAno.ToString()
        '*** BD ********************************************
        Mid(strVectorAnos, 149, 4) = strNuevoAno.ToString()
        '*** BD ********************************************
        Mid(strVectorAnos, 153, 4) = strNuevoAno.ToString()

        ' *** las siguientes lineas al final para que actulize BDSeg ***
        '*** BD ********************************************
        Mid(strVectorAnos, 157, 4) = strNuevoAno.ToString()

        ' modAno was already set by Copiar_BaseDatos; here the vector goes to both modVectorAnos
        ' and SegAnos.
        modAno = strNuevoAno
        modVectorAnos = strVectorAnos
        Grabar_VectorAnos()
        '*** Borra informacion Operacion ***
        intMax = 13
        Parametros_ProgressBar()
        Borrar_InfoBD()
        '*** Borra informacion Seguridad ***
        intMax = 12
        Parametros_ProgressBar()
        Proceso_BorrarSeguridad()
        pbar1.PerformStep()

        '*** permite reestablecer folios ***
        Inicializar_Folios()

        '*** reestablece Conexion al archivo creado ***
        pbar1.PerformStep()

        ' Keeps the copy's attach text and connection string in the *nva fields and puts the old
        ' year's attach text back into strConecBD, so the next Adjuntar_BD attaches the original
        ' files again.
        strConecBDnva = strConecBD
        strConecBD = strConecBDant
        strCnnBDnva = strCnnBD

        '*** acualiza inventarios en el nuevo año ***
        Adjuntar_BD()
        ' Needs both databases attached: it reads from strCnnBDant and writes to strCnnBDnva.
        Acualizar_InventarioFisico()
        ' Runs through Actualiza_Datos on modstrcnnBDOpe, that is, on the copy, with a target
        ' free-space percentage of 0.
        strDatos = "DBCC SHRINKDATABASE (" & strBDNva & ", 0)"  ' *** libera recursos en disco ***
        Actualiza_Datos()
        ' bolErrorCierre is checked here because later successful statements reset bolCierreAnual
        ' to True.
        If bolErrorCierre Then
            bolCierreAnual = False
            Exit Sub
        End If
        Beep()
        lblFinProceso.Text = "Fin de proceso..."
        MessageBox.Show("Listo para trabajar con el año " & modAno & Chr(13) & "Se cerrará la aplicación...", _
                        "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        '17Nov2014 *** Ya no verifica conexion directa para actualizar caratula **************
        bolCierreAnual = True
        '*****************************************************************************************
    End Sub

    ''' <summary>
    ''' Reads the current folios, zeroes each one whose flag in modVecCom positions 33 to 42 is "1",
    ''' and writes every folio back to the OpeFol row; folios whose flag is not "1" carry over.
    ''' Example: flag 33 = "1" with a stored entry folio of 57 writes OpeFol_FolEnt = '0', while
    ''' flag "0" writes '57' back.
    ''' </summary>
    Private Sub Inicializar_Folios()
        Leer_Folios()
        If Mid(modVecCom, 33, 1) = "1" Then intEnt = 0
        If Mid(modVecCom, 34, 1) = "1" Then intSal = 0
        If Mid(modVecCom, 35, 1) = "1" Then intTra = 0
        If Mid(modVecCom, 36, 1) = "1" Then intDev = 0
        If Mid(modVecCom, 37, 1) = "1" Then intVen = 0
        If Mid(modVecCom, 38, 1) = "1" Then intAnr = 0
        If Mid(modVecCom, 39, 1) = "1" Then intCon = 0
        If Mid(modVecCom, 40, 1) = "1" Then intOco = 0
        If Mid(modVecCom, 41, 1) = "1" Then intPdp = 0
        If Mid(modVecCom, 42, 1) = "1" Then intPre = 0

        Try
            ' FolCom and FolImp are always 0, and FolTpp gets the same value as FolPdp. The
            ' integers pass through PreparaStr as text, so 0 becomes '0'.
            strFol = "UPDATE OpeFol SET OpeFol_FolCom = " & PreparaStr(0) + " ,OpeFol_FolEnt = " & PreparaStr(intEnt) + _
                        " ,OpeFol_FolSal = " & PreparaStr(intSal) + " ,OpeFol_FolDev = " & PreparaStr(intDev) + _
                        " ,OpeFol_FolTra = " & PreparaStr(intTra) + " ,OpeFol_FolVen = " & PreparaStr(intVen) + _
                        " ,OpeFol_FolOco = " & PreparaStr(intOco) + " ,OpeFol_FolImp = " & PreparaStr(0) + _
                        " ,OpeFol_FolRen = " & PreparaStr(intAnr) + " ,OpeFol_FolPre = " & PreparaStr(intPre) + _
                        " ,OpeFol_FolPdp = " & PreparaStr(intPdp) + " ,OpeFol_FolCon = " & PreparaStr(intCon) + _
                        " ,OpeFol_FolTpp = " & PreparaStr(intPdp) + _
                        " WHERE OpeFol_Cve = " & PreparaStr(strClaveParametros)
            ' The statement runs through Actualiza_Datos, which opens cnnBDOpe itself on
            ' modstrcnnBDOpe.
            dapOpe.UpdateCommand = New SqlCommand(strFol, cnnBDOpe)
            strDatos = strFol
            Actualiza_Datos()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads fields by ordinal (intEnt 2, intSal 5, intDev 6, intTra 7, intVen 8, intOco 9, intAnr
    ''' 11, intPre 12, intPdp 13, intCon 15), so the OpeFol column order must match these positions.
    ''' </summary>
    Private Sub Leer_Folios()
        Dim exErrores As Exception

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe

            cnnBDOpe.Open()
            strOpe = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClaveParametros)

            cmdOpe = New SqlCommand(strOpe, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strOpe, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader

            ' With no row the counters keep whatever values they already hold.
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        ' GetInt32 throws on NULL or on a non-int column, and the Catch turns that
                        ' into 0; the ToString result is converted back to Integer on assignment.
                        intEnt = darOpe.GetInt32(2).ToString
                    Catch ex As Exception
                        intEnt = 0
                    End Try
                    Try
                        intSal = darOpe.GetInt32(5).ToString
                    Catch ex As Exception
                        intSal = 0
                    End Try
                    Try
                        intDev = darOpe.GetInt32(6).ToString
                    Catch ex As Exception
                        intDev = 0
                    End Try
                    Try
                        intTra = darOpe.GetInt32(7).ToString
                    Catch ex As Exception
                        intTra = 0
                    End Try
                    Try
                        intVen = darOpe.GetInt32(8).ToString
                    Catch ex As Exception
                        intVen = 0
                    End Try
                    Try
                        intOco = darOpe.GetInt32(9).ToString
                    Catch ex As Exception
                        intOco = 0
                    End Try
                    Try
                        intAnr = darOpe.GetInt32(11).ToString
                    Catch ex As Exception
                        intAnr = 0
                    End Try
                    Try
                        intPre = darOpe.GetInt32(12).ToString
                    Catch ex As Exception
                        intPre = 0
                    End Try
                    Try
                        intPdp = darOpe.GetInt32(13).ToString
                    Catch ex As Exception
                        intPdp = 0
                    End Try
                    Try
                        intCon = darOpe.GetInt32(15).ToString
                    Catch ex As Exception
                        intCon = 0
                    End Try
                End If
            End If
        Catch exErrores
            MessageBox.Show(exErrores.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each pass first loads an old-year table into dasOpeAnt, then updates the same table in the
    ''' copy; OpeIfi is handled first, then OpeCif.
    ''' </summary>
    Private Sub Acualizar_InventarioFisico()
        '*** Refacciones inicial y final ***
        strOpeAnt = "SELECT * FROM OpeIfi"
        Carga_InvAnt()
        Actualizar_Ifi()
        '*** PT inicial y final **
        strOpeAnt = "SELECT * FROM OpeCif"
        Carga_InvAnt()
        Actualizar_Cif()
    End Sub

    Private Sub Carga_InvAnt()
        '*** toma inventario alcierre actual y los convierte en inventario inicial del .NUEVO EJECICIO ***
        Try
            '*** conexion al ejercicio anterior ***
            cnnBDOpeAnt.ConnectionString = strCnnBDant
            ' strOpeAnt must be set by the caller before this point.
            cnnBDOpeAnt.Open()
            dapOpeAnt.SelectCommand = New SqlCommand(strOpeAnt, cnnBDOpeAnt)
            dasOpeAnt = New DataSet
            dapOpeAnt.Fill(dasOpeAnt, "tabInv")
            datOpeAnt = dasOpeAnt.Tables("tabInv")
            If Not dasOpeAnt Is Nothing Then
                davOpeAnt = New DataView
                davOpeAnt = dasOpeAnt.Tables("tabInv").DefaultView
            End If
        Catch ex As Exception
            ' On error the empty view makes the following update loop skip, and bolErrorCierre
            ' stops the close at the end.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            davOpeAnt = New DataView
            bolErrorCierre = True
        Finally
            dapOpeAnt.Dispose()
            dasOpeAnt.Dispose()
            cnnBDOpeAnt.Close()
            cnnBDOpeAnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' For each old-year row, writes OpeIfi_12 into the copy's OpeIfi_00 for the same trimmed key;
    ''' keys missing from the copy update no rows. Borrar_InfoBD has already zeroed every OpeIfi
    ''' period column in the copy. Example: key " R10 " with OpeIfi_12 = 25 gives UPDATE OpeIfi SET
    ''' OpeIfi_00 = '25' WHERE OpeIfi_Cve = 'R10'.
    ''' </summary>
    Private Sub Actualizar_Ifi()    ' *** Refacciones, Inicial parte 1 ***
        If davOpeAnt.Count > 0 Then
            ' Opened once for the whole loop; Grabar_Inv relies on it staying open.
            cnnBDOpe.ConnectionString = strCnnBDnva
            cnnBDOpe.Open()
            ' One progress step per old-year row.
            intMax = davOpeAnt.Count
            Parametros_ProgressBar()
            For intJ = 0 To davOpeAnt.Count - 1
                pbar1.PerformStep()
                dr3 = dasOpeAnt.Tables("tabInv").Rows(intJ)
                strClave = dr3("OpeIfi_Cve")
                strClave = strClave.Trim
                Try
                    ' A NULL or non-numeric _12 value becomes 0.
                    decIfi = dr3("OpeIfi_12")
                Catch ex As Exception
                    decIfi = 0
                End Try
                '*** Actualizar inv. inicial en nuevo ejercicio ***
                strInv = "UPDATE OpeIfi SET OpeIfi_00 = " + PreparaStr(CStr(decIfi)) + " WHERE OpeIfi_Cve = " & PreparaStr(strClave)
                Grabar_Inv()

            Next
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same as Actualizar_Ifi, for OpeCif: the old year's OpeCif_12 becomes the copy's OpeCif_00.
    ''' </summary>
    Private Sub Actualizar_Cif()    ' *** PT, Inicial parte 1 ***
        If davOpeAnt.Count > 0 Then
            cnnBDOpe.ConnectionString = strCnnBDnva
            cnnBDOpe.Open()
            intMax = davOpeAnt.Count
            Parametros_ProgressBar()
            For intJ = 0 To davOpeAnt.Count - 1
                pbar1.PerformStep()
                dr3 = dasOpeAnt.Tables("tabInv").Rows(intJ)
                strClave = dr3("OpeCif_Cve")
                strClave = strClave.Trim
                Try
                    decCif = dr3("OpeCif_12")
                Catch ex As Exception
                    decCif = 0
                End Try
                '*** Actualizar inv. inicial en nuevo ejercicio ***
                strInv = "UPDATE OpeCif SET OpeCif_00 = " + PreparaStr(CStr(decCif)) + " WHERE OpeCif_Cve = " & PreparaStr(strClave)
                Grabar_Inv()

            Next
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Runs strInv on the already open cnnBDOpe; a failure sets bolErrorCierre through
    ''' Actualiza_Datos2.
    ''' </summary>
    Private Sub Grabar_Inv()
        Try
            dapInv.InsertCommand = New SqlCommand(strInv, cnnBDOpe)
            strDatos = strInv
            Actualiza_Datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            dapInv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens cnnBDOpe on modstrcnnBDOpe for one statement and closes it; a failure is only shown
    ''' and changes neither flag.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes strDatos on the caller's open cnnBDOpe without touching bolCierreAnual; only a
    ''' failure is recorded, in bolErrorCierre.
    ''' </summary>
    Private Sub Actualiza_Datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrorCierre = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strTabla, a DBCC CHECKIDENT reseed, on the open cnnBDOpe through Actualiza_DatosOpe;
    ''' callers set strTabla for the table they just truncated.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        '*** Iniciar la secuencia de los folios en cada tabla, todos los proceos 
        '*** en base al ejercicio Fiscal (año).
        Try
            dapTabla.DeleteCommand = New SqlCommand(strTabla, cnnBDOpe)
            strDatos = strTabla
            Actualiza_DatosOpe()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Counts rows in master..sysprocesses for modstrBDOpe. With none, bolCierreAnual stays True;
    ''' with some the user is asked and Yes keeps it True. Any error, such as a failed login to
    ''' master, sets it False.
    ''' </summary>
    Private Sub Usuarios_conectados()
        ''COMPROBACION DE USUARIOS CONECTADOS
        '*** Verifica que no halla usuarios conectados en otra sesion y pone bien la bandera del ultimo cierre anual
        Dim dapUsuarios As New SqlDataAdapter            ' *** usuarios conectados ***
        Dim dasUsuarios As New DataSet
        Dim cnnConex As New SqlConnection
        ' Connects to master, so the query itself holds no connection to the database being
        ' counted.
        Dim strCnn As String = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
        Dim strSQL As String
        Dim rowCount As String

        Try
            bolCierreAnual = True
            cnnConex.ConnectionString = strCnn
            cnnConex.Open()
            strSQL = "select spid, loginame, hostname, cmd from master..sysprocesses where db_name(dbid)=@BD"
            dapUsuarios = New SqlDataAdapter(strSQL, cnnConex)
            dapUsuarios.SelectCommand.Parameters.AddWithValue("@BD", modstrBDOpe)
            dasUsuarios = New DataSet
            dapUsuarios.Fill(dasUsuarios, "tblUsuario")

            rowCount = dasUsuarios.Tables(0).Rows.Count.ToString
            If CInt(rowCount) > 0 Then
                Respuesta = MessageBox.Show("No se debe hacer el cierre " & Chr(13) & _
                                            "Hay " & rowCount & " usuarios conectados " & Chr(13) & Chr(13) & "Confirmar cierre...", _
                                            "Status", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so this comparison on
                ' the Object result holds.
                If Respuesta = MsgBoxResult.Yes Then
                    bolCierreAnual = True
                Else
                    bolCierreAnual = False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        dapUsuarios.Dispose()
        dasUsuarios.Dispose()
        cnnConex.Close()
        cnnConex.Dispose()
    End Sub

    ''' <summary>
    ''' Builds every string from the current modstrBDOpe and strPath, so calling it before and after
    ''' Copiar_BaseDatos yields the old and the new database's strings. Example: modstrBDOpe X_2024
    ''' with strPath P\Ope attaches P\Ope\X_2024_Data.mdf and P\Ope\X_2024_Log.ldf.
    ''' </summary>
    Private Sub Asignar_conexion()
        '*** Obtiene conexion del ano anterior y actual al adjuntar y separar la base de datos que se esta copiando ***
        strConecBD = "EXEC sp_attach_db '" & modstrBDOpe & "', '" & strPath & "\" + modstrBDOpe + "_Data.mdf', '" & strPath & "\" + modstrBDOpe + "_Log.ldf'"
        ' The second argument, 'true', is sp_detach_db's skipchecks option.
        strDesconecBD = "EXEC sp_detach_db '" & modstrBDOpe & "', 'true'"
        strServer = modSvrSql
        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
        ' Attach and detach run from master, so this connection does not hold the database being
        ' detached.
        strCnnBDm = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master"
    End Sub
    ''' <summary>
    ''' Executes whatever strConecBD holds at call time, which Proceso_CierreAnual switches between
    ''' the copy and the old year. A failure sets bolCierreAnual False; success leaves it as it was.
    ''' </summary>
    Private Sub Adjuntar_BD()
        '*** Adjunta las Bases de Datos de la Empresa
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strConecBD
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al adjuntar la Base de Datos: " & Chr(13) & ex.Message.ToString(), _
                            strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Detaches the database named in strDesconecBD and sets bolCierreAnual True on success.
    ''' </summary>
    Private Sub Separar_BD()
        '*** Separa las Bases de Datos ***
        cnnBD.ConnectionString = strCnnBDm
        Try
            cnnBD.Open()
            cmdDatos.Connection = cnnBD
            cmdDatos.CommandText = strDesconecBD
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al separar la Base de Datos" & Chr(13) & ex.Message.ToString(), _
                            strSistema, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Finally
            cmdDatos.Dispose()
        End Try
        cmdDatos.Dispose()
        cnnBD.Close()
        cnnBD.Dispose()
    End Sub
    ''' <summary>
    ''' Recomputes the new year and name from modAno and modstrBDOpe, which have not changed since
    ''' Proceso_CierreAnual computed them. After copying both files it switches modstrBDOpe, modAno
    ''' and modstrcnnBDOpe to the new name, so every later step using them works on the copy.
    ''' </summary>
    Private Sub Copiar_BaseDatos()
        '*** toma la base de datos actual y agrega la fecha para que permita hacer respaldos y
        '*** al mismo tiempo sea una nueva base de datos la actual de trabajo ***
        strBDAnt = modstrBDOpe
        strNuevoAno = Format((Val(modAno) + 1), "0000").ToString

        strBDNva = Mid(modstrBDOpe, 1, Len(modstrBDOpe) - 4) + strNuevoAno

        Select Case modCnx
            Case 0
                ChDir(modPathBD & "\" + "Ope")
                strPathBDNueva = strPath + "\" + strBDNva & "_Data.MDF"
            Case 1
                ChDir("\\" & modNomSvrSql & "\c\SierraBD\" & "Ope")
                strPathBDNueva = "\\" & modNomSvrSql & "\c\SierraBD\" & "Ope\" + strBDNva & "_Data.MDF"
        End Select

        ' Second existence check, made after the detach; finding the file here stops the close
        ' with the old database detached.
        If Dir(strPathBDNueva) <> "" Then
            MessageBox.Show("El cierre ya fué realizado " & Chr(13) & _
                            "La Base de Datos " & strBDNva & ", ya existe", _
                            "Proceso no autorizado... ", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
        Else

            Try
                ' Names are relative, so the files are read and written in the current directory
                ' set by ChDir above, which must be the Ope folder holding the detached files.
                FileCopy(strBDAnt + "_Data.MDF", strBDNva + "_Data.MDF")
                FileCopy(strBDAnt + "_Log.LDF", strBDNva + "_Log.LDF")
                ' The module values are switched only after both copies succeed.
                modstrBDOpe = strBDNva
                modAno = strNuevoAno
                modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

                bolCierreAnual = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bolCierreAnual = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes strVectorAnos to SegAnos in the security database. The UPDATE has no WHERE clause, so
    ''' every SegAnos row receives it.
    ''' </summary>
    Private Sub Grabar_VectorAnos()
        cnnBDSEG.ConnectionString = modstrCnnBDSEG
        cnnBDSEG.Open()
        Try
            ' A failure in Actualiza_DatosSeg sets both bolCierreAnual False and bolErrorCierre
            ' True.
            strAnos = "UPDATE SegAnos SET SegAnos_VectorAnos = " & PreparaStr(strVectorAnos.ToString())
            dapAnos.UpdateCommand = New SqlCommand(strAnos, cnnBDSEG)
            strDatos = strAnos
            Actualiza_DatosSeg()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
            dapAnos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the copy once through modstrcnnBDOpe and keeps it open for all the truncates, resets
    ''' and reseeds, which run on that connection through Actualiza_DatosOpe. OpeCif and OpeIfi are
    ''' not truncated: their rows stay and period columns 00 to 12 are set to 0, ready for the
    ''' inventory carry-over.
    ''' </summary>
    Private Sub Borrar_InfoBD()

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpeAnv " '    ***  OK ***'
        Borrar_Tabla()

        ''*** iniciar los registros correspondientes **
        Try
            strOpe = "UPDATE OpeCif SET OpeCif_00 = " + PreparaStr(0) + _
            " ,OpeCif_01 = " + PreparaStr(0) + " ,OpeCif_02 = " + PreparaStr(0) + " ,OpeCif_03 = " + PreparaStr(0) + _
            " ,OpeCif_04 = " + PreparaStr(0) + " ,OpeCif_05 = " + PreparaStr(0) + " ,OpeCif_06 = " + PreparaStr(0) + _
            " ,OpeCif_07 = " + PreparaStr(0) + " ,OpeCif_08 = " + PreparaStr(0) + " ,OpeCif_09 = " + PreparaStr(0) + _
            " ,OpeCif_10 = " + PreparaStr(0) + " ,OpeCif_11 = " + PreparaStr(0) + " ,OpeCif_12 = " + PreparaStr(0)
            dapOpe.UpdateCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpeDoc " '08Feb2021    ***  OK ***'
        strTabla = "DBCC CHECKIDENT(OpeDoc,RESEED,0)"
        Borrar_Tabla_Iniciar()
        ''*** iniciar los registros correspondientes **
        Try
            strOpe = "UPDATE OpeIfi SET OpeIfi_00 = " + PreparaStr(0) + _
            " ,OpeIfi_01 = " + PreparaStr(0) + " ,OpeIfi_02 = " + PreparaStr(0) + " ,OpeIfi_03 = " + PreparaStr(0) + _
            " ,OpeIfi_04 = " + PreparaStr(0) + " ,OpeIfi_05 = " + PreparaStr(0) + " ,OpeIfi_06 = " + PreparaStr(0) + _
            " ,OpeIfi_07 = " + PreparaStr(0) + " ,OpeIfi_08 = " + PreparaStr(0) + " ,OpeIfi_09 = " + PreparaStr(0) + _
            " ,OpeIfi_10 = " + PreparaStr(0) + " ,OpeIfi_11 = " + PreparaStr(0) + " ,OpeIfi_12 = " + PreparaStr(0)
            dapOpe.UpdateCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpeMov " '        ***  OK ***'
        strTabla = "DBCC CHECKIDENT(OpeMov,RESEED,0)"
        Borrar_Tabla_Iniciar()

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpeRot " '        ***  OK ***'
        Borrar_Tabla()

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpePed " '        ***  OK ***'
        Borrar_Tabla()

        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OpeRen " '        ***  OK ***'
        Borrar_Tabla()

        strOpe = "TRUNCATE TABLE OpeDocPag " '        ***  OK ***'
        Borrar_Tabla()

        strOpe = "TRUNCATE TABLE OpeCdxPag " '        ***  OK ***'
        Borrar_Tabla()

        '*** parametros Operacion parte 1 ***
        pbar1.PerformStep()
        ' Twelve "0" characters stored in OpePrm_Aud.
        strVector = StrDup(12, "0")
        '22Sep2014
        Try
            strOpe = "UPDATE OpePrm SET OpePrm_Per = " & PreparaStr(1) + " ,OpePrm_Aud = " & PreparaStr(strVector)
            dapOpe.UpdateCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try

        ' The module month restarts at 01, alongside OpePrm_Per = 1 written above.
        modMesOpe = "01"

        pbar1.PerformStep()
        '===== Borra datos segun paquetes contratados ===============
        If Mid(modVecCom, 25, 1) <> "1" Then '*** CONTABILIDAD
            strOpe = "TRUNCATE TABLE OpeCon " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeCon,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeMco " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeMco,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpePco " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpePco,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeCco " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeCco,RESEED,0)"
            Borrar_Tabla_Iniciar()
            pbar1.PerformStep()
            strOpe = "TRUNCATE TABLE OpeCot " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeCot,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeMct " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeMct,RESEED,0)"
            Borrar_Tabla_Iniciar()
        End If

        pbar1.PerformStep()
        If Mid(modVecCom, 26, 1) <> "1" Then '*** OBRAS
            strOpe = "TRUNCATE TABLE OpeOco " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeOco,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeMoc " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeMoc,RESEED,0)"
            Borrar_Tabla_Iniciar()
        End If

        pbar1.PerformStep()
        If Mid(modVecCom, 27, 1) <> "1" Then '*** PROGRAMAS DE PAGO
            strOpe = "TRUNCATE TABLE OpePdp " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpePdp,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeMpp " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeMpp,RESEED,0)"
            Borrar_Tabla_Iniciar()
        End If

        pbar1.PerformStep()
        If Mid(modVecCom, 28, 1) <> "1" Then '*** PRENDARIO
            strOpe = "TRUNCATE TABLE OpePre " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpePre,RESEED,0)"
            Borrar_Tabla_Iniciar()
            strOpe = "TRUNCATE TABLE OpeMpr " '         ***  OK ***'
            strTabla = "DBCC CHECKIDENT(OpeMpr,RESEED,0)"
            Borrar_Tabla_Iniciar()
        End If

        '04Oct2018
        strOpe = "TRUNCATE TABLE OpeEnv " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(OpeEnv,RESEED,0)"
        Borrar_Tabla_Iniciar()

        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub

    ''' <summary>
    ''' Truncates the table in strOpe on the open cnnBDOpe; errors are reported by
    ''' Actualiza_DatosOpe and the close continues.
    ''' </summary>
    Private Sub Borrar_Tabla()
        Try
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Truncate followed by the reseed in strTabla. Both strOpe and strTabla must be set for the
    ''' same table before the call, or the reseed runs on the previous table.
    ''' </summary>
    Private Sub Borrar_Tabla_Iniciar()
        Try
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
            Inicializar_consecutivo()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Truncates and reseeds the nine *Seguridad tables in the copy, then records the close through
    ''' Registra_seguridad. Each table advances the bar twice, here and in Borrar_Seguridad, so the
    ''' twelve-step maximum fills before the end; PerformStep stops at Maximum.
    ''' </summary>
    Private Sub Proceso_BorrarSeguridad()

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE AnrSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(AnrSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE ComSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(ComSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE FacSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(FacSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE IarSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(IarSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE OrdSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(OrdSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE PdpSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(PdpSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE PreSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(PreSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE PruSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(PruSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()
        strOpe = "TRUNCATE TABLE InvSeguridad " '         ***  OK ***'
        strTabla = "DBCC CHECKIDENT(InvSeguridad,RESEED,0)"
        Borrar_Seguridad()
        pbar1.PerformStep()

        '*** Registra actualizacion por Cierre Anual en el archvio SegSeguridad a Operacion ****
        strTipo = "P"
        ' modAno already holds the new year here.
        strActividad = "Proceso automático contabilidad: Cierre anual. Se creó el " & modAno & "."
        Registra_seguridad()
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub
    ''' <summary>
    ''' Same as Borrar_Tabla_Iniciar, plus one progress step.
    ''' </summary>
    Private Sub Borrar_Seguridad()
        pbar1.PerformStep()
        Try
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_DatosOpe()
            Inicializar_consecutivo()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos on the open cnnBDSEG, sets bolCierreAnual from the result and sets
    ''' bolErrorCierre on failure.
    ''' </summary>
    Private Sub Actualiza_DatosSeg()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            bolErrorCierre = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Tries a connection to strBDNva and returns String.Empty on success or the error message on
    ''' failure; if cnnBDOpe is already open it returns String.Empty without trying. It overwrites
    ''' strCnnBD, the field Proceso_CierreAnual copies into strCnnBDnva.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", _
                                        Optional ByVal Password As String = "", _
                                        Optional ByVal DataSource As String = "") As String
        Dim exConection As Exception

        strCnnBD = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDNva & ";POOLING=FALSE"
        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = strCnnBD
                cnnBDOpe.Open()
                Return String.Empty
            Catch exConection
                Return exConection.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Executes strDatos on the caller's open cnnBDOpe. Success sets bolCierreAnual True even after
    ''' an earlier failure; failure also sets bolErrorCierre, which stays set.
    ''' </summary>
    Private Sub Actualiza_DatosOpe()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolCierreAnual = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolCierreAnual = False
            bolErrorCierre = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal: blank text gives an unquoted NULL; otherwise apostrophes
    ''' are doubled and the trimmed text is quoted. Example: " A'B " gives 'A''B', and the number 0
    ''' arrives as "0" and gives '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'permite convertir un nulo a string
        If strValor.Trim = "" Then Return "NULL"

        'duplica las apostrofes sencillas para permitir su almacenamiento de
        'lo contrario marcaria error en el SQL
        strValor = Replace(strValor, "'", "''")

        'encapsula el valor a almacenar con apostrofes sencillas
        Return "'" & strValor.Trim() & "'"
    End Function

    'Las siguientes rutinas indican que archivo se utilizara
    Private Sub Carga_ParametrosImagenes()
        ' Builds the four module logo paths from modPathImag.
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
    End Sub

    ''' <summary>
    ''' Resets the bar to 0 with step 1 and maximum intMax, so callers set intMax first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        pbar1.Visible = True
        pbar1.Minimum = 0
        pbar1.Maximum = intMax
        pbar1.Value = 0
        pbar1.Step = 1
    End Sub
    ''' <summary>
    ''' Shows the help form modally; any error is ignored.
    ''' </summary>
    Private Sub AyudaTodToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AyudaTodToolStripButton.Click
        Try
            Dim frmAyudaPro As New frmFac_ManInformacion
            frmAyudaPro.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

    '*** Actualiza Inventarios al dia y final en el nuevo ejercicio ***
    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        ' Button2 makes No the default answer.
        Respuesta = MessageBox.Show("Desea hacer el Cierre Anual?" & Chr(13) & _
                                    "Se recomienda tener un respaldo.", _
                                    "Confirmar proceso!", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        ' Yes runs the whole close. The button is disabled afterwards whatever the outcome, and
        ' mCieAnu carries the result: 1 with the form closed, or 0 with "Proceso abortado." shown.
        If Respuesta = MsgBoxResult.Yes Then
            bolCierreAnual = True
            ' Seven steps for the first phase; Borrar_InfoBD and the later phases resize the bar.
            intMax = 7
            Parametros_ProgressBar()
            Cursor.Current = Cursors.WaitCursor
            Proceso_CierreAnual()
            Cursor.Current = Cursors.Default
            IniciarToolStripButton.Enabled = False
            If bolCierreAnual = False Then
                lblFinProceso.Text = "Proceso abortado."
                mCieAnu = 0
            Else
                mCieAnu = 1 '*** Bandera para hacer que se salga del Sistema Manejador
                Me.Close()
            End If
            ' Runs on both paths, after Close on success.
            pbar1.Dispose()
        End If

    End Sub

End Class
