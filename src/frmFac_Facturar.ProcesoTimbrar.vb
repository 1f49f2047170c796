' Builds, signs and stamps a version 4.0 CFDI XML invoice through a stamping service, makes up to
' five stamping attempts, and logs the attempts. Timbrar40 puts certificate, XSLT and schema paths
' into shared fields, then calls creation, whitespace removal and signing in that order. It stamps
' only when signing leaves bolTimbrar True. TimbraCFDI40 and Proceso_Timbrar share intStatus and
' bolTimbrar. Asignar_strTim stores each failed attempt's status in strVecTim, which
' Grabar_ErrLog2 appends to a log with the folio and UUID.
#Region " IMPORTS Y CONSTANTES "

Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates

Imports SF_ConectorWS_TypeLib
Imports SrvInst.InstSrv
Imports dllActualizaBDCnt.ActualizaBDCnt
Imports dllActualizaBDOpe.ActualizaBDOpe
Imports dllActualizaBDCxc.ActualizaBDCxc
Imports dllActualizaSsDat.ActualizaSiDat
Imports dllActualizaSsKey.ActualizaSiKey
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing
Imports ZXing
Imports ZXing.QrCode
Imports System.Drawing.Imaging
Imports System.Security.Cryptography

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form


#End Region


#Region " TIMBRADO 4.0 XML "
    Private Sub Timbrar40()

        CertificadoPac = mUsuPac.Trim
        ClaveCertPac = mPswPac.Trim
        ' The signing certificate is taken as the .pfx next to the .cer path, since Replace
        ' changes every ".cer" in the path.
        certificadoSello = Replace(mFeRutCer, ".cer", ".pfx")
        claveCertSello = mFeSelPsw
        xsltCadenaoriginal = strPF + strDirSie + strDirCfdi + "40\cadenaoriginal_4_0.xslt"

        esquemaCFDv4 = strPF + strDirSie + strDirCfdi + "40\cfdv40.xsd"
        cfdiBase = strPF + strDirSie + strDirCfdi + "40\cfdi-base40.xml"

        bolTimbrar = False
        strMsgTim = ""
        strMsgError = ""
        If IsConnectionAvailable() Then
            CFDICompleto = New System.Xml.XmlDocument
            ' strErr records the stage reached: 01 for no connection, then 02 to 05 for create,
            ' strip, sign and stamp.
            strErr = "02"
            CreaCFDI40_XMLWriter()

            strErr = "03"
            remueveBlancos40()

            strErr = "04"
            FirmaCFDI40()

            If bolTimbrar Then
                strErr = "05"
                ' Nineteen blanks hold five three-digit status slots separated by single spaces
                ' (5×3 + 4 = 19).
                strVecTim = StrDup(19, " ")
                intTim = 1
                TimbraCFDI40()
                ' Each failed attempt writes its status into the slot for intTim before the next
                ' try, and a success at any attempt ends the chain.
                If Not bolTimbrar Then
                    Asignar_strTim()

                    intTim = 2 : Proceso_Timbrar()
                    If Not bolTimbrar Then
                        Asignar_strTim()

                        intTim = 3 : Proceso_Timbrar()
                        If Not bolTimbrar Then
                            Asignar_strTim()

                            intTim = 4 : Proceso_Timbrar()
                            If Not bolTimbrar Then
                                Asignar_strTim()

                                intTim = 5 : Proceso_Timbrar()
                                If Not bolTimbrar Then
                                    Asignar_strTim()
                                    ' Zero marks that all five attempts failed.
                                    intTim = 0
                                End If
                            End If
                        End If
                    End If
                End If
                ' The log is skipped only when the first attempt succeeded.
                If Not (bolTimbrar And intTim = 1) Then Grabar_ErrLog2()
            End If
        Else
            strErr = "01"
            strMsgTim = "No hay conexión.  Falla de internet"
            Grabar_ErrLog()
        End If
    End Sub
#End Region

#Region "Bitacora"

    Private Sub Grabar_ErrLog2()

        Dim StreamW As StreamWriter
        ' Mid(CurDir, 1, 2) keeps the drive, for example "C:", and the header is written only when
        ' the log is new.
        If Not File.Exists(Mid(CurDir, 1, 2) + "\SierraDocs\Bitacora_FacDup.log") Then
            strLinea = "   Fecha       Hora    S  T  Factura " + _
                            "  Status de timbrado                 UUID"
            Try
                StreamW = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) + "\SierraDocs\Bitacora_FacDup.log", True)
                StreamW.WriteLine(strLinea, False)
                StreamW.Close()
            Catch exc As Exception

            End Try
        End If
        strLinea = intTim.ToString + "  M  " + _
                        strFolio + "  " + _
                        strVecTim + "  " + _
                        mUuid
        Try
            StreamW = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) + "\SierraDocs\Bitacora_FacDup.log", True)
            StreamW.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper + _
                              strLinea, False)
            StreamW.Close()
        Catch exc As Exception

        End Try
    End Sub
#End Region


#Region "Utilerias"


    Private Sub Asignar_strTim()

        Try
            ' Pads the status to three digits, for example 5 becomes "005". A status longer than
            ' three digits makes StrDup throw, which gives "000".
            strTim = StrDup(3 - Len(intStatus.ToString), "0") + intStatus.ToString
        Catch ex As Exception
            strTim = "000"
        End Try
        ' Slot start is 4×(intTim−1)+1, so attempt 3 writes at position 9.
        Mid$(strVecTim, 4 * (intTim - 1) + 1, 3) = strTim
    End Sub


    Private Sub Proceso_Timbrar()

        ' Statuses 200 and 307 get no retry. Any other status waits two seconds and tries again.
        If Not (intStatus = 200 Or intStatus = 307) Then
            System.Threading.Thread.Sleep(2000)
            TimbraCFDI40()
        End If
    End Sub

#End Region

End Class
