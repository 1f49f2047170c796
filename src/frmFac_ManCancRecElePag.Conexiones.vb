' Cancels an electronic payment receipt through the SF_ConectorWS stamping connector and supports
' the form around it. It enables menu items from a permission string, prepares the progress bar,
' stamps an image over every page of a PDF, loads an image into a dataset row, and reports whether
' the accounting database interface is usable. It also builds the per-year connection strings.
' These routines share form- and module-level fields rather than passing parameters.
' Asignar_ConexionAno must run before any connection string is used, and Carga_controles must run
' before Autoriza_Opciones.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Drawing
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports SF_ConectorWS_TypeLib
Imports System.Runtime.InteropServices
Imports System.Xml

Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills slots 1 to 3 of ctrlMenu, the same slots that Autoriza_Opciones indexes, so it must
    ''' run first.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIva
        ctrlMenu(2) = mnuAltAlm
        ctrlMenu(3) = mnuAltPrv
    End Sub

    ''' <summary>
    ''' Maps each menu slot to a character position in modOpciones: slot 1 reads position 8, slot 2
    ''' position 6 and slot 3 position 4. intJ and intAut are shared fields read by Autoriza_opcion.
    ''' If intMaxOpc is above 3, the extra slots fall through the Select Case and keep their current
    ''' state.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 8
                    Autoriza_opcion()
                Case 2
                    intAut = 6
                    Autoriza_opcion()
                Case 3
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub

    Private Sub Autoriza_opcion()
        ' Mid is 1-based. With modOpciones "00010101" and intAut 8 it returns "1", so the item is
        ' enabled. A position past the string's end returns "", which disables the item.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' intMax must be set before this call. Value starts at 0 and each step adds 1, up to intMax.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Public Shared Sub AddWatermarkImage(ByVal sourceFile As String, _
                                        ByVal outputFile As String, _
                                        ByVal watermarkImage As String)
        Dim currentPage As Integer = 0
        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim pagerect As iTextSharp.text.Rectangle = Nothing
        Dim stamper As iTextSharp.text.pdf.PdfStamper = Nothing
        Dim image As iTextSharp.text.Image = Nothing
        Dim pcb As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim outStream As FileStream = Nothing
        Try
            'open reader
            reader = New PdfReader(sourceFile)
            ' Only page 1's size, including rotation, is used to position the image on every page,
            ' so pages of other sizes get the same coordinates.
            pagerect = reader.GetPageSizeWithRotation(1)
            'get stamper
            outStream = New FileStream(outputFile, FileMode.Create)
            stamper = New PdfStamper(reader, outStream)
            image = iTextSharp.text.Image.GetInstance(watermarkImage)
            'adjust if the image is bigger than the pages
            Dim x As Single
            Dim y As Single
            ' ScaleToFit keeps the aspect ratio. On a 612x792 page, a 1000x500 image scales to
            ' 612x306, so x = 0 and y = (792-306)/2 = 243. A 300x200 image is not scaled and lands
            ' at x = 156, y = 296, centred.
            If (image.Width > pagerect.Width OrElse _
                    image.Height > pagerect.Height) Then
                image.ScaleToFit(pagerect.Width, pagerect.Height)
                x = ((pagerect.Width - image.ScaledWidth) / 2)
                y = ((pagerect.Height - image.ScaledHeight) / 2)
            Else
                x = ((pagerect.Width - image.Width) / 2)
                y = ((pagerect.Height - image.Height) / 2)
            End If
            image.SetAbsolutePosition(x, y)
            currentPage = reader.NumberOfPages
            For i = 1 To currentPage
                ' Over-content is drawn on top of the page's existing content, so the image covers
                ' it rather than sitting behind it.
                pcb = stamper.GetOverContent(i)
                pcb.AddImage(image)
            Next
            ' Closing the stamper writes the output PDF. The Finally block closes the stream and
            ' reader again on both success and failure.
            stamper.Close()
            reader.Close()
        Catch ex As Exception
            Throw ex
        Finally
            If outStream IsNot Nothing Then outStream.Close()
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Takes the first row of tabCdxIns as dr1 and stores the raw bytes of the QR image file in its
    ''' aJpg column. If the table has no row, the error is swallowed and dr1 keeps its previous
    ''' value.
    ''' </summary>
    Private Sub Cargar_Imagen()
        cnnBDOpeImg.ConnectionString = modstrcnnBDOpe
        cnnBDOpeImg.Open()
        Try
            dr1 = dasCdxIns.Tables("tabCdxIns").Rows(0)
        Catch ex As Exception

        End Try



        Try
            ' When the QR image file is missing, a fixed default image path is used instead.
            If File.Exists(modPathBmp & modQrCodeBmp) Then
                fs = New FileStream(modPathBmp & modQrCodeBmp, FileMode.Open)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
            End If

            br = New BinaryReader(fs)
            'store image
            Dim imgData As Byte() = New Byte(fs.Length) {}
            ' Reads the whole file in one call, so the column gets exactly fs.Length bytes.
            imgData = br.ReadBytes(CInt(Fix(fs.Length)))
            'use image data
            dr1("aJpg") = imgData
        Catch ex As Exception
            ' Any read or assignment error is only shown to the user. The reader and stream are
            ' still closed in Finally.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If br IsNot Nothing Then br.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try

        cnnBDOpeImg.Close()
        cnnBDOpeImg.Dispose()
    End Sub

    ''' <summary>
    ''' Trims the provider credentials before use. The cancellation is sent only when a UUID exists;
    ''' otherwise strMsgTim explains that the receipt was never stamped.
    ''' </summary>
    Private Sub SolucionFactible()

        CertificadoPac = mUsuPac.Trim
        ClaveCertPac = mPswPac.Trim
        If mUuid <> "" Then
            CancelarSf() 'cfdi/33/cancelar/
        Else
            strMsgTim = "Este Recibo electrónico de pago no fué timbrado."
        End If

    End Sub

    ''' <summary>
    ''' Builds the cancellation key from the UUID and the first two characters of the chosen
    ''' relation type. For example, item 0 "01 ..." gives "UUID|01|UUIDREL"; any other item omits
    ''' the related UUID. Sets bolTimbrar only on success and returns the raw response with the
    ''' wrapper tags stripped.
    ''' </summary>
    Function CancelarSf()
        bolTimbrar = False
        Dim Timbrar As SF_ConectorWS_TypeLib.Timbrar

        Dim vrResultado As String
        Dim docResultado As XmlDocument

        Timbrar = New SF_ConectorWS_TypeLib.Timbrar

        docResultado = New XmlDocument
        mUuid = mUuid.ToString

        strTipRel = Mid(cmbTipRel.SelectedItem, 1, 2)
        If cmbTipRel.SelectedIndex = 0 Then
            strUuid = mUuid & "|" & strTipRel & "|" & mUuidRel
        Else
            strUuid = mUuid & "|" & strTipRel
        End If

        vrResultado = Timbrar.cancelar(CertificadoPac, ClaveCertPac, mFeRutCer, mFeRutSel, mFeSelPsw, strUuid, mStaFac)

        ' Once the wrapper tags are removed, the remaining text must still be well-formed XML. If
        ' it is not, LoadXml throws and the outer Catch puts the parser message in strMsgTim.
        vrResultado = vrResultado.Replace("<CFDIResultadoCancelacion>", "").Replace("</CFDIResultadoCancelacion>", "")
        Try
            docResultado.LoadXml(vrResultado)

            Try
                ' Success requires both of the first two status elements to be "200". If fewer
                ' than two exist, the missing item is Nothing, InnerText throws, and the inner
                ' Catch stores that message instead.
                If docResultado.GetElementsByTagName("status")(0).InnerText = "200" AndAlso docResultado.GetElementsByTagName("status")(1).InnerText = "200" Then
                    bolTimbrar = True
                End If
                ' The two mensaje texts are joined with two spaces, whether or not the
                ' cancellation succeeded.
                strMsgTim = docResultado.GetElementsByTagName("mensaje")(0).InnerText & "  " & docResultado.GetElementsByTagName("mensaje")(1).InnerText
            Catch exx As Exception   ' No se timbro!!!

                strMsgTim = exx.Message.ToString
            End Try

        Catch ex As Exception   'Verifica que el Docuemnto XML sea válido
            strMsgTim = ex.Message.ToString
        End Try
        Return vrResultado
    End Function


    ''' <summary>
    ''' Applies three checks in order, with later ones overriding earlier ones. A failed connection
    ''' test inactivates everything. An audited month blocks movements (staCnx and modIntCnx) but
    ''' leaves mIntCnt at 1. A "0" at position 10 of modVecCom forces all three flags to 0.
    ''' modStaCnx receives the final staCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            Leer_ParametrosCnt()
            ' modMesOpe selects the month's flag. For example, month 3 with modVecAud "001..."
            ' reads "1", so the month is audited. modVecAud is only refreshed when
            ' Leer_ParametrosCnt finds a row; otherwise its earlier value is used.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                    "Si hay conexión a la Base de Datos, " & Chr(13) _
                    & "pero no se permiten movimientos porque" & Chr(13) _
                    & "el mes contable está auditado.")
                staCnx = "0"
                modIntCnx = 0
            End If
        End If

        If Mid(modVecCom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                "La conexión a la Base de Datos está " & Chr(13) & _
                "inactivada en forma manual." & Chr(13) & _
                "Opción en parámetros.")
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
        End If

        modStaCnx = staCnx

    End Sub

    ''' <summary>
    ''' Reads the CntPrm row whose key is strClaveCnt, with Nothing sent as "", and copies its third
    ''' column into modVecAud. dapCnt is given the same query, but only the reader executes. Errors
    ''' are shown to the user, and the connection is closed and disposed in Finally.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()

        Try        'Lee la tabla de parámetros del sistema 
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm" & _
                     " WHERE CntPrm_Cve = @CntPrm_Cve"
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@CntPrm_Cve", If(strClaveCnt, ""))
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand.Parameters.AddWithValue("@CntPrm_Cve", If(strClaveCnt, ""))
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows AndAlso darCnt.Read Then
                Try
                    modVecAud = darCnt.GetString(2)

                    bolExisteRegistro = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cmdCnt IsNot Nothing Then cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns "" when the connection opens, or the error text when it does not. The Finally block
    ''' runs after Return, so the connection ends closed. If the connection is already open, it
    ''' returns "" without testing.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ("")
            Catch ex As Exception
                Return (ex.Message)
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Each database name except BDPol combines a fixed prefix, modClaveLicencia and modAno, so
    ''' switching the year points every one of them at a different catalog. Pooling is disabled, so
    ''' each Open makes a new physical connection.
    ''' </summary>
    Private Sub Asignar_ConexionAno()
        'Clave de Base de datos
        modstrBDPol = "BDPol"
        modstrcnnBDPol = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPol & ";POOLING=FALSE"

        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        modstrBDCxc = "BDCxc_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCxc = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxc & ";POOLING=FALSE"

        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"


    End Sub

End Class
