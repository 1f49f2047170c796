' Reads an invoice by number from one of three operations databases and derives its total and
' payment fields. Also records payment rows into OpeCdxPag, cleans client text and sets the folio
' in a CFDI 4.0 XML file. Leer_Factura pads txtFac, loads the OpeDoc row and calls Calcular_SubIva
' for the line subtotal, leaving results in form-level fields. Grabar_cardex walks davCdx, copies
' each row into those same fields and calls Grabar_Cardex2, which builds a parameterized insert
' that Actualiza_DatosCdx runs on the connection Grabar_cardex holds open. Errors are shown in
' message boxes or swallowed, not rethrown.
Imports System.Data.SqlClient
Imports System.Xml
Imports CrystalDecisions.CrystalReports.Engine
Imports LorvaTo.Sat
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form


    '02/03/2024

    Private Sub Grabar_cardex()
        ' The connection stays open for the whole loop because every insert built by
        ' Grabar_Cardex2 runs on cnnBDOpe without opening it; it is closed and disposed only after
        ' the last row.
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        ' The series is set once and shared by every inserted row.
        strSer = mFeSer
        '
        For intI = 0 To davCdx.Count - 1
            ' Each davCdx row overwrites these shared fields, so all of them must be assigned
            ' before Grabar_Cardex2 reads them; no handler here catches a failed conversion.
            strNumFac = davCdx(intI)("aFac")
            decSalAnt = davCdx(intI)("aSalAnt")
            strNumPar = davCdx(intI)("aNumPar")
            decImp = davCdx(intI)("aCdxPag")

            strCliFac = davCdx(intI)("aCli")
            strUuidFac = davCdx(intI)("aUuidFac")

            strMon = davCdx(intI)("aMonFac")
            decTcaFac = davCdx(intI)("aTcaFac")
            strMetPagFac = davCdx(intI)("aMetPagFac")

            decTcaPag = davCdx(intI)("aTcaPag")
            decPagOri = davCdx(intI)("aPagOri")
            strPagMon = davCdx(intI)("aPagMon")
            decAplIva = davCdx(intI)("aAplIva")
            ' A failed insert is reported by Actualiza_DatosCdx, and the loop goes on with the
            ' next row.
            Grabar_Cardex2()
        Next
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
    End Sub

    Private Sub Actualiza_Datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            '
            cnnBDOpe.Open()
            '
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' Runs whatever SQL text strDatos holds at call time, on a connection it opens itself
            ' and closes and disposes in Finally.
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Cardex2()
        ' The VALUES list is positional, so these 15 parameters must follow the column order of
        ' OpeCdxPag.
        strFac = "INSERT INTO OpeCdxPag VALUES (@Folio,@Fac,@Ser,@SalAnt,@NumPar,@Imp,@Cli,@UuidFac,@Mon,@TcaFac,@MetPagFac,@TcaPag,@PagOri,@PagMon,@AplIva)"
        '
        dapFac.InsertCommand = New SqlCommand(strFac, cnnBDOpe)
        With dapFac.InsertCommand.Parameters
            .AddWithValue("@Folio", intFolio)
            ' If(x, String.Empty) sends an empty string in place of Nothing for unset string
            ' fields; the decimal fields need no such guard.
            .AddWithValue("@Fac", If(strNumFac, String.Empty))
            .AddWithValue("@Ser", If(strSer, String.Empty))
            .AddWithValue("@SalAnt", decSalAnt)
            .AddWithValue("@NumPar", If(strNumPar, String.Empty))
            .AddWithValue("@Imp", decImp)
            .AddWithValue("@Cli", If(strCliFac, String.Empty))
            .AddWithValue("@UuidFac", If(strUuidFac, String.Empty))
            .AddWithValue("@Mon", If(strMon, String.Empty))
            .AddWithValue("@TcaFac", decTcaFac)
            .AddWithValue("@MetPagFac", If(strMetPagFac, String.Empty))
            .AddWithValue("@TcaPag", decTcaPag)
            .AddWithValue("@PagOri", decPagOri)
            .AddWithValue("@PagMon", If(strPagMon, String.Empty))
            .AddWithValue("@AplIva", decAplIva)
        End With
        strDatos = strFac
        Actualiza_DatosCdx()
    End Sub

    Private Sub Actualiza_DatosCdx()
        Try
            ' Runs on cnnBDOpe, which Grabar_cardex must already have opened; because the command
            ' is disposed afterwards, Grabar_Cardex2 builds a new one for each row.
            cmdDatos = dapFac.InsertCommand
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Modificar_FolioXml()

        Dim docXml As New XmlDocument
        Dim atrXml As XmlAttributeCollection
        docXml.Load(strDocXml)
        ' Takes the first Comprobante element in the CFDI 4.0 namespace; a file with none makes
        ' this access throw.
        atrXml = docXml.GetElementsByTagName("Comprobante", "http://www.sat.gob.mx/cfd/4")(0).Attributes
        ' Character 96 of modVecFac (Mid is 1-based) picks the attribute spelling: "1" writes
        ' Folio, anything else writes lowercase folio, and XML treats these as different
        ' attributes.
        If Mid(modVecFac, 96, 1) = "1" Then
            atrXml("Folio").Value = intFolio
        Else
            atrXml("folio").Value = intFolio
        End If
        ' Saves over the same file it loaded.
        docXml.Save(strDocXml)
    End Sub

    Private Sub Eliminar_CaracteresRfc()
        Try
            ' Each listed character becomes a space, e.g. "A.B-C" becomes "A B C" here and "ABC"
            ' after the last line; an exception leaves mCli as far as it got.
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
            '
            mCli = Replace(mCli, "'", " ")
            mCli = Replace(mCli, "\", " ")
            mCli = Replace(mCli, "/", " ")
            mCli = Replace(mCli, ":", " ")
            mCli = Replace(mCli, "*", " ")
            mCli = Replace(mCli, "?", " ")
            mCli = Replace(mCli, "<", " ")
            mCli = Replace(mCli, ">", " ")
            mCli = Replace(mCli, "|", " ")
            mCli = Replace(mCli, Chr(34), " ")

            mCli = Replace(mCli, "  ", " ")
            ' Removing every space leaves a value with no separators at all.
            mCli = Replace(mCli, " ", "")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Asignar_mCli()
        Try
            ' Same substitutions as Eliminar_CaracteresRfc, but spaces survive: "S.A. de C.V."
            ' becomes "S A  de C V " and then "S A de C V ".
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
            '
            mCli = Replace(mCli, "'", " ")
            mCli = Replace(mCli, "\", " ")
            mCli = Replace(mCli, "/", " ")
            mCli = Replace(mCli, ":", " ")
            mCli = Replace(mCli, "*", " ")
            mCli = Replace(mCli, "?", " ")
            mCli = Replace(mCli, "<", " ")
            mCli = Replace(mCli, ">", " ")
            mCli = Replace(mCli, "|", " ")
            mCli = Replace(mCli, Chr(34), " ")

            ' A single Replace pass only shortens runs of spaces, so three spaces still leave two.
            mCli = Replace(mCli, "  ", " ")
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Leer_Factura()
        Try
            ' Reset first so a missing invoice leaves empty values for the caller to test through
            ' bolExisteFac.
            mUuidRel = ""
            decImp = 0
            strSer = ""
            '
            strMonFac = "MXN"
            strRfcPag = ""
            ' bolExisteFac becomes True only after a row is read. The next statement left-pads
            ' txtFac with zeros to modintDigFac characters, e.g. 6 digits turns "123" into
            ' "000123"; longer text makes StrDup throw into the outer Catch.
            bolExisteFac = False
            '

            txtFac.Text = StrDup(modintDigFac - Len(txtFac.Text), "0") & txtFac.Text
            ' intFacBD picks the current database (0) or one of two others (1, 2); any other value
            ' leaves the connection closed, so the queries throw and the outer Catch shows the
            ' message.
            Select Case intFacBD
                Case 0
                    cnnBDOpeFac.ConnectionString = modstrcnnBDOpe
                    cnnBDOpeFac.Open()
                Case 1
                    cnnBDOpeFac.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpeFac.Open()
                Case 2
                    cnnBDOpeFac.ConnectionString = strcnnBDOpeAnt2
                    cnnBDOpeFac.Open()
            End Select

            ' Only the invoice number is a parameter; the type literal comes from PreparaStr.
            strFac = "SELECT * FROM OpeDoc WHERE OpeDoc_Fac = @Fac AND OpeDoc_Tip = " & PreparaStr("F")
            cmdFac = New SqlCommand(strFac, cnnBDOpeFac)
            cmdFac.Parameters.AddWithValue("@Fac", txtFac.Text)
            ' The same query runs twice: the adapter fills dasFac for davFac, while the reader
            ' below supplies fields by column ordinal.
            dapFac.SelectCommand = New SqlCommand(strFac, cnnBDOpeFac)
            dapFac.SelectCommand.Parameters.AddWithValue("@Fac", txtFac.Text)
            dasFac = New DataSet
            dapFac.Fill(dasFac, "tabFac")
            darFac = cmdFac.ExecuteReader
            If darFac.HasRows Then
                davFac = New DataView
                davFac = dasFac.Tables("tabFac").DefaultView
                ' Only the first matching row is read.
                If darFac.Read Then

                    Try
                        ' Each column is read by ordinal inside its own Try, so a NULL or
                        ' differently typed value yields the Catch default instead of stopping the
                        ' read.
                        strCveCli = darFac.GetString(3).Trim()
                    Catch ex As Exception
                        strCveCli = ""
                    End Try

                    ' Leer_cli2 runs with strCveCli just set, and strCliRfc is copied into
                    ' strRfcPag after it returns.
                    Leer_cli2()
                    strRfcPag = strCliRfc

                    ' Calcular_SubIva fills decSub over a second connection while this reader
                    ' stays open on cnnBDOpeFac.
                    Calcular_SubIva()
                    '
                    Try
                        decIva = darFac.GetDecimal(13)
                    Catch ex As Exception
                        decIva = 0
                    End Try
                    decIva = claRedondeo.Redondeo(decIva, 2)
                    '02/03/2024
                    Try
                        decRetIva = darFac.GetDecimal(54)
                    Catch ex As Exception
                        decRetIva = 0
                    End Try
                    decRetIva = claRedondeo.Redondeo(decRetIva, 2)
                    Try
                        strTipFac = darFac.GetString(55)
                    Catch ex As Exception
                        strTipFac = "0"
                    End Try
                    ' Type "3" subtracts the retained IVA: subtotal 1000.00, IVA 160.00 and
                    ' retention 106.67 give 1053.33, while any other type gives 1160.00.
                    If strTipFac = "3" Then
                        decImpFac = decSub + decIva - decRetIva
                    Else
                        decImpFac = decSub + decIva
                    End If
                    '
                    decImpX = decImpFac

                    strSer = ""
                    Try
                        strCliFac = darFac.GetString(3).Trim()
                    Catch ex As Exception
                        strCliFac = ""
                    End Try
                    Try
                        mUuidRel = darFac.GetString(37)
                    Catch ex As Exception
                        mUuidRel = ""
                    End Try
                    '
                    Try
                        decTcaFac = darFac.GetDecimal(10)
                    Catch ex As Exception
                        ' A missing exchange rate defaults to 1; the value is also kept in
                        ' decTcaFacOri.
                        decTcaFac = 1
                    End Try
                    decTcaFacOri = decTcaFac
                    Try
                        strTipMon = darFac.GetString(14)
                    Catch ex As Exception
                        strTipMon = "0"
                    End Try
                    '
                    Try
                        strPolX = darFac.GetString(19).Trim()
                    Catch ex As Exception
                        strPolX = ""
                    End Try
                    Try
                        ' Keeps only the first three characters of the payment method, defaulting
                        ' to PUE.
                        strMetPagFac = (Mid(darFac.GetString(45), 1, 3))
                    Catch ex As Exception
                        strMetPagFac = "PUE"
                    End Try
                    '
                    Try
                        ' Falls back to today's date, and strAnoDoc takes its year.
                        datAnoDoc = darFac.GetDateTime(8)
                    Catch ex As Exception
                        datAnoDoc = Today.Date
                    End Try
                    '
                    Try
                        strAnoDoc = datAnoDoc.Year.ToString()
                    Catch ex As Exception
                        strAnoDoc = Today.Year.ToString()
                    End Try
                    '
                    bolExisteFac = True
                    '
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Finally closes the reader and connection on every path, including when no invoice
            ' matched.
            cmdFac.Dispose()
            dapFac.Dispose()
            If darFac IsNot Nothing Then darFac.Close()
            cnnBDOpeFac.Close()
            cnnBDOpeFac.Dispose()
        End Try
    End Sub

    Private Sub Calcular_SubIva()
        ' Uses the same intFacBD choice as Leer_Factura, so the sum comes from the database the
        ' invoice was read from.
        Select Case intFacBD
            Case 0
                cnnBDOpeSum.ConnectionString = modstrcnnBDOpe
                cnnBDOpeSum.Open()
            Case 1
                cnnBDOpeSum.ConnectionString = strcnnBDOpeAnt
                cnnBDOpeSum.Open()
            Case 2
                cnnBDOpeSum.ConnectionString = strcnnBDOpeAnt2
                cnnBDOpeSum.Open()
        End Select
        ' Sums aExt over vwMov for the already padded number in txtFac with type F.
        strSum = "SELECT SUM(aExt) FROM vwMov WHERE aFac = @Fac AND aTip = " & PreparaStr("F")
        cmdSum = New SqlCommand(strSum, cnnBDOpeSum)
        cmdSum.Parameters.AddWithValue("@Fac", txtFac.Text)

        Try
            ' With no matching rows SUM returns NULL, and assigning DBNull to a Decimal throws, so
            ' the Catch sets the subtotal to 0.
            decSub = cmdSum.ExecuteScalar()
        Catch ex As Exception
            decSub = 0
        End Try
        ' Rounded to two decimals before Leer_Factura adds IVA; a failed Open above is not caught
        ' here and reaches the Catch in Leer_Factura.
        decSub = claRedondeo.Redondeo(decSub, 2)

        cnnBDOpeSum.Close()
        cnnBDOpeSum.Dispose()
    End Sub

End Class
