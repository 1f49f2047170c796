' Builds a monthly list of cancelled invoices, writes it to a text file and renders a QR code
' image to disk. Carga_Vista_FacCanc copies each row of the "tabCanc" table into the view davInf,
' replacing unreadable fields with defaults, and binds davInf to the grid grdInf. Crear_ArchivoTxt
' then walks davInf through that grid, loads each row into form-level variables and calls
' Alta_Registro while file number 1 is open. Those shared variables carry every row's values from
' the loop to Alta_Registro. Crear_QrImage is independent and overwrites one PNG at modPathBmp &
' modQrCodeBmp.
Imports System.Data
Imports System.Drawing.Imaging
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports ZXing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html


Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The loop count comes from the view davCanc, but rows are read by position from the table
    ''' behind it, so both are expected to hold the same rows in the same order.
    ''' </summary>
    Private Sub Carga_Vista_FacCanc()

        If davCanc.Count > 0 Then

            For intI = 0 To davCanc.Count - 1

                ' If the row itself cannot be read, this outer Catch skips it without a message
                ' and the loop moves on.
                Try

                    dr2 = dasCanc.Tables("tabCanc").Rows(intI)

                    Try
                        ' Each field has its own Try, so a missing column or a DBNull value
                        ' (calling Trim on it throws) gives an empty string instead of losing the
                        ' whole row.
                        strNumCli = dr2.Item("aCli").Trim
                    Catch ex As Exception
                        strNumCli = ""
                    End Try


                    Try
                        strRfc = dr2.Item("aRfc").Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try

                    Try
                        strNomCli = dr2.Item("aNom").Trim
                    Catch ex As Exception
                        strNomCli = ""
                    End Try

                    Try
                        strSer = dr2.Item("aSer").Trim
                    Catch ex As Exception
                        strSer = ""
                    End Try

                    Try
                        strNumFol = dr2.Item("aFol").Trim
                    Catch ex As Exception
                        strNumFol = ""
                    End Try

                    Try
                        datFecDoc = dr2.Item("aFecDoc")
                    Catch ex As Exception
                        ' A missing or non-date value falls back to today's date, so every row
                        ' still gets a document date.
                        datFecDoc = Today.Date
                    End Try
                    ' DateSerial rebuilds the date from year, month and day only, which drops any
                    ' time-of-day part before it is stored in aFecDoc.
                    strFecG = DateSerial(datFecDoc.Year, datFecDoc.Month, datFecDoc.Day)

                    Try
                        strNumApr = dr2.Item("aNumApr").Trim
                    Catch ex As Exception
                        strNumApr = ""
                    End Try
                    Try
                        strAnoApr = dr2.Item("aAnoApr").Trim
                    Catch ex As Exception
                        strAnoApr = ""
                    End Try
                    Try
                        strFecExp = dr2.Item("aFecExp").Trim
                    Catch ex As Exception
                        strFecExp = ""
                    End Try
                    Try
                        decImp = dr2.Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    Try
                        decIva = dr2.Item("aIva")
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    Try
                        strSta = dr2.Item("aSta").Trim
                    Catch ex As Exception
                        strSta = ""
                    End Try
                    Try
                        strIet = dr2.Item("aIet").Trim
                    Catch ex As Exception
                        strIet = ""
                    End Try
                    Try
                        strPedImp = dr2.Item("aPedImp").Trim
                    Catch ex As Exception
                        strPedImp = ""
                    End Try



                    Try
                        strFecImp = dr2.Item("aFecImp").Trim
                    Catch ex As Exception
                        strFecImp = ""
                    End Try

                    Try
                        strAduImp = dr2.Item("aAduImp").Trim
                    Catch ex As Exception
                        strAduImp = ""
                    End Try

                    Try
                        strTip = dr2.Item("aTip").Trim
                    Catch ex As Exception
                        strTip = ""
                    End Try

                    Try

                        ' AddNew returns a new DataRowView, and the row becomes part of the table
                        ' only when EndEdit runs below.
                        With davInf.AddNew
                            .BeginEdit()
                            .Item("aCli") = strNumCli.Trim
                            .Item("aRfc") = strRfc.Trim
                            .Item("aNom") = strNomCli.Trim
                            .Item("aSer") = strSer.Trim
                            .Item("aFol") = strNumFol.Trim
                            .Item("aFecDoc") = strFecG
                            .Item("aNumApr") = strNumApr.Trim
                            .Item("aFecExp") = strFecExp.Trim
                            .Item("aImp") = decImp
                            .Item("aIva") = decIva
                            ' The total is derived here rather than read from the source; for
                            ' example, aImp 100 and aIva 16 store aTot 116.
                            .Item("aTot") = decImp + decIva
                            .Item("aSta") = strSta.Trim
                            .Item("aIet") = strIet.Trim
                            .Item("aPedImp") = strPedImp.Trim
                            .Item("aFecImp") = strFecImp.Trim
                            .Item("aAduImp") = strAduImp.Trim
                            .Item("aTip") = strTip.Trim
                            .EndEdit()
                            ' The sort and binding are set again after each added row, so the grid
                            ' stays ordered by aFol as it fills.
                            davInf.Sort = "aFol"
                            grdInf.DataSource = davInf
                        End With


                    Catch ex As Exception
                        ' A failure while adding one row is shown to the user, and the loop goes
                        ' on with the next row.
                        MessageBox.Show(ex.Message.ToString)
                    End Try

                Catch ex As Exception

                End Try
            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes one record per row of davInf to a text file. It does nothing when the view is empty.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        If davInf.Count > 0 Then

            ' intMax is set before Parametros_ProgressBar is called, and the loop advances the bar
            ' by one step for each row.
            intMax = davInf.Count
            Parametros_ProgressBar()

            ' Removes spaces, hyphens, periods, commas and apostrophes from the RFC so it can be
            ' used in a file name; for example, "ABC-123.45" becomes "ABC12345".
            strRfc2 = Replace(modRfc, "   ", "")
            strRfc2 = Replace(strRfc2, "  ", "")
            strRfc2 = Replace(strRfc2, " ", "")
            strRfc2 = Replace(strRfc2, "-", "")
            strRfc2 = Replace(strRfc2, ".", "")
            strRfc2 = Replace(strRfc2, ",", "")
            strRfc2 = Replace(strRfc2, "'", "")

            ' The file name is built as the path, the literal "1", the cleaned RFC, the selected
            ' month item and modAno, followed by ".txt".
            strArch = mPathImce & "1" & strRfc2 & cmbMes.SelectedItem & modAno & ".txt"

            Try
                ' Deletes any earlier file with the same name; the error raised when no such file
                ' exists is ignored.
                Kill(strArch)
            Catch ex As Exception
            End Try

            ' Output mode creates the file fresh. File number 1 stays open for the whole loop and
            ' is closed only after the last row.
            FileOpen(1, strArch, OpenMode.Output)

            grdInf.DataSource = davInf

            For intI = 0 To davInf.Count - 1

                ' Every read below indexes davInf by the grid's current row, so the grid must be
                ' bound to davInf (set just above) for the indexes to match.
                grdInf.CurrentRowIndex = intI
                PBar1.PerformStep()

                Try

                    Try
                        strNumCli = davInf(grdInf.CurrentRowIndex).Item("aCli").Trim
                    Catch ex As Exception
                        strNumCli = ""
                    End Try


                    Try
                        strRfc = davInf(grdInf.CurrentRowIndex).Item("aRfc").Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                    ' The row RFC gets the same cleanup as the file-name RFC, so the written value
                    ' has no spaces or punctuation.
                    strRfc = Replace(strRfc, "  ", "")
                    strRfc = Replace(strRfc, " ", "")
                    strRfc = Replace(strRfc, "-", "")
                    strRfc = Replace(strRfc, ".", "")
                    strRfc = Replace(strRfc, ",", "")
                    strRfc = Replace(strRfc, "'", "")

                    Try
                        strNomCli = davInf(grdInf.CurrentRowIndex).Item("aNom").Trim
                    Catch ex As Exception
                        strNomCli = ""
                    End Try

                    Try
                        strSer = davInf(grdInf.CurrentRowIndex).Item("aSer").Trim
                    Catch ex As Exception
                        strSer = ""
                    End Try

                    Try
                        strNumFol = davInf(grdInf.CurrentRowIndex).Item("aFol").Trim
                        ' Converting through CInt removes leading zeros, so "000123" becomes
                        ' "123". A non-numeric folio throws and leaves an empty string.
                        strNumFol = CInt(strNumFol).ToString
                    Catch ex As Exception
                        strNumFol = ""
                    End Try

                    Try
                        datFecDoc = davInf(grdInf.CurrentRowIndex).Item("aFecDoc")
                    Catch ex As Exception
                        datFecDoc = Today.Date
                    End Try

                    Try
                        strNumApr = davInf(grdInf.CurrentRowIndex).Item("aNumApr").Trim
                    Catch ex As Exception
                        strNumApr = ""
                    End Try
                    Try
                        strAnoApr = davInf(grdInf.CurrentRowIndex).Item("aAnoApr").Trim
                    Catch ex As Exception
                        strAnoApr = ""
                    End Try
                    Try
                        strFecExp = davInf(grdInf.CurrentRowIndex).Item("aFecExp").Trim
                    Catch ex As Exception
                        strFecExp = ""
                    End Try
                    Try
                        decImp = davInf(grdInf.CurrentRowIndex).Item("aImp")
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    Try
                        decIva = davInf(grdInf.CurrentRowIndex).Item("aIva")
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    Try
                        decTot = davInf(grdInf.CurrentRowIndex).Item("aTot")
                    Catch ex As Exception
                        decTot = 0
                    End Try
                    Try
                        strSta = davInf(grdInf.CurrentRowIndex).Item("aSta").Trim
                    Catch ex As Exception
                        strSta = ""
                    End Try
                    Try
                        strIet = davInf(grdInf.CurrentRowIndex).Item("aIet").Trim
                    Catch ex As Exception
                        strIet = ""
                    End Try
                    Try
                        strPedImp = davInf(grdInf.CurrentRowIndex).Item("aPedImp").Trim
                    Catch ex As Exception
                        strPedImp = ""
                    End Try

                    Try
                        strFecImp = davInf(grdInf.CurrentRowIndex).Item("aFecImp").Trim
                    Catch ex As Exception
                        strFecImp = ""
                    End Try

                    Try
                        strAduImp = davInf(grdInf.CurrentRowIndex).Item("aAduImp").Trim
                    Catch ex As Exception
                        strAduImp = ""
                    End Try

                    ' In this single-line If, both statements after Then are conditional. Without
                    ' an import document number, the import date and customs values are blanked as
                    ' well.
                    If Len(strPedImp) = 0 Then strFecImp = "" : strAduImp = ""

                    Try
                        strTip = davInf(grdInf.CurrentRowIndex).Item("aTip").Trim
                    Catch ex As Exception
                        strTip = ""
                    End Try

                    Try
                        ' Carga_Vista_FacCanc never fills aFecCanc or aMesCanc, so for rows it
                        ' added these fall back to today's date and an empty string.
                        datFecCanc = davInf(grdInf.CurrentRowIndex).Item("aFecCanc")
                    Catch ex As Exception
                        datFecCanc = Today.Date
                    End Try

                    Try
                        strMes = davInf(grdInf.CurrentRowIndex).Item("aMesCanc").Trim
                    Catch ex As Exception
                        strMes = ""
                    End Try

                    ' Alta_Registro receives no arguments; it works from the form-level variables
                    ' just loaded for the current row.
                    Alta_Registro()

                Catch ex As Exception
                    ' An error on one row is reported and skipped, and the remaining rows are
                    ' still processed.
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next

            ' File number 1 is released only here, after every row has gone through Alta_Registro.
            FileClose(1)

            PBar1.Visible = False

            MessageBox.Show("Archivo creado en: " & vbCr & strArch, "Informe mensual creado...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Encodes the given text as a 120 by 120 pixel QR code and saves it as a PNG file.
    ''' </summary>
    Public Sub Crear_QrImage(ByVal str As String)

        Try
            ' The earlier image is deleted first, so if encoding or saving fails later, no stale
            ' image is left behind. A failed delete is ignored.
            Kill(modPathBmp & modQrCodeBmp)
        Catch ex As Exception

        End Try

        Try

            Dim Barcode = New ZXing.BarcodeWriter()

            Barcode.Format = ZXing.BarcodeFormat.QR_CODE
            Barcode.Options.Height = 120
            Barcode.Options.Width = 120
            ' A margin of 1 keeps only a thin quiet zone around the code inside the fixed
            ' 120-pixel size.
            Barcode.Options.Margin = 1

            Using oImg = Barcode.Write(str)

                ' The Using block disposes the bitmap after saving. Any failure is swallowed, so
                ' callers cannot tell whether the file was written.
                oImg.Save(modPathBmp & modQrCodeBmp, System.Drawing.Imaging.ImageFormat.Png)
            End Using

        Catch ex As Exception
        End Try

    End Sub

End Class
