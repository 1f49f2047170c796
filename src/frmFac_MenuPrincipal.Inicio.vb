Imports System.Data.SqlClient

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs startup as a chain of gates. Failing the security database test, the login, the year
    ''' choice or the operating database test ends the program with End, so later steps can assume
    ''' each earlier one succeeded.
    ''' </summary>
    Private Sub frmFac_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connections are created without connection strings. Each one gets its string just
        ' before it is opened, as cnnBDAut does further down.
        cnnBDSEG = New SqlConnection : cnnBDOpe = New SqlConnection : cnnBDOpePrm = New SqlConnection : cnnBDOpeCiu = New SqlConnection
        cnnBDOpeCdx = New SqlConnection : cnnBDOpeSat = New SqlConnection : cnnBDPdv = New SqlConnection : cnnBDCnt = New SqlConnection
        cnnBDCxc = New SqlConnection : cnnBDBan = New SqlConnection : cnnBDAut = New SqlConnection
        dapOpe = New SqlDataAdapter : dapCnt = New SqlDataAdapter : dapCiudades = New SqlDataAdapter : dapCdx = New SqlDataAdapter
        dapVersion = New SqlDataAdapter : dapBco = New SqlDataAdapter : dapBan = New SqlDataAdapter : dapBanSat = New SqlDataAdapter
        dapLic = New SqlDataAdapter : dapPdv = New SqlDataAdapter : dapParametros = New SqlDataAdapter
        cmdDatos = New SqlCommand : cmdOpe = New SqlCommand : cmdCnt = New SqlCommand : cmdCiudades = New SqlCommand
        cmdVersion = New SqlCommand : cmdBan = New SqlCommand : cmdBanSat = New SqlCommand : cmdLic = New SqlCommand
        cmdPdv = New SqlCommand : cmdParametros = New SqlCommand : cmdNvaTab = New SqlCommand
        FuncCls = New EncDecMD5
        claLic = New claseLicenciamiento
        claLicMacAdr = New claseMacAdr
        claLicMacAdrVista = New claseMacAdrVista
        claManUsu = New claseManualUsuario

        'Rutas, sistema y claves de los registros de parámetros
        strPF = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        strDirSie = modPathDirSie
        strDirUti = modPathDirUti & "\"
        strVerSO = Environment.OSVersion.Version.Major.ToString
        strSis = modSistema
        intMaxOpc = 66
        strClaveAnos = "0001"
        strClaveCnt = "0001"
        ' Four "0" characters, so the value starts as "0000".
        mVecCnx = StrDup(4, "0")
        intSegundos = 60
        intIr = 1
        Carga_ParametrosImagenes()

        'Licencias
        Leer_LicenciaTemporal()
        Leer_Licencia_SSkey()
        Leer_SsDat()
        Define_conexion()
        Leer_mLicPc()
        ' Any failure here is swallowed. If the connection or the status read fails, Verificar_Uso
        ' is skipped without a message and startup continues. Finally closes cnnBDAut either way.
        Try
            cnnBDAut.ConnectionString = "Data Source=" & mSvr & ";User ID=" & modSa & ";Password=" & mPswLic & ";Initial Catalog=BDAut;POOLING=FALSE"
            cnnBDAut.Open()
            Leer_StatusActivo()
            Verificar_Uso()
        Catch ex As Exception
        Finally
            cnnBDAut.Close()
        End Try

        'Conexión a la base de seguridad
        frmMsgConecSql = New frmFac_MsgConecSql
        frmMsgConecSql.Show("Conectando a " & modstrBDSEG & "...")
        strCnx = PruebaConexion_BDSeg()
        frmMsgConecSql.Close()
        ' A non-empty result from the test ends the program without showing it, unlike the
        ' operating database test below, which displays the message first.
        If strCnx <> "" Then End

        'Usuario: el del día en User.dat o el que entra en frmFac_Acceso
        Verifica_Usr()
        ' A value of 1 skips the access dialog. Otherwise the dialog must set modAccesoAutorizado,
        ' and Actualiza_Usr runs only after such a fresh login.
        If intUsr = 1 Then
            modAccesoAutorizado = True
        Else
            frmAcceso = New frmFac_Acceso
            frmAcceso.ShowDialog()
            frmAcceso.Dispose()
            If modAccesoAutorizado = False Then End
            Actualiza_Usr()
        End If
        strUsuarioSistema = modClaveUsuarioAcceso

        'Año de operación
        Leer_VectorAnos()
        frmAnoOperacion = New frmFac_AnoOperacion
        frmAnoOperacion.ShowDialog()
        frmAnoOperacion.Dispose()
        ' The year must be chosen before Asignar_Rutas, because modAno becomes part of the Cfd,
        ' Pdf, CfdRe and PdfRe folder paths.
        If modAno = "" Then End

        frmMsgConecSql = New frmFac_MsgConecSql
        frmMsgConecSql.Show("Conectando a " & modstrBDOpe & "...")
        strCnx = PruebaConexion_BDOpe()
        frmMsgConecSql.Close()
        If strCnx <> "" Then
            MessageBox.Show("No puede abrir la Base de Datos " & vbCr & modstrBDOpe & vbCr & strCnx, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

        'Opciones del usuario
        Leer_Opciones()
        Autoriza_Opciones()

        'Carpetas, versión de la base y parámetros
        Validar_CarpetaDocTrf()
        Asignar_Rutas()
        ' Mid$(CurDir(), 1, 2) keeps the drive letter and colon, e.g. a current folder "C:\Work"
        ' gives "C:\SierraDocs\SocMerc.txt".
        If System.IO.File.Exists(Mid$(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt") = False Then Crear_SocMerc()
        ' In this single-line If, all three statements run only when modNombreEmpresa is
        ' non-empty.
        If modNombreEmpresa <> "" Then strNombreEmpresa = modNombreEmpresa : Asignar_NomEmpXml() : mNomEmpXml = strNomEmpXml.TrimEnd
        Verifica_FactDup()
        Verifica_Version()
        Carga_Combos()
        ' Leer_Parametros sets SelectedIndex on cmbRegFis, cmbForPag, cmbMetPag and cmbUsoCfdi,
        ' falling back to index 0. Those combos must already hold items here, or the parameter
        ' load stops partway.
        Leer_Parametros()
        Conexion_a_Contabilidad()
        Conexion_a_Cxc()
        Nombre_Mes()
        Calcular_UltDia()
        lblNomMes.Text = modNomMes

        ' Panels 4 and 5 are not set here.
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(6).Text = modLicPc
        sbaPrincipal.Visible = True
        ' Timer2 starts only after every earlier step has completed.
        Timer2.Enabled = True
    End Sub

    ''' <summary>Folders of the electronic documents under SierraDocs, as frmFac_ManCancFac's Reasignar_PathPdf builds them; the QR bitmap in the BitMaps folder Validar_CarpetaDocTrf makes.</summary>
    Private Sub Asignar_Rutas()
        ' Any modCnx other than 0, 1 or 2 leaves strPath with its earlier value. With modCnx 1 and
        ' modNomSvrSql "SRV", strPath becomes "\\SRV\c\SierraDocs\".
        Select Case modCnx
            Case 0, 2
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\"
            Case 1
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\"
        End Select
        mPathDocTrf = strPath & "DocTrf\"
        ' With strPath "C:\SierraDocs\", the Cfd folder is "C:\SierraDocs\FE\Ventas\Cfd\" followed
        ' by the year and a backslash.
        mPathCfd = strPath & "FE\Ventas\Cfd\" & modAno & "\"
        mPathPdf = strPath & "FE\Ventas\Pdf\" & modAno & "\"
        mPathCfdRe = (strPath & "FE\Ventas\CfdRe\" & modAno & "\").Replace("\", IO.Path.DirectorySeparatorChar) ' the receipt's QR image is saved through GDI+ too
        mPathPdfRe = strPath & "FE\Ventas\PdfRe\" & modAno & "\"
        mPathImce = strPath & "FE\Imce\"
        mPathCer = strPath & "FE\Cer\"
        modPathBmp = (strPath & "BitMaps\").Replace("\", IO.Path.DirectorySeparatorChar) ' the QR image is saved through GDI+, which takes the system's separator
        ' DocTrf itself is not listed, but CreateDirectory also makes missing parent folders, so
        ' creating Receptor creates DocTrf as well. Each failure is ignored, so one bad path does
        ' not stop the rest. modPathBmp is not created here.
        For Each strRuta As String In {mPathCfd, mPathPdf, mPathCfdRe, mPathPdfRe, mPathImce, mPathCer, mPathDocTrf & "Receptor"}
            Try
                System.IO.Directory.CreateDirectory(strRuta)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The lengths are compared in reverse to sort longest first. For x " SA DE CV" (8 trimmed) and
    ''' y " SA" (2), 2.CompareTo(8) is -1, so x sorts ahead of y.
    ''' </summary>
    Private Function comparar(ByVal x As String, ByVal y As String) As Integer
        ' Los sufijos más largos se prueban primero: " SA DE CV" antes que " SA".
        Return Len(y.Trim).CompareTo(Len(x.Trim))
    End Function

End Class
