' Loads a budget's header and item lines into the retail invoicing form, and writes the accounting
' entry for a sale. Loading runs Leer_Presupuesto to fill the header controls and choose pesos or
' dollars, then Leer_Cdx reads the lines and Registra_Cdx passes each line with a positive
' remaining quantity to the grid, before currency conversion and totals. Posting gets a
' month-specific folio from a stored procedure, inserts the header row into CntPol and then the
' grid's debit and credit rows into CntCdx, with bolErrorPol carrying a failure from step to step.
' The methods share form-level connections, commands and readers, and each one opens its
' connection and closes and disposes it in Finally, so the calls must run one after another, not
' nested.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Totals the aDeb and aHab columns of davCdx2 by moving grdCdx2's current row upward from 0.
    ''' It then shows the row count and both sums with two decimals, and leaves the last row
    ''' selected. With three rows the loop reads indices 0, 1 and 2. With no rows the sums stay 0
    ''' and the current row is set to -1.
    ''' </summary>
    Private Sub Calcula_total2()

        decDebe = 0
        decHaber = 0

        intReg = davCdx2.Count

        grdCdx2.CurrentRowIndex = 0

        For intI = 1 To intReg

            decDebe = decDebe + davCdx2(grdCdx2.CurrentRowIndex)("aDeb")
            decHaber = decHaber + davCdx2(grdCdx2.CurrentRowIndex)("aHab")

            ' The index moves forward after each read, so pass intI reads row intI - 1. The last
            ' pass sets it one past the end, and it is moved back to the last row below.
            grdCdx2.CurrentRowIndex = intI

        Next

        lblReg2.Text = davCdx2.Count.ToString
        lblDebe.Text = (Format(decDebe, "#,##0.00")).ToString
        lblHaber.Text = (Format(decHaber, "#,##0.00")).ToString

        grdCdx2.CurrentRowIndex = intReg - 1

    End Sub
    ''' <summary>
    ''' Tests whether the accounting connection string can be opened. It returns an empty string on
    ''' success or when the connection is already open, and otherwise the exception message. The
    ''' Finally block runs even after the Return, so a successful test leaves cnnBDCnt closed and
    ''' disposed rather than open.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Same test as PruebaConexion_BDCnt, run with modstrcnnBDCxc on cnnBDCxc.
    ''' </summary>
    Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Prueba la conexión a la base BDCxc
        If Me.cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Same test as PruebaConexion_BDCnt, run with modstrcnnBDPol on cnnBDPol.
    ''' </summary>
    Function PruebaConexion_BDPol(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Prueba la conexión a la base BDPol
        If Me.cnnBDPol.State <> ConnectionState.Open Then
            Try
                cnnBDPol.ConnectionString = modstrcnnBDPol
                cnnBDPol.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDPol.Close()
                cnnBDPol.Dispose()
            End Try
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Sets bolExisteAge to True only when OpeAge has a row whose key equals txtAge.Text.
    ''' </summary>
    Private Sub Leer_Agente()
        ' Lee la tabla de agentes
        Try
            bolExisteAge = False

            cnnBDOpeAge.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAge.Open()

            ' The key is compared as text, so "7" and "0007" are different keys. Leer_Presupuesto
            ' pads the keys it loads to four digits.
            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = " & PreparaStr(txtAge.Text)
            cmdAge = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand = New SqlClient.SqlCommand(strAge, cnnBDOpeAge)
            darAge = cmdAge.ExecuteReader()
            ' Only whether a row exists matters here, and no column is read. After any error the
            ' message is shown and bolExisteAge stays False.
            If darAge.HasRows = True Then
                If darAge.Read() = True Then
                    bolExisteAge = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAge IsNot Nothing Then cmdAge.Dispose()
            dapAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpeAge.Close()
            cnnBDOpeAge.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the accounting entry for the sale: first the folio, then the CntPol header, then the
    ''' detail rows. If any step fails, bolErrorPol is left True for the caller.
    ''' </summary>
    Private Sub Grabar_poliza()
        ' Genera la poliza contable
        Try
            bolErrorPol = False

            ' Order matters here. The folio procedure depends on modMesOpe and modTipoF, and
            ' Genera_folio raises bolErrorPol on failure, so no header is inserted with a stale
            ' folio.
            Selecciona_strIncFolio()
            Genera_folio()
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If

            ' Pads the folio to six digits, so 42 becomes "000042". StrDup raises for a folio
            ' longer than six digits, and the outer Catch then sets bolErrorPol.
            strFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim

            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            ' Rewrites the shared modMesOpe itself with zero padding, so later code sees "03"
            ' rather than "3".
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The entry key is type, then two-digit month, then folio. With month "3" and folio 42
            ' it is modTipoF & "03000042".
            strClavePol = modTipoF & modMesOpe & strFolio

            strDescPol = "POLIZA DE VENTA"

            Leer_TipPol()

            Try
                ' A non-numeric exchange rate falls back to 1.
                decTca = txtTca.Text
            Catch ex As Exception
                decTca = "1.00000"
            End Try

            strNalExt = "N"

            ' The values are positional, so their order must match CntPol's column order. The
            ' blank entries fill columns left empty here.
            strPol = "INSERT INTO CntPol VALUES (" & _
                    PreparaStr(strClavePol) & "," & _
                    PreparaStr(modTipoF) & "," & _
                    PreparaStr(modMesOpe) & "," & _
                    PreparaStr(strFolio) & "," & _
                    PreparaStr(strFechaG) & "," & _
                    PreparaStr("FAC") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(mUuid) & "," & _
                    PreparaStr(strDescPol) & "," & _
                    PreparaStr(decTca) & "," & _
                    PreparaStr("") & "," & _
                    PreparaStr(strNalExt) & ")"

            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)

            ' The statement is run by Actualiza_DatosCnt, which reads strDatos and sets
            ' bolErrorPol if it fails.
            strDatos = strPol
            Actualiza_DatosCnt()


            ' Detail rows are written only after the header insert succeeded.
            If bolErrorPol = False Then
                Grabar_CdxCnt()
            End If
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Runs the statement chosen by Selecciona_strIncFolio on the accounting database and takes the
    ''' first column of the first result row as the new folio.
    ''' </summary>
    Private Sub Genera_folio()
        ' Genera el folio para la poliza
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()

            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)

            ' On error the message is shown, intFolio keeps the value it already had and
            ' bolErrorPol is set.
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same as Genera_folio, but against the operations database. Failures are only shown and
    ''' bolErrorPol is not set, so a caller can see a failure only in intFolio keeping its previous
    ''' value.
    ''' </summary>
    Private Sub Genera_folioOpe()
        ' Genera el folio para la poliza
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntfolio.Open()

            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)

            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Inserts every new row of tblCdx2 into CntCdx under the key built by Grabar_poliza.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        ' Graba el cardex de la contabilidad
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()

            Dim strFechaCdx As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            Dim aCmd As SqlCommand
            aCmd = New SqlClient.SqlCommand("Insert CntCdx " & _
                  "(CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) " & _
                  "values " & _
                  "(@aClavePol,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")

            ' The entry key is one fixed value shared by every inserted row. The other parameters
            ' take their values from the same-named columns of each row being saved.
            aCmd.Parameters.AddWithValue("@aClavePol", strClavePol)
            aCmd.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            aCmd.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            aCmd.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            aCmd.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            aCmd.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            aCmd.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            aCmd.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            aCmd.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            aCmd.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")

            aCmd.Connection = cnnBDCntCdx

            dapCdx2.InsertCommand = aCmd

            ' Update runs InsertCommand once for each row of tblCdx2 in the Added state. The
            ' adapter accepts the rows it saves, so a later call does not insert them again.
            dapCdx2.Update(dasCdx2, "tblCdx2")

        Catch ex As Exception
            ' Sets the flag that Grabar_poliza leaves for its caller.
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the folio procedure for the operating month: Val("03") is 3, which gives
    ''' dbo.sp_Folio03Cnt with modTipoF as its argument. A month outside 1 to 12 matches no case,
    ''' and strIncFolio keeps whatever statement it already held.
    ''' </summary>
    Private Sub Selecciona_strIncFolio()
        ' selecciona strIncFolio
        Select Case Val(modMesOpe)
            Case 1
                strIncFolio = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(modTipoF)
            Case 2
                strIncFolio = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(modTipoF)
            Case 3
                strIncFolio = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(modTipoF)
            Case 4
                strIncFolio = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(modTipoF)
            Case 5
                strIncFolio = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(modTipoF)
            Case 6
                strIncFolio = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(modTipoF)
            Case 7
                strIncFolio = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(modTipoF)
            Case 8
                strIncFolio = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(modTipoF)
            Case 9
                strIncFolio = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(modTipoF)
            Case 10
                strIncFolio = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(modTipoF)
            Case 11
                strIncFolio = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(modTipoF)
            Case 12
                strIncFolio = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(modTipoF)

        End Select
    End Sub
    ''' <summary>
    ''' Executes strDatos on cnnBDCnt. The flag is reset at the start, so after this call
    ''' bolErrorPol reflects only this statement.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        'actualiza datos en la tabla CntPol

        Try
            bolErrorPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            Call cmdDatos.ExecuteNonQuery()

        Catch ex As Exception

            bolErrorPol = True
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads parameter row "0001" of CntPrm into modVecAud.
    ''' </summary>
    Private Sub Leer_Parametros()
        strClave = "0001"

        Try
            bolExisteRegistro = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() = True Then
                    Try
                        ' Reads the third column of the parameter row. bolExisteRegistro turns
                        ' True only when that value was read.
                        modVecAud = darCnt.GetString(2).Trim
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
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
    ''' Loads budget modClave in a fixed order: the header first, because it sets the pesos or
    ''' dollars option tested here, then its lines, then the totals. An exception that escapes a
    ''' step, such as an unreadable text column in Registra_Cdx, is shown and skips the remaining
    ''' steps.
    ''' </summary>
    Private Sub Proceso_CargarPresupuesto()
        Try
            strClave = modClave
            Leer_Presupuesto()

            strClave = modClave
            Leer_Cdx()
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If
            Calcula_total()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the OpePre row for strClave and copies its columns into the form by position. Each
    ''' column has its own Try, so a null or wrongly typed value only replaces that one field with
    ''' its default. If no row matches, the controls keep their previous contents.
    ''' </summary>
    Private Sub Leer_Presupuesto()
        Try
            cnnBDOpe2.ConnectionString = modstrcnnBDOpe
            cnnBDOpe2.Open()

            strDoc2 = "SELECT * FROM OpePre WHERE OpePre_Cve = " & PreparaStr(strClave)
            cmdDoc2 = New SqlClient.SqlCommand(strDoc2, cnnBDOpe2)
            dapDoc2.SelectCommand = New SqlClient.SqlCommand(strDoc2, cnnBDOpe2)
            darDoc2 = cmdDoc2.ExecuteReader()

            If darDoc2.HasRows = True Then
                If darDoc2.Read() = True Then
                    'carga datos del cliente
                    Try
                        txtCli.Text = darDoc2.GetString(2).Trim
                    Catch ex As Exception
                        txtCli.Text = ""
                    End Try

                    ' obtiene algunas variables
                    Try
                        datFecPre = darDoc2.GetDateTime(3)
                    Catch ex As Exception
                        datFecPre = Today.Date
                    End Try
                    ' The year comes from the stored date, or from today when that date could not
                    ' be read.
                    strAnoPre = Year(datFecPre).ToString
                    Try
                        lblIva.Text = darDoc2.GetDecimal(5).ToString
                    Catch ex As Exception
                        lblIva.Text = "0"

                    End Try
                    ' A rate of 16 is shown as "16.0000".
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000").ToString
                    ' Obtiene valores anteriores
                    Try
                        strMon = darDoc2.GetString(7)
                        ' "0" selects pesos and any other value selects dollars. A read failure
                        ' defaults to pesos.
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try
                    ' The currency is fixed by the budget, so its option group is locked.
                    fraMon.Enabled = False

                    ' Obtiene valores anteriores
                    Try
                        txtIva.Text = darDoc2.GetDecimal(6).ToString
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try
                    decTotIva = txtIva.Text
                    If radD.Checked = True Then
                        ' For dollar budgets the stored tax amount is divided by decTca, which
                        ' must already be set. For example, 1600 at a rate of 20 is shown as
                        ' 80.00.
                        decTotIva = decTotIva / decTca
                    End If
                    txtIva.Text = Format(decTotIva, "#,##0.00")

                    Try
                        txtTabIva.Text = darDoc2.GetString(8)
                    Catch ex As Exception
                        txtTabIva.Text = "0"
                    End Try

                    Try
                        txtHoj.Text = darDoc2.GetString(10).Trim
                    Catch ex As Exception
                        txtHoj.Text = ""
                    End Try
                    Try
                        txtOrd.Text = darDoc2.GetString(11).Trim
                    Catch ex As Exception
                        txtOrd.Text = ""
                    End Try
                    Try
                        txtAge.Text = darDoc2.GetString(12).Trim
                        ' Pads the agent key to four digits, so "7" becomes "0007". A key longer
                        ' than four characters makes StrDup raise, and the field is then cleared.
                        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") + txtAge.Text
                    Catch ex As Exception
                        txtAge.Text = ""
                    End Try
                    Try
                        strCc = darDoc2.GetString(13)
                        ' "0" selects radCon and any other value selects radCre. A read failure
                        ' selects radCon.
                        If strCc = "0" Then
                            radCon.Checked = True
                        Else
                            radCre.Checked = True
                        End If
                    Catch ex As Exception
                        radCon.Checked = True
                    End Try
                    fraMon.Enabled = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdDoc2 IsNot Nothing Then cmdDoc2.Dispose()
            dapDoc2.Dispose()
            If darDoc2 IsNot Nothing Then darDoc2.Close()
            cnnBDOpe2.Close()
            cnnBDOpe2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lines of budget modClave from vwMpr into tabCoc and exposes them through datCoc
    ''' and davCoc for Carga_Status. On failure the message is shown and davCoc keeps its previous
    ''' view.
    ''' </summary>
    Private Sub Leer_Presupuesto2()
        ' va jalar los insumos del presupuesto
        Try
            cnnBDOpeCoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCoc.Open()

            strCoc = "SELECT * FROM vwMpr  WHERE aCve = " & PreparaStr(modClave)
            dapCoc.SelectCommand = New SqlClient.SqlCommand(strCoc, cnnBDOpeCoc)
            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")

            datCoc = dasCoc.Tables("tabCoc")

            If (dasCoc Is Nothing) = False Then

                davCoc = New DataView
                davCoc = dasCoc.Tables("tabCoc").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose()
            dasCoc.Dispose()
            cnnBDOpeCoc.Close()
            cnnBDOpeCoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets strSta from the lines loaded by Leer_Presupuesto2, reading tabCoc rows by index up to
    ''' davCoc.Count. Lines with ordered 5 and supplied 5, then ordered 3 and supplied 1, give "0"
    ''' and then "1", and the loop stops.
    ''' </summary>
    Private Sub Carga_Status()
        If davCoc.Count > 0 Then
            For intJ = 0 To davCoc.Count - 1
                ' An error on a row is ignored, so strSta keeps the value set by the previous row.
                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)

                    ' A single line with less supplied than ordered marks the whole document as
                    ' pending ("1"); a quantity not recorded counts as 0, as Registra_Cdx takes it.
                    ' With no lines, strSta is left as it was.
                    If If(IsDBNull(dr1("aSur")), 0, dr1("aSur")) < If(IsDBNull(dr1("aCan")), 0, dr1("aCan")) Then
                        strSta = "1"
                        Exit For
                    Else
                        strSta = "0"
                    End If

                Catch ex As Exception

                End Try
            Next

        End If
    End Sub
    Private Sub Proceso_CargarHojaServ()
        Try
            strClave = modClave
            Leer_Presupuesto()

            strClave = modClave
            Leer_Cdx()
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If
            Calcula_total()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Loads the lines of budget strClave from vwMpr and hands them to Registra_Cdx. The table is
    ''' filled as "tblcdxIns" but read as "tblCdxIns". DataSet table lookup ignores case when only
    ''' one table matches, so both names refer to the same table. On failure, Exit Sub skips
    ''' Registra_Cdx after the Finally cleanup.
    ''' </summary>
    Private Sub Leer_Cdx()
        ' Lee el cardex de insumos detallados partiendo del c/o
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMpr WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If (dasCdxIns Is Nothing) = False Then

                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        ' This runs only when the load succeeded.
        Registra_Cdx()

    End Sub
    ''' <summary>
    ''' Turns each loaded line into a grid entry for the quantity still to invoice. Each line's
    ''' values are set in the shared fields and labels before Registra_EnGrid is called. Numeric
    ''' columns fall back to 0 when unreadable, but aIns, aTxt, aUco and aTiv are read without a
    ''' guard. An unreadable value in one of those stops the loop with an exception that reaches the
    ''' caller.
    ''' </summary>
    Private Sub Registra_Cdx()
        For intJ = 0 To davCdxIns.Count - 1

            ' Toma la clave del insumo
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = dr3("aIns")
            lblIns.Text = dr3("aTxt")

            Try
                decCan = dr3("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decSur = dr3("aSur")
            Catch ex As Exception
                decSur = 0
            End Try
            ' The remaining quantity is ordered minus supplied, never below 0. For example, 10
            ' ordered and 4 supplied gives 6, and 4 ordered and 6 supplied gives 0.
            decCan = decCan - decSur
            If decCan < 0 Then
                decCan = 0
            End If
            lblUni.Text = dr3("aUco")
            Try
                decUni = dr3("aUni")
            Catch ex As Exception
                decUni = 0
            End Try
            ' Applies the percentage discount in decDsc, so a unit price of 100 with decDsc 10
            ' becomes 90.
            decUni = decUni * (1 - (decDsc / 100))
            Try
                decExt = dr3("aExt")
            Catch ex As Exception
                decExt = 0
            End Try
            strTiv = dr3("aTiv")

            ' Lines that are fully supplied are not added to the grid.
            If decCan <> 0 Then
                ' Pone los datos en el grid
                Registra_EnGrid()
            End If

        Next
    End Sub

End Class
