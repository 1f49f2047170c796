' Handles several invoicing-form tasks. It pads and checks a receivables folio, switches the
' retention labels by invoice type, and strips empty attributes from the XML in doc. It stamps the
' UUID on accounting rows whose account asks for it and writes the invoice lines to a CSV. It also
' loads pending orders from OC*.csv files or remissions picked in frmFac_Salidas. All work goes
' through form-level fields such as strLinea, decCan, decUni and decTca, and the VB file numbers 1
' (output) and 2 (input). Both import paths push each line through the same steps in the same
' order: Tipo_de_Cambio, Definir_DecIvaIns, Proceso_Registrar and Exhibe_FacEle.
Imports System.IO
Imports System.Management
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports dllFacturaXML
Imports dllFacturaXML.CFDIFactory
Imports System.Xml.Serialization
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter or Down the folio is left-padded with zeros to modintDigFac characters, so with
    ''' modintDigFac 6, "42" becomes "000042". If the text is already longer than that, StrDup gets
    ''' a negative count and throws, and the field is cleared instead. The receivables check runs
    ''' only for credit notes.
    ''' </summary>
    Private Sub txtFacCxc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFacCxc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                txtFacCxc.Text = StrDup(modintDigFac - Len(txtFacCxc.Text.Trim), "0") + txtFacCxc.Text.Trim
            Catch ex As Exception
                txtFacCxc.Text = ""
            End Try
            If mBolNotaDeCredito Then
                Verificar_Cxc()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection to the receivables database and looks for a CxcDoc row with the
    ''' typed folio and client. bolExisteDoc is true only when a row is actually read. The Finally
    ''' block closes and disposes the command, adapter, reader and connection whether or not the
    ''' query succeeds.
    ''' </summary>
    Private Sub Leer_DocCxc2()
        Try
            ' Reset before anything can fail, so an exception in the open or the query leaves the
            ' document reported as missing.
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDCxc
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM CxcDoc WHERE " & _
            "CxcDoc_Doc = " & PreparaStr(txtFacCxc.Text) & " AND " & _
            "CxcDoc_Cli = " & PreparaStr(txtCli.Text)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows AndAlso darDoc.Read Then
                bolExisteDoc = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sends focus to the UPC box when scanning by code is checked, otherwise to the item-type
    ''' field.
    ''' </summary>
    Private Sub Focus_Insumo()
        If chkUpc.Checked = False Then
            txtTipIns.Focus()
        Else
            txtUpc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clears every item-entry field and disables the controls, so no item can be typed until they
    ''' are enabled again elsewhere.
    ''' </summary>
    Private Sub Inactivar_Insumo()
        chkUpc.Enabled = False
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        lblExi.Text = ""
        txtUni.Text = ""
        chkUpc.Enabled = False
        txtTipIns.Enabled = False
        txtIns.Enabled = False
        txtUpc.Visible = False
        txtCan.Enabled = False
    End Sub

    ''' <summary>
    ''' The lookup runs only when staCnxCxc is "1". In any other case the error mark on the folio is
    ''' cleared, so the field is never blocked. A missing document beeps, sets the error text and
    ''' returns focus to the folio.
    ''' </summary>
    Private Sub Verificar_Cxc()
        If staCnxCxc = "1" Then
            Leer_DocCxc2()
            If Not bolExisteDoc Then
                Beep()
                ErrorProv.SetError(Me.txtFacCxc, "No existe el documento para este cliente, en cuentas por cobrar.")
                txtFacCxc.Focus()
            Else
                ErrorProv.SetError(Me.txtFacCxc, "")
            End If
        Else
            ErrorProv.SetError(Me.txtFacCxc, "")
        End If
    End Sub

    ''' <summary>
    ''' Items are added in a fixed order, so each payment method keeps the same index. "No Aplica"
    ''' is added last, and only when character 95 of modVecFac is "1".
    ''' </summary>
    Private Sub Carga_Combo()
        cmbMetPag.Items.Add("Efectivo")
        cmbMetPag.Items.Add("Tarjeta de Crédito")
        cmbMetPag.Items.Add("Tarjeta de Débito")
        cmbMetPag.Items.Add("Cheque nominativo")
        cmbMetPag.Items.Add("Transferencia electrónica de fondos")
        cmbMetPag.Items.Add("Tarjeta de Servicio")
        cmbMetPag.Items.Add("Otros")
        cmbMetPag.Items.Add("Monedero Electrónico")
        cmbMetPag.Items.Add("Dinero electrónico")
        cmbMetPag.Items.Add("Vales de despensa")
        If Mid(modVecFac, 95, 1) = "1" Then
            cmbMetPag.Items.Add("No Aplica")
        End If
    End Sub

    ''' <summary>
    ''' The Carta Porte button, menu item and check box are hidden and unchecked first, so switching
    ''' types never leaves them on from an earlier choice. Index 0 hides both retentions. Indexes 1
    ''' and 2 show ISR and IVA, and 3 to 5 show only IVA. Index 6 hides both and forces cmbUsoCfdi
    ''' to index 22. The Carta Porte check box reappears only for 5 and 6, and the retention amounts
    ''' are blanked in every handled case.
    ''' </summary>
    Private Sub cmbTipoFac_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoFac.SelectedIndexChanged
        CartaPorteToolStripButton1.Visible = False
        ListaDeErroresCartaPorteToolStripMenuItem.Visible = False
        chkCarPor.Checked = False
        chkCarPor.Visible = False

        Select Case cmbTipoFac.SelectedIndex
            Case 0
                lblRetIsrTit.Visible = False
                lblRetIsr.Visible = False
                lblRetIvaTit.Visible = False
                lblRetIva.Visible = False
                lblRetIsr.Text = ""
                lblRetIva.Text = ""
            Case 1, 2
                lblRetIsrTit.Visible = True
                lblRetIsr.Visible = True
                lblRetIvaTit.Visible = True
                lblRetIva.Visible = True
                lblRetIsr.Text = ""
                lblRetIva.Text = ""
            Case 3, 4, 5
                lblRetIsrTit.Visible = False
                lblRetIsr.Visible = False
                lblRetIvaTit.Visible = True
                lblRetIva.Visible = True
                lblRetIsr.Text = ""
                lblRetIva.Text = ""
                If cmbTipoFac.SelectedIndex = 5 Then
                    chkCarPor.Visible = True
                End If
            Case 6
                lblRetIsrTit.Visible = False
                lblRetIsr.Visible = False
                lblRetIvaTit.Visible = False
                lblRetIva.Visible = False
                lblRetIsr.Text = ""
                lblRetIva.Text = ""
                cmbUsoCfdi.SelectedIndex = 22
                chkCarPor.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes the whole modVecFac string back to the OpePrm row with key "0001". The SQL is placed
    ''' both in dapOpe.UpdateCommand and in strDatos before Actualiza_datos is called, and the
    ''' adapter is disposed even when the update fails.
    ''' </summary>
    Private Sub Grabar_PrmFacEle()
        Try
            strPrm = "UPDATE " & _
               "OpePrm " & _
               "SET OpePrm_VecFac = " & PreparaStr(modVecFac) & _
               " WHERE OpePrm_Cve = " & PreparaStr("0001")

            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            Actualiza_datos()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    Sub remueveBlancos()
        ' Copies the current XmlDocument into LINQ to XML through a navigator, so the attribute
        ' cleanup can use XElement methods.
        Dim xml As XDocument = XDocument.Load(doc.CreateNavigator().ReadSubtree())
        Dim declaration As XmlDeclaration
        Dim rootDoc As XmlElement

        Dim root As XElement = xml.Root
        root = RemoveAllemptys(xml.Root, True)
        ' Reloading doc from the cleaned element replaces its content and leaves it without an XML
        ' declaration, which is why one is built and inserted before the root next.
        doc.Load(root.CreateReader())

        ' A version 1.0, UTF-8 declaration with no standalone value goes in front of the document
        ' element.
        declaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        rootDoc = doc.DocumentElement
        doc.InsertBefore(declaration, rootDoc)

        ' Set after the reload, so it affects only what is done with doc from here on, not the
        ' load just done.
        doc.PreserveWhitespace = False
    End Sub

    ''' <summary>
    ''' Walks the attributes from last to first. The previous attribute is captured before removal,
    ''' because a removed attribute is detached and could no longer lead to its neighbour. An
    ''' empty-valued attribute is removed unless it is sello, noCertificado or certificado, which
    ''' are kept even when empty. With includeChildNodes, every descendant at any depth is visited
    ''' once by the loop. The inner calls use the default False, so no subtree is walked twice. The
    ''' same element is returned after being changed in place.
    ''' </summary>
    Private Function RemoveAllemptys(ByVal el As XElement, Optional ByVal includeChildNodes As Boolean = False) As XElement

        Dim att = el.LastAttribute

        While att IsNot Nothing
            Dim prevAtt = att.PreviousAttribute
            'si es necesario preservar atributos vacíos se quita la condición y sólo se elimina el nodo
            If att.Value = "" Then
                If att.Name <> "sello" AndAlso att.Name <> "noCertificado" AndAlso att.Name <> "certificado" Then
                    att.Remove()
                End If
            End If
            att = prevAtt
        End While

        If includeChildNodes Then
            For Each childNode As Object In el.Descendants
                RemoveAllemptys(childNode)
            Next
        End If

        Return el

    End Function

    ''' <summary>
    ''' Copies mUuid to strUuid and reads the exchange rate from txtTca, using 1 if it is not
    ''' numeric. For example, "18.50" gives 18.50. One connection to the accounting database is
    ''' opened for the whole loop, because Leer_CtaContab3 uses cnnBDCnt3 without opening or closing
    ''' it. Each davCdx2 row whose account carries the flag "S" receives the UUID, the client RFC in
    ''' mCliRfcX and the rate. Other rows are left untouched.
    ''' </summary>
    Private Sub Actualizar_Uuid()
        Try
            strUuid = mUuid
        Catch ex As Exception
            strUuid = ""
        End Try
        ' The Nothing check comes after strUuid is copied, so it only normalizes mUuid for later
        ' code.
        If mUuid Is Nothing Then
            mUuid = ""
        End If
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        cnnBDCnt3.ConnectionString = modstrcnnBDCnt
        cnnBDCnt3.Open()
        For intI = 0 To davCdx2.Count - 1
            ' The row is reached through the grid's current row index, which also moves the grid's
            ' position as the loop advances.
            grdCdx2.CurrentRowIndex = intI
            strCtaContab = davCdx2(grdCdx2.CurrentRowIndex)("aCta").Trim
            Leer_CtaContab3()
            If strStaUuid = "S" Then
                davCdx2(grdCdx2.CurrentRowIndex)("aUuidCdx") = strUuid
                davCdx2(grdCdx2.CurrentRowIndex)("aRfcCdx") = mCliRfcX
                davCdx2(grdCdx2.CurrentRowIndex)("aTcCdx") = decTca
            End If
        Next
        ' This loop changes no data; it only leaves the grid positioned on the last row.
        For intI = 0 To davCdx2.Count - 1
            grdCdx2.CurrentRowIndex = intI
        Next
        cnnBDCnt3.Close()
        cnnBDCnt3.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the account in strCtaContab in CntCat using the caller's open cnnBDCnt3. strDesc
    ''' and strStaUuid are reset first to "" and "N", so a missing account or a failed read never
    ''' marks a row for the UUID. Column 1 gives the description and column 14 the flag, read by
    ''' position from SELECT *. The result therefore depends on CntCat's column order. A null or
    ''' non-string value falls back to the same defaults.
    ''' </summary>
    Private Sub Leer_CtaContab3()
        strDesc = ""
        strStaUuid = "N"
        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM " & _
            "CntCat WHERE " & _
            "CntCat_Clave = " & PreparaStr(strCtaContab)

            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt3)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt3)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows AndAlso darCuenta.Read Then
                Try
                    strDesc = darCuenta.GetString(1).Trim
                Catch ex As Exception
                    strDesc = ""
                End Try
                Try
                    strStaUuid = darCuenta.GetString(14)
                Catch ex As Exception
                    strStaUuid = "N"
                End Try
                bolExisteCnt = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads client key "90000" from OpeCli on its own connection and keeps column 2, trimmed, in
    ''' strCvePrvLoc. The value stays empty when the row is missing or that column cannot be read as
    ''' a string.
    ''' </summary>
    Private Sub Leer_strCvePrvLoc()
        Try
            strCvePrvLoc = ""
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli " & _
            "WHERE OpeCli_Cve = " & PreparaStr("90000")
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()

            If darProveedores.HasRows AndAlso darProveedores.Read Then
                Try
                    strCvePrvLoc = darProveedores.GetString(2).Trim
                Catch ex As Exception
                    strCvePrvLoc = ""
                End Try
                bolExistePrv = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when davCdx has no rows. The file goes to the Emisor folder and is named "FA
    ''' F", the invoice folio, the date as dd-MM-yyyy, "P" plus mCveIdePrv and "C" plus the client.
    ''' Any existing file is deleted first; the error when it does not exist is ignored. The first
    ''' line holds folio, date, supplier, client, txtHoj and UUID, and each grid row follows as
    ''' item, quantity, unit price.
    ''' </summary>
    Private Sub Crear_DocCsv()
        If davCdx.Count > 0 Then
            strFechaG = Format(CDate(dtpFec.Text), "dd-MM-yyyy").ToString
            strArch = mPathDocTrf & "Emisor\" & "FA F" & txtFac.Text & " " & strFechaG & " P" & mCveIdePrv & " C" & txtCli.Text & ".csv"
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try
            ' File number 1 is fixed here, so nothing else may hold number 1 open while the CSV is
            ' written.
            FileOpen(1, strArch, OpenMode.Output)
            strLinea = ""
            strLinea &= txtFac.Text + ","
            strLinea &= strFechaG + ","
            strLinea &= mCveIdePrv & ","
            strLinea &= txtCli.Text & ","
            strLinea &= txtHoj.Text & ","
            strLinea &= mUuid
            Try
                ' Print writes the text without a line end, and the bare PrintLine that follows
                ' ends the record.
                Print(1, strLinea)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
            PrintLine(1)
            For intI = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intI
                Try
                    strCveIns = davCdx(grdCdx.CurrentRowIndex)("aIns").Trim
                Catch ex As Exception
                    strCveIns = ""
                End Try
                Try
                    decCan = CDec(davCdx(grdCdx.CurrentRowIndex)("aCan"))
                Catch ex As Exception
                    decCan = 0
                End Try
                Try
                    decUni = CDec(davCdx(grdCdx.CurrentRowIndex)("aUni"))
                Catch ex As Exception
                    decUni = 0
                End Try
                strLinea = ""
                strLinea &= strCveIns & ","
                ' Quantities and prices are rounded to two decimals, so 3.456 is written as "3.46"
                ' and 0.5 as "0.50".
                strLinea &= Format(decCan, "##0.00").ToString & ","
                strLinea &= Format(decUni, "##0.00").ToString
                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)
                ' Each row is deselected once written, after being made current for the read.
                grdCdx.UnSelect(intI)
            Next
            FileClose(1)
        End If
    End Sub

    Private Sub ConsultarPedidosPendientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarPedidosPendientesToolStripMenuItem.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = mPathDocTrf & "Receptor"
        opfExplorador.Filter = "csv files (OC*.csv)|OC*.csv"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()

            If (stmRuta IsNot Nothing) Then
                bolStaErr = False
                strCsv = opfExplorador.FileName.Trim
                stmRuta.Close()
                ChDir(mPathDocTrf & "Receptor")
                FileOpen(2, strCsv, OpenMode.Input)
                intK = 0
                Cursor.Current = Cursors.WaitCursor
                txtAlm.Enabled = False
                If Not bolStaErr Then
                    Try
                    Do While Not EOF(2)
                        intK = intK + 1
                        strLinea = LineInput(2)
                        Dim aSubCad As String() = Split(strLinea, strDelim)
                        Select Case intK
                            Case 1
                                ' Header fields are zero-padded: folio to 6 and supplier and
                                ' client to 5, so "45" becomes "000045" and "7" becomes "00007". A
                                ' field longer than its width makes StrDup throw, which ends the
                                ' whole import in the outer Catch.
                                strFolAr = StrDup(6 - Len(aSubCad(0)), "0") + aSubCad(0)
                                Try
                                    datFecAr = CDate(aSubCad(1))
                                    strFecAr = CDate(aSubCad(1)).ToShortDateString
                                Catch ex As Exception
                                    ' An unreadable date falls back to today's short date for
                                    ' strFecAr, while datFecAr keeps whatever value it held
                                    ' before.
                                    strFecAr = Now.ToShortDateString
                                End Try
                                strPrvAr = StrDup(5 - Len(aSubCad(2)), "0") + aSubCad(2)
                                strCliAr = StrDup(5 - Len(aSubCad(3)), "0") + aSubCad(3)
                                If Not bolStaErr Then
                                    txtHoj.Text = strFolAr
                                End If
                                If Not bolStaErr Then
                                    txtCli.Text = strCliAr
                                End If
                            Case Else
                                If Not bolStaErr Then
                                    strInsAr = aSubCad(0)
                                    ' The quantity conversion has no local guard. A non-numeric
                                    ' quantity stops the rest of the import, but the Finally still
                                    ' restores the cursor and closes file 2.
                                    decCanAr = CDec(aSubCad(1))
                                    ' The first character of the code is the item type and the
                                    ' rest is the item key, so "A1001" gives type "A" and key
                                    ' "1001".
                                    txtTipIns.Text = Mid(strInsAr, 1, 1)
                                    txtIns.Text = Mid(strInsAr, 2)
                                    txtCan.Text = Format(decCanAr, "##0.0000").ToString
                                    Try
                                        decCan = CDec(txtCan.Text)
                                    Catch ex As Exception
                                        decCan = 0
                                    End Try
                                    Try
                                        ' The unit price comes from whatever txtUni holds at this
                                        ' point, and is multiplied by decTca below when the
                                        ' dollars box is checked.
                                        decUni = CDec(txtUni.Text)
                                    Catch ex As Exception
                                        decUni = 0
                                    End Try
                                    Tipo_de_Cambio()
                                    If chkDls.Checked = True Then
                                        decUni = decUni * decTca
                                    End If
                                    ErrorProv.SetError(Me.txtUni, "")
                                    Definir_DecIvaIns()
                                    ' Each item is registered through the same steps as a manual
                                    ' entry, so every order line becomes an invoice line in file
                                    ' order.
                                    Proceso_Registrar()
                                    bolPos = True
                                    Exhibe_FacEle()
                                End If
                        End Select
                    Loop
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    Finally
                        Cursor.Current = Cursors.Default
                        FileClose(2)
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub Exhibir_PedidosPendientes()
        ' Counts the OC*.csv files directly inside Receptor, without subfolders. When there are
        ' none, the count labels are hidden, but FraPenFac is only ever shown here, never hidden.
        scKont = My.Computer.FileSystem.GetFiles(mPathDocTrf & "Receptor", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "OC*.csv")
        intKont = scKont.Count
        If intKont > 0 Then
            FraPenFac.Visible = True
            lblPedPen.Visible = True
            lblPed.Visible = True
            lblPedPen.Text = Format(intKont, "##0")
        Else
            lblPedPen.Visible = False
            lblPed.Visible = False
            lblPedPen.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Passes the current client to the remissions dialog through mCliFac. Work continues only if
    ''' mBolSal is set after the dialog closes. The warehouse is forced to modAlmRem and must exist,
    ''' otherwise the user is warned and nothing is loaded. Each remission row is then registered
    ''' like a typed item, with the progress bar set up from intMax.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Cursor.Current = Cursors.WaitCursor
        mCliFac = txtCli.Text
        Dim frmFac_Salidas As New frmFac_Salidas()
        frmFac_Salidas.ShowDialog()
        If mBolSal Then
            txtAlm.Text = modAlmRem
            Leer_Almacen()
            If Not bolExisteAlm Then
                Beep()
                MessageBox.Show("No existe el almacén de remisiones." & Chr(13) & "Dar de alta en Inventarios - Parámetros.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                txtAlm.Enabled = False
                Call Leer_Insumos()
                If davSal.Count > 0 Then
                    intMax = davSal.Count
                    Call Parametros_ProgressBar()
                    For intDv = 0 To davSal.Count - 1
                        PBar1.PerformStep()
                        Try
                            ' Rows are read from table "tabSal" by the view's index, which assumes
                            ' davSal shows the same rows in the same order as the table.
                            dr1 = dasSal.Tables("tabSal").Rows(intDv)
                            Try
                                strCveIns = dr1("ains")
                            Catch ex As Exception
                                strCveIns = ""
                            End Try
                            Try
                                decCan = CDec(dr1("aCan"))
                            Catch ex As Exception
                                decCan = 0
                            End Try
                            ' The code is split the same way as in the CSV import: the first
                            ' character is the type and the rest is the item key.
                            txtTipIns.Text = Mid(strCveIns, 1, 1)
                            txtIns.Text = Mid(strCveIns, 2)
                            txtCan.Text = Format(decCan, "##0.0000").ToString
                            Try
                                decUni = CDec(txtUni.Text)
                            Catch ex As Exception
                                decUni = 0
                            End Try
                            Tipo_de_Cambio()
                            If chkDls.Checked = True Then
                                decUni = decUni * decTca
                            End If
                            ErrorProv.SetError(Me.txtUni, "")
                            Definir_DecIvaIns()
                            Proceso_Registrar()
                            bolPos = True
                            Exhibe_FacEle()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try
                    Next
                    FileClose(1)
                    PBar1.Visible = False
                Else
                    Beep()
                    ' The message shows the date range held in mdatFec1 and mdatFec2.
                    MessageBox.Show("No se localizaron remisiones en la fecha indicada del " & mdatFec1.ToShortDateString & " al " & mdatFec2.ToShortDateString, "No hay remisiones o ya fueron facturadas...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
