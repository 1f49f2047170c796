' Builds the pipe-delimited text for an invoice, signs it and loads an image into each line-item
' row, all through fields shared across the form. AsignarCampos_FacElec drives the signing path.
' It strips the issuer and client RFCs of separators and cuts them to 13 characters. Then, if the
' flag characters in modVecFac allow, it calls Crear_CadenaOriginal to fill mFeCadOri, passes that
' string to Cifrar to get mFeSelDig, and finally calls Crear_Xml. Cargar_Imagen and Alta_Registro
' are separate steps that read or write the same shared fields and the rows behind davCdxIns.
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

#Region "Imagen de cada instalacion"

    ''' <summary>
    ''' Pairs each index of the davCdxIns view with the same row index of table tabCdxIns and stores
    ''' one image file's bytes in that row's aJpg column. The path does not depend on the row, so
    ''' every row gets the same bytes.
    ''' </summary>
    Private Sub Cargar_Imagen()

        cnnBDOpeImg.ConnectionString = modstrcnnBDOpe
        cnnBDOpeImg.Open()

        For intI = 0 To davCdxIns.Count - 1
            Try
                dr1 = dasCdxIns.Tables("tabCdxIns").Rows(intI)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try

            Try
                ' Falls back to a fixed PNG path when the configured file is absent. If neither
                ' file can be opened, the error is shown and that row's image is left unchanged.
                If File.Exists(modPathBmp & modQrCodeBmp) Then
                    fs = New FileStream(modPathBmp & modQrCodeBmp, FileMode.Open)
                Else
                    fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
                End If

                br = New BinaryReader(fs)
                Dim imageArray() As Byte
                ReDim imageArray(CType(fs.Length, Integer))
                ' ReadBytes returns its own array, sized to the bytes actually read, and that
                ' array replaces the one allocated on the previous line.
                imageArray = br.ReadBytes(Convert.ToInt32(fs.Length))
                dr1("aJpg") = imageArray
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                ' Closing here, even after an error, keeps the next iteration from failing because
                ' the file is still open.
                If br IsNot Nothing Then br.Close()
                If fs IsNot Nothing Then fs.Close()
            End Try
        Next
        cnnBDOpeImg.Close()
        cnnBDOpeImg.Dispose()
    End Sub

#End Region
#Region "Altas de registros: ALTASREG.txt"

    ''' <summary>
    ''' Builds one record that starts with "|" and puts a "|" after every field, writes it to file
    ''' number 1 with Print, then ends the line with PrintLine. The caller must already have file 1
    ''' open. Errors from Print are shown; any other error is ignored silently.
    ''' </summary>
    Private Sub Alta_Registro()
        strLinea = ""
        Try
            'Se graba el registro del cliente
            strLinea += "|" & strRfc & "|"  'rfc 13 p.m. (1-13)
            strLinea += strSer & "|"        'serie (9-17) (A-Za-Z0-9?)
            strLinea += strNumFol & "|"     'folio (10-21)
            strLinea += strNumApr & "|"     'número y año d y año aprobación y serie (1-17)
            strLinea += strFecExp & "|"     'fecha expedición (22-31)
            ' The "###.00" format always gives two decimals and no thousands separator, and leaves
            ' out a leading zero: 0.5 becomes ".50" and 1234.5 becomes "1234.50".
            strLinea += Format(decImp, "###.00") & "|"  'monto de impuesto (37-43)
            strLinea += Format(decIva, "###.00") & "|"  'monto de iva (36-42)
            strLinea += strSta & "|"        'status (ACTIVO, CANCELADO).
            strLinea += strIet & "|"        'iet - Inversión extrajera total
            strLinea += strPedImp & "|"     'número de pedimento de importación
            strLinea += strFecImp & "|"     'fecha de apertura del pedimento impo
            strLinea += strAduImp & "|"     'aduana del pedimento de importación
            Try
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)
        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region "Variables para generar Comprobante Fiscal"

    ''' <summary>
    ''' Reads the invoice and provider text, then prepares and signs only when character 56 of
    ''' modVecFac is "1".
    ''' </summary>
    Private Sub AsignarCampos_FacElec()
        'Este proceso es para la factura ELECTRÓNICA
        mFac = txtFac.Text.Trim
        mCli = lblPrv.Text.Trim

        'Factura electrónica
        If Mid(modVecFac, 56, 1) = "1" Then
            modRfcX = modRfc
            Try
                'Recuperar los valores para imprimir y sea mas facil la salida del reporte
                modRfcX = Replace(modRfcX, "  ", "")
                ' Together these calls remove spaces, dashes, dots, commas and apostrophes. For
                ' example, "ABC-123 456.X" becomes "ABC123456X", and the next block keeps at most
                ' the first 13 characters.
                modRfcX = Replace(modRfcX, " ", "")
                modRfcX = Replace(modRfcX, "-", "")
                modRfcX = Replace(modRfcX, ".", "")
                modRfcX = Replace(modRfcX, ",", "")
                modRfcX = Replace(modRfcX, "'", "")
            Catch ex As Exception
            End Try
            Try
                If Len(modRfcX.Trim) > 13 Then
                    modRfcX = Mid(modRfcX, 1, 13)
                End If
            Catch ex As Exception
            End Try
            mCliRfcX = mCliRfc
            Try
                'Recuperar los valores para imprimir y sea mas facil la salida del reporte
                mCliRfcX = Replace(mCliRfcX, "  ", "")
                mCliRfcX = Replace(mCliRfcX, " ", "")
                mCliRfcX = Replace(mCliRfcX, "-", "")
                mCliRfcX = Replace(mCliRfcX, ".", "")
                mCliRfcX = Replace(mCliRfcX, ",", "")
                mCliRfcX = Replace(mCliRfcX, "'", "")
            Catch ex As Exception
            End Try
            Try
                If Len(mCliRfcX.Trim) > 13 Then
                    mCliRfcX = Mid(mCliRfcX, 1, 13)
                End If
            Catch ex As Exception
            End Try
            ' When character 64 is "1", the method stops after cleaning the RFCs. mFeCadOri and
            ' mFeSelDig then keep whatever values they already had.
            If Mid(modVecFac, 64, 1) = "1" Then
                Exit Sub
            End If
            'Standar XML
            Crear_CadenaOriginal()
            ' An empty string means Crear_CadenaOriginal failed, so neither the signature nor the
            ' XML is produced.
            If Len(mFeCadOri) = 0 Then
                Exit Sub
            End If
            ' The seal is computed from the key path, the password wrapped in a StringBuilder and
            ' the original string. Crear_Xml runs only after mFeSelDig is set.
            mFeSelDig = LorvaTo.CFD.CryptoCFD.Cifrar(mFeRutSel, New StringBuilder(mFeSelPsw), mFeCadOri)
            Crear_Xml()
        Else
            mFeSelDig = ""
            mFeCadOri = ""
        End If

    End Sub

    Private Sub Crear_CadenaOriginal()
        Eliminar_BlancosIntermedios()
        ' CInt drops leading zeros, so "00123" becomes "123". This line is outside the Try, so
        ' non-numeric text raises an error to the caller.
        mFeFol = CStr(CInt(txtFac.Text))
        strLinea = ""
        Try
            strLinea += "||"
            strLinea += "2.0|"
            If Len(mFeSer) > 0 Then
                strLinea = strLinea & mFeSer.Trim & "|"
            End If
            strLinea = strLinea & mFeFol & "|"
            strLinea = strLinea & mFeFecDoc & "|"
            strLinea = strLinea & mFeNumApr & "|"
            strLinea = strLinea & mFeAnoApr & "|"
            strLinea += "ingreso|"
            strLinea += "PAGO EN UNA SOLA EXHIBICION|"
            strLinea = strLinea & Format(decTotSub, "###.00") & "|"
            strLinea = strLinea & Format(decTotTot, "###.00") & "|"
            strLinea = strLinea & modRfcX & "|"
            strLinea = strLinea & modNombreEmpresa & "|"
            strLinea = strLinea & modDom & "|"
            If Len(modNum) > 0 Then
                strLinea = strLinea & modNum & "|"
            End If
            If Len(modCol) > 0 Then
                strLinea = strLinea & modCol & "|"
            End If
            If Len(modCiu) > 0 Then
                strLinea = strLinea & modCiu & "|"
            End If
            strLinea = strLinea & modMun & "|"
            strLinea = strLinea & modEdo & "|"
            strLinea = strLinea & modPai & "|"
            strLinea = strLinea & modCodPos & "|"
            strLinea = strLinea & mCliRfcX & "|"
            If Len(mCliNom) > 0 Then
                strLinea = strLinea & mCliNom & "|"
            End If
            If Len(mCliDom) > 0 Then
                strLinea = strLinea & mCliDom & "|"
            End If
            If Len(mCliNum) > 0 Then
                strLinea = strLinea & mCliNum & "|"
            End If
            If Len(mCliCol) > 0 Then
                strLinea = strLinea & mCliCol & "|"
            End If
            If Len(mCliCiu) > 0 Then
                strLinea = strLinea & mCliCiu & "|"
            End If
            If Len(mCliMun) > 0 Then
                strLinea = strLinea & mCliMun & "|"
            End If
            If Len(mCliEdo) > 0 Then
                strLinea = strLinea & mCliEdo & "|"
            End If
            strLinea = strLinea & mCliPai & "|"
            If Len(mCliCp) > 0 Then
                strLinea = strLinea & mCliCp & "|"
            End If
            For intJ = 0 To davCdxIns.Count - 1
                ' Moves the grid's current row to each index and reads the view at that index.
                ' Ped, Fec and Adu are filled by the same index, so they need at least as many
                ' slots as there are items.
                grdCdx.CurrentRowIndex = intJ
                strIns = davCdxIns(grdCdx.CurrentRowIndex)("aIns").Trim
                strTxt = davCdxIns(grdCdx.CurrentRowIndex)("aTxt").Trim
                Try
                    Ped(intJ) = davCdxIns(grdCdx.CurrentRowIndex)("aIPed").Trim
                Catch ex As Exception
                    Ped(intJ) = ""
                End Try
                ' Sustituir_Blancos takes its input from strSpa and returns the result in strR,
                ' which is why the description goes through these two fields.
                strSpa = strTxt.Trim
                Sustituir_Blancos()
                strTxt = strR.Trim
                decCan = CDec(davCdxIns(grdCdx.CurrentRowIndex)("aCan"))
                strUni = davCdxIns(grdCdx.CurrentRowIndex)("aUco").Trim
                decUni = CDec(davCdxIns(grdCdx.CurrentRowIndex)("aUni"))
                decExt = CDec(davCdxIns(grdCdx.CurrentRowIndex)("aExt"))
                strTiv = davCdxIns(grdCdx.CurrentRowIndex)("aTiv").Trim
                strLinea = strLinea & Format(decCan, "###.00") & "|"
                If Len(strUni) > 0 Then
                    strLinea = strLinea & strUni & "|"
                End If
                strLinea = strLinea & strIns & " " & strTxt & "|"
                strLinea = strLinea & Format(decUni, "###.00") & "|"
                strLinea = strLinea & Format(decExt, "###.00") & "|"
                ' Adds the import entry, its date and customs office only when the item has an
                ' entry number. A missing date or office column becomes an empty field here
                ' instead of being left out.
                If Len(Ped(intJ)) > 0 AndAlso Len(Ped(intJ)) > 0 Then
                    Try
                        Fec(intJ) = davCdxIns(grdCdx.CurrentRowIndex)("aIFec").Trim
                    Catch ex As Exception
                        Fec(intJ) = ""
                    End Try
                    Try
                        Adu(intJ) = davCdxIns(grdCdx.CurrentRowIndex)("aIAdu").Trim
                    Catch ex As Exception
                        Adu(intJ) = ""
                    End Try
                    strLinea = strLinea & Ped(intJ) & "|"
                    strLinea = strLinea & Fec(intJ) & "|"
                    strLinea = strLinea & Adu(intJ) & "|"
                End If
            Next
            ' Writes the tax block: the label, the rate in decPiv, the IVA amount, and decTotIva a
            ' second time as the total transferred tax.
            strLinea += "IVA|"
            strLinea = strLinea & Format(decPiv, "###.00") & "|"
            strLinea = strLinea & Format(decTotIva, "###.00") & "|"
            strLinea = strLinea & Format(decTotIva, "###.00") & "|"
            strLinea += "|"
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' Clearing both values makes AsignarCampos_FacElec skip signing and XML creation.
            mFeCadOri = ""
            mFeSelDig = ""
            Exit Sub
        End Try
        mFeCadOri = strLinea
    End Sub

#End Region
End Class
