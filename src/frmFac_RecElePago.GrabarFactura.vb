Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.Cryptography

Imports System.Security.Cryptography.X509Certificates

Imports Krystal = CrystalDecisions.Shared

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.Web

Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Imports System.ServiceModel
Imports System.Xml

Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gathers, for the invoice in txtFac and the client in txtCli, the number of payment documents
    ''' including the current one (intNumPar), the amount paid so far (decImpPag) and the
    ''' credit-note amount (decNotCre) and tax (decIvaNot) to subtract from the invoice. Results go
    ''' to shared fields. strTipMon picks how amounts are summed, and any value other than "0" or
    ''' "1" leaves them as they were.
    ''' </summary>
    Private Sub Calcular_Pagos()

        'Primero se conoce si la factura ya fue pagada
        strSum = "SELECT COUNT(aFac) FROM vwCdxPag WHERE aFac = " & PreparaStr(txtFac.Text) & " AND aCli = " & PreparaStr(txtCli.Text)
        cmdSum = New SqlCommand(strSum, cnnBDOpe)
        Try
            'Se inicializa la cantidad de Documentos que pagan la factura
            intNumPar = cmdSum.ExecuteScalar
        Catch ex As Exception
            ' A failed count counts as no earlier payments, so intNumPar becomes 1 after the
            ' increment below.
            intNumPar = 0
        End Try
        'Se le suma 1 ya que se le esta sumando el actual
        intNumPar = intNumPar + 1

        ' "0" sums in SQL with no currency conversion. "1" loads the rows and sums them here, so
        ' credit notes can be divided by their own exchange rate.
        Select Case strTipMon
            Case "0"
                'Obtiene el total de pagos de la factura incluyendo el actual que se esta dando de alta, modificando o dando de baja
                strSum = "SELECT SUM(aCdxPag) FROM vwCdxPag WHERE aFac = " & PreparaStr(txtFac.Text) & " AND aCli = " & PreparaStr(txtCli.Text)
                ' SUM yields DBNull when no payment rows match, and assigning that to a decimal
                ' throws, so an invoice with no payments ends at 0 through the Catch.
                cmdSum = New SqlCommand(strSum, cnnBDOpe)
                Try
                    'Se inicializa el importe pagado hasta la fecha
                    decImpPag = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decImpPag = 0
                End Try
                'Obtiene el importe de las notas de crédito para que se reste del total de la factura
                strSum = "SELECT SUM(aExt) FROM vwMov WHERE aHoj = " & PreparaStr(txtFac.Text) & " AND aTip = " & PreparaStr("N") & " AND aNum = " & PreparaStr(txtCli.Text)
                ' Credit notes are rows in vwMov of type "N" whose aHoj holds the invoice number
                ' and whose aNum holds the client.
                cmdSum = New SqlCommand(strSum, cnnBDOpe)
                Try
                    decNotCre = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decNotCre = 0
                End Try

                ' Same filter as the query above, summing the tax column instead of the amount.
                strSum = "SELECT SUM(aIva) FROM vwMov WHERE aHoj = " & PreparaStr(txtFac.Text) & " AND aTip = " & PreparaStr("N") & " AND aNum = " & PreparaStr(txtCli.Text)
                cmdSum = New SqlCommand(strSum, cnnBDOpe)
                Try
                    decIvaNot = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decIvaNot = 0
                End Try
            Case "1"
                'Obtener el total de pagos realizados incluyendo el actual
                strPag = "SELECT * FROM vwCdxPag WHERE aFac = " & PreparaStr(txtFac.Text) & " AND aCli = " & PreparaStr(txtCli.Text)
                ' Cargar_Vista runs whatever is in strPag and leaves the rows in davPag, so strPag
                ' must be set just before each call.
                Cargar_Vista()
                decImpPag = 0
                For intI = 0 To davPag.Count - 1
                    Try
                        ' Payments are added as stored, with no conversion. A null or missing
                        ' value counts as 0.
                        decPagTem = davPag.Item(intI).Item("aCdxPag")
                    Catch ex As Exception
                        decPagTem = 0
                    End Try

                    Try
                        decTcaTem = davPag.Item(intI).Item("aTcaDoc")
                    Catch ex As Exception
                        decTcaTem = 0
                    End Try
                    decImpPag = decImpPag + decPagTem
                Next

                'Obtiene el importe de las notas de crédito para que se reste del total de la factura
                strPag = "SELECT * FROM vwMov WHERE aHoj = " & PreparaStr(txtFac.Text) & " AND aTip = " & PreparaStr("N") & " AND aNum = " & PreparaStr(txtCli.Text)
                ' This second load replaces davPag, so the payment rows above are no longer
                ' available.
                Cargar_Vista()
                decNotCre = 0
                decIvaNot = 0
                For intI = 0 To davPag.Count - 1
                    Try
                        decNotTem = davPag.Item(intI).Item("aExt")
                    Catch ex As Exception
                        decNotTem = 0
                    End Try
                    Try
                        decIvaTem = davPag.Item(intI).Item("aIvaDoc")
                    Catch ex As Exception
                        decIvaTem = 0
                    End Try

                    Try
                        decTcaTem = davPag.Item(intI).Item("aTca")
                    Catch ex As Exception
                        decTcaTem = 0
                    End Try
                    ' Each note is divided by its own rate and rounded before it is summed. For
                    ' example, aExt 2000 with aTca 20 adds 100.00. A zero or unreadable rate adds
                    ' the stored amount unchanged.
                    If decTcaTem > 0 Then
                        decNotTem = decNotTem / decTcaTem
                        decIvaTem = decIvaTem / decTcaTem
                        decNotTem = Math.Round(decNotTem, 2)
                        decIvaTem = Math.Round(decIvaTem, 2)
                    End If
                    decNotCre = decNotCre + decNotTem
                    decIvaNot = decIvaNot + decIvaTem
                Next
        End Select
        ' decTcaFac is set only for currency index 1, with non-numeric text falling back to 1. For
        ' other indexes it keeps its previous value.
        If cmbMon.SelectedIndex = 1 Then
            Try
                decTcaFac = txtTca.Text
            Catch ex As Exception
                decTcaFac = 1
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Fills davPag from the query in strPag. intFacBD selects which connection string is used: 0
    ''' is the current operations database, and 1 and 2 are the two other stored strings. On any
    ''' error the message is shown and davPag keeps its previous view.
    ''' </summary>
    Private Sub Cargar_Vista()
        Try
            Select Case intFacBD
                Case 0
                    cnnBDOpePag.ConnectionString = modstrcnnBDOpe
                    cnnBDOpePag.Open()
                Case 1
                    cnnBDOpePag.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpePag.Open()
                Case 2
                    cnnBDOpePag.ConnectionString = strcnnBDOpeAnt2
                    cnnBDOpePag.Open()
            End Select
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDOpePag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            'Cargamos el Dataview con la informacion del DataSet
            If Not dasPag Is Nothing Then
                davPag = New DataView()
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection is closed and disposed after every load, which is why the Select
            ' above sets ConnectionString again before each Open.
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDOpePag.Close()
            cnnBDOpePag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected row from davCdx, recalculates the total and resets the entry fields so
    ''' the next entry is a new row (bolNvoCdx True).
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' -1 means the grid has no current row, so nothing is deleted.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Calcula_total()
            btnBorrar.Visible = False
            Inicializa_Registro()
            txtFac.Enabled = True
            ActivarInactivar_registro(False)
            btnBorrar.Visible = False
            bolNvoCdx = True
            ' Once the last row is gone, txtBan is re-enabled only when staCnx is "1", so the bank
            ' can be chosen again.
            If davCdx.Count = 0 Then
                If staCnx = "1" Then
                    txtBan.Enabled = True
                Else
                    txtBan.Enabled = False
                End If
            End If

            txtFac.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked row into the edit fields for changing. txtFac is locked so the invoice
    ''' key cannot change, bolNvoCdx False marks an edit of an existing row, and printing is
    ''' disabled while editing.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' Val of the record count label. Zero or non-numeric text means nothing is loaded into the
        ' fields.
        If Val(lblReg.Text) > 0 Then
            txtFac.Enabled = False
            ActivarInactivar_registro(True)
            txtFac.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFac").ToString
            txtSalAnt.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aSalAnt").ToString
            txtPar.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aNumPar").ToString
            txtPago.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCdxPag").ToString
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            ImprimirToolStripButton.Enabled = False
            bolNvoCdx = False
            txtSalAnt.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Runs the query in strFac against the current operations database and leaves the rows in
    ''' davFac, so callers such as Grabar_Cxc set strFac first. Errors are shown and davFac keeps
    ''' its previous view.
    ''' </summary>
    Private Sub Leer_Factura2()
        Try
            cnnBDOpeFac.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFac.Open()
            dapFac.SelectCommand = New SqlCommand(strFac, cnnBDOpeFac)
            dasFac = New DataSet
            dapFac.Fill(dasFac, "tabFac")
            'Cargamos el Dataview con la informacion del DataSet
            If Not dasFac Is Nothing Then
                davFac = New DataView()
                davFac = dasFac.Tables("tabFac").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapFac.Dispose()
            dasFac.Dispose()
            cnnBDOpeFac.Close()
            cnnBDOpeFac.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes image bytes into the aJpg column of each row of tabFac. It uses the QR file under
    ''' mPathCfdRe when it exists and a fixed image file otherwise. It walks davFac and writes to
    ''' dasFac, so it needs Leer_Factura2 to have run. Errors on a row are ignored and that row
    ''' keeps its previous aJpg.
    ''' </summary>
    Private Sub Cargar_Imagen()
        cnnBDOpeFac.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFac.Open()
        For intI = 0 To davFac.Count - 1
            Try
                dr1 = dasFac.Tables("tabFac").Rows(intI)
            Catch ex As Exception

            End Try
            Try
                If File.Exists(mPathCfdRe & "QRcfdi.jpg") Then
                    fs = New FileStream(mPathCfdRe & "QRcfdi.jpg", FileMode.Open)
                Else
                    fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
                End If
                br = New BinaryReader(fs)
                Dim imageData() As Byte
                ReDim imageData(fs.Length)
                imageData = br.ReadBytes(Convert.ToInt32(fs.Length))
                dr1("aJpg") = imageData
            Catch ex As Exception
            Finally
                ' The reader and stream are closed on every pass so the same file can be opened
                ' again for the next row.
                If Not br Is Nothing Then br.Close()
                If Not fs Is Nothing Then fs.Close()
            End Try
        Next
        cnnBDOpeFac.Close()
        cnnBDOpeFac.Dispose()
    End Sub

    ''' <summary>
    ''' Divides each row's aUnitario by that row's own aTca, so 2000 with a rate of 20 becomes 100.
    ''' A rate below 1, including 0, is treated as 1, so those prices stay unchanged and there is no
    ''' division by zero. An error on a row is shown and the loop continues.
    ''' </summary>
    Private Sub Convierte_a_Dolares()

        If davFac.Count > 0 Then
            For intI = 0 To davFac.Count - 1
                Try
                    dr1 = dasFac.Tables("tabFac").Rows(intI)
                    decTca = dr1.Item("aTca")
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    dr1("aUnitario") = dr1.Item("aUnitario") / decTca
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Next
        End If
    End Sub
    ''' <summary>
    ''' Queues an outgoing mail row in OpeEnv with a timestamp, type "M", the client key and name,
    ''' the address, the subject and the message. The client name is cut to 80 characters. The
    ''' subject joins the invoice number, the date and mAsuEmi.
    ''' </summary>
    Private Sub Grabar_Mail()
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        If Len(mCliNom) > 80 Then
            mCliNom = Mid(mCliNom, 1, 80)
        End If
        strAsunto = mFac & " " & mFec & mAsuEmi
        strFac = "INSERT INTO OpeEnv VALUES (" & PreparaStr(strFechaG) & "," _
                & PreparaStr("M") & "," _
                & PreparaStr(mCliCve) & "," _
                & PreparaStr(mCliNom) & "," _
                & PreparaStr(strEmail1.Trim) & "," _
                & PreparaStr(strAsunto) & "," _
                & PreparaStr(strMensaje) & ")"
        dapFac.InsertCommand = New SqlCommand(strFac, cnnBDOpe)
        strDatos = strFac
        ' The statement is handed to Actualiza_Datos through strDatos.
        Actualiza_Datos()
    End Sub

    ''' <summary>
    ''' Assigns the folio and renames the stamped XML to a name built from series, folio, date and
    ''' client. It then writes the payment-receipt header to OpeDocPag and records the activity. It
    ''' relies on shared fields filled earlier, such as mUuid, the certificate and seal fields,
    ''' decTot and strClavePol, which are stored as they stand.
    ''' </summary>
    Private Sub Grabar_factura()
        Try
            ' Pads the folio with zeros to modintDigFac digits. If the folio is longer, the width
            ' becomes 8. For example, width 6 gives folio 42 as "000042", while folio 1234567
            ' gives "01234567".
            If Len(intFolio.ToString) > modintDigFac Then
                modintDigFac = 8
            End If
            strFolio = StrDup(modintDigFac - Len(intFolio.ToString), "0") & intFolio.ToString

            mFeFol = CInt(strFolio).ToString.Trim
            Try
                mFeFol = strFolio.Trim
            Catch ex As Exception
                mFeFol = ""
            End Try
            mFac = strFolio

            ' When position 96 of modVecFac is "1", the source is the fixed stamped file under
            ' mPathCfdRe. Otherwise strDocXml keeps whatever it already held.
            If Mid(modVecFac, 96, 1) = "1" Then
                strDocXml = mPathCfdRe & "CFDITimbrado.xml"
            End If

            strDocXmlAnt = strDocXml
            mCli = mCliNom
            Asignar_mCli()
            mFec = Format(dtpFec.Value.Date, "dd-MM-yyyy").ToString
            strDocXml = mPathCfdRe & mFeSer & mFac & " " & mFec & " " & mCli & ".xml"
            Try
                ' A failed rename is ignored, so strDocXml holds the new name even if the file
                ' kept its old one.
                Rename(strDocXmlAnt, strDocXml)
            Catch ex As Exception

            End Try

            modFactura = intFolio

            strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString

            mCtaPag = ""
            decIva = 0
            Try
                ' Only currency index 1 takes the rate from txtTca. Every other case, including an
                ' unreadable rate, stores 1.
                If cmbMon.SelectedIndex = 1 Then
                    Try
                        decTca = txtTca.Text
                    Catch ex As Exception
                        decTca = 1
                    End Try
                Else
                    decTca = 1
                End If
            Catch ex As Exception
                decTca = 1
            End Try

            Try
                ' The first two characters of the selected item are the code. An error leaves it
                ' blank.
                strTipCadPag = Mid(cmbTipCadPag.SelectedItem, 1, 2)
            Catch ex As Exception
                strTipCadPag = ""
            End Try
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            If mstrHor = "" Then
                mstrHor = "12:00:00"
            End If
            ' Only payment form "03" puts mstrHor into the payment timestamp. Every other form
            ' uses noon. The time text becomes part of the format pattern.
            If Mid(cmbForPag.SelectedItem, 1, 2) = "03" Then

                strFechaPag = Format(dtpFecPag.Value.Date, "yyyy-MM-dd" & "T" & mstrHor).ToString
            Else
                strFechaPag = Format(dtpFecPag.Value.Date, "yyyy-MM-dd" & "T" & "12:00:00").ToString
            End If

            Try
                mstrCon = txtCon.Text.Trim
            Catch ex As Exception
                mstrCon = ""
            End Try
            ' Sets the RFC, bank and account fields for the selected payment form before they are
            ' written below.
            Asignar_EmisorReceptor()
            Try
                ' This second folio is always padded to 8 digits, for example 42 becomes
                ' "00000042", whatever modintDigFac is.
                strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
            Catch ex As Exception
                strFolio = ""
            End Try

            ' Positional VALUES list, so the order must match the OpeDocPag columns. The bank
            ' columns take mNumBcoEmi and mNumBcoRec.
            strFac = "INSERT INTO OpeDocPag VALUES (" _
                    & PreparaStr(intFolio) & "," _
                    & PreparaStr(mFeSer) & "," _
                    & PreparaStr(strFechaG) & "," _
                    & PreparaStr(txtCli.Text) & "," _
                    & PreparaStr(decTot) & "," _
                    & PreparaStr(strFechaPag) & "," _
                    & PreparaStr(Mid(cmbForPag.SelectedItem, 1, 2)) & "," _
                    & PreparaStr(Mid(cmbMon.SelectedItem, 1, 3)) & "," _
                    & PreparaStr(decTca) & "," _
                    & PreparaStr(txtNumOpe.Text) & "," _
                    & PreparaStr(strRfcEmi) & "," _
                    & PreparaStr(mNumBcoEmi) & "," _
                    & PreparaStr(strCtaEmi) & "," _
                    & PreparaStr(strRfcRec) & "," _
                    & PreparaStr(mNumBcoRec) & "," _
                    & PreparaStr(strCtaRec) & "," _
                    & PreparaStr(strTipCadPag) & "," _
                    & PreparaStr(txtCerPag.Text) & "," _
                    & PreparaStr(txtCadPag.Text) & "," _
                    & PreparaStr(txtSelPag.Text) & "," _
                    & PreparaStr(mFecCert) & "," _
                    & PreparaStr(mFeNumCer) & "," _
                    & PreparaStr(mCertSat) & "," _
                    & PreparaStr(mCadOriCerSat) & "," _
                    & PreparaStr(mSelloSat) & "," _
                    & PreparaStr(mFeSelDig) & "," _
                    & PreparaStr(mQrcode) & "," _
                    & PreparaStr(mFeFecDoc) & "," _
                    & PreparaStr(mUuid) & "," _
                    & PreparaStr(mstrCon) & "," _
                    & PreparaStr(strClavePol) & "," _
                    & PreparaStr(strFolio) & ")"
            dapFac.InsertCommand = New SqlCommand(strFac, cnnBDOpe)
            strDatos = strFac
            Actualiza_Datos()

            ' The audit text is type "A" and is cut to 200 characters before Registra_seguridad
            ' stores it.
            strTipo = "A"
            strActividad = "Alta: " & "Recibo electrónico de pago  " & intFolio.ToString & "  " & Format(decTot, "#,##0.00").ToString _
            & ", " & txtCli.Text.Trim & " " & mCliRfcXml.Trim & " " & mCliNom.Trim
            If Len(strActividad) > 200 Then
                strActividad = Mid(strActividad, 1, 200)
            End If
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapFac.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills or blanks the issuer and receiver RFC, bank and account fields according to the
    ''' two-character payment form code. Codes not listed leave the previous values untouched.
    ''' </summary>
    Private Sub Asignar_EmisorReceptor()
        '01-Efectivo, 
        '02-Cheque Nominativo, 
        '03-Transferencia electrónica de fondos, 
        '04-Tarjeta de Crédito, 
        '05-Monedero Electrónico, 
        '06-Dinero electrónico, 
        '08-Vales de Despensa.
        Select Case Mid(cmbForPag.SelectedItem, 1, 2)
            ' These forms carry no bank data, so all six fields are blanked.
            Case "01", "08", "12", "13", "14", "15", "17", "23", "24", "25", "26", "27", "30"
                strRfcEmi = ""
                strBcoEmi = ""
                strCtaEmi = ""
                strRfcRec = ""
                strBcoRec = ""
                strCtaRec = ""
            ' Full bank data on both sides. The issuer is the client and the receiver is the
            ' company.
            Case "02", "03", "04", "28", "29"
                'Emisor
                strRfcEmi = mCliRfc
                strBcoEmi = mBcoEmi
                strCtaEmi = mCtaEmi
                strRfcRec = mRfcEmp
                strBcoRec = mBcoEmp
                strCtaRec = mCtaEmp
            ' "05" keeps the RFCs and accounts but blanks both banks.
            Case "05"
                'Emisor
                strRfcEmi = mCliRfc
                strBcoEmi = ""
                strCtaEmi = mCtaEmi
                strRfcRec = mRfcEmp
                strBcoRec = ""
                strCtaRec = mCtaEmp
            ' "06" keeps only the issuer's RFC and account and blanks the whole receiver side.
            Case "06"
                'Emisor
                strRfcEmi = mCliRfc
                strBcoEmi = ""
                strCtaEmi = mCtaEmi
                strRfcRec = ""
                strBcoRec = ""
                strCtaRec = ""
        End Select
    End Sub
End Class
