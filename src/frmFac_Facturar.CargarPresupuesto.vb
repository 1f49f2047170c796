' Loads an existing quote or service sheet into the billing form and posts the accounting entry
' for the invoice or credit note. The quote header comes from OpePre and its lines from vwMpr;
' each line still owed is pushed to the grid before currency conversion and totals run. Posting an
' entry runs in a fixed order. Selecciona_strIncFolioCnt picks the monthly folio procedure,
' Genera_folioCnt executes it, Grabar_poliza inserts the CntPol header through Actualiza_DatosCnt,
' and Grabar_CdxCnt inserts the detail rows. These steps share form-level fields such as
' strIncFolioCnt, strClavePol, strDatos and bolErrorPol, so they must run in that order.
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Runtime.Serialization.Formatters.Binary
Imports SF_ConectorWS
Imports System.Net.Mail
Imports System.Web.Mail


Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that the receivables database can be opened: returns "" on success or the exception
    ''' message on failure. If cnnBDCxc is already open, no test is made and "" is returned. The
    ''' Finally block closes and disposes the connection even after a successful open.
    ''' </summary>
    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try

                cnnBDCxc.ConnectionString = Module1.modstrcnnBDCxc

                cnnBDCxc.Open()

                Return ""

            Catch ex As Exception
                Return ex.Message

            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Same check as PruebaConexion_BDCxc, against the policies connection string and cnnBDPol.
    ''' </summary>
    Public Function PruebaConexion_BDPol(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDPol.State <> ConnectionState.Open Then
            Try

                cnnBDPol.ConnectionString = Module1.modstrcnnBDPol

                cnnBDPol.Open()

                Return ""

            Catch ex As Exception
                Return ex.Message

            Finally
                cnnBDPol.Close()
                cnnBDPol.Dispose()
            End Try
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Sets bolExisteAge to True only when OpeAge has a row whose key equals txtAge.Text. Any error
    ''' is shown to the user and leaves the flag False.
    ''' </summary>
    Private Sub Leer_Agente()
        Try
            bolExisteAge = False

            cnnBDOpeAge.ConnectionString = Module1.modstrcnnBDOpe

            cnnBDOpeAge.Open()

            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = @Cve"

            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdAge = New SqlCommand(strAge, cnnBDOpeAge)
            cmdAge.Parameters.AddWithValue("@Cve", txtAge.Text)
            dapAge.SelectCommand = New SqlCommand(strAge, cnnBDOpeAge)
            dapAge.SelectCommand.Parameters.AddWithValue("@Cve", txtAge.Text)

            'Ejecutar la consulta
            darAge = cmdAge.ExecuteReader()

            ' Only the existence of a row is tested; none of its columns are read here.
            If darAge.HasRows Then
                'Leer el registro de la tabla
                If darAge.Read Then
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
    ''' Builds and saves the accounting entry. The key is the type, the two-digit month and a
    ''' six-digit folio. Credit notes use "NC" and everything else uses "PF". bolErrorPol tells the
    ''' caller whether the entry was written; strClavePol is cleared when no folio could be
    ''' obtained.
    ''' </summary>
    Private Sub Grabar_poliza()

        Try
            bolErrorPol = False

            If Module1.mBolNotaDeCredito = False Then
                ' modTipoF must be set before Selecciona_strIncFolioCnt, because the folio
                ' procedure call embeds it as its argument.
                Module1.modTipoF = "PF"
            Else
                Module1.modTipoF = "NC"

            End If

            Selecciona_strIncFolioCnt()

            Genera_folioCnt()
            ' Without a folio there is no valid key, so nothing is inserted.
            If bolErrorPol = True Then
                strClavePol = ""
                Exit Sub
            End If

            ' Left-pads the folio with zeros to six characters, e.g. 42 becomes "000042".
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") + intFolioCnt.ToString.Trim

            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            ' Pads the month to two digits, e.g. "3" becomes "03". With folio 42 this gives
            ' strClavePol = "PF03000042".
            Module1.modMesOpe = StrDup(2 - Len(Module1.modMesOpe.Trim), "0") + Module1.modMesOpe.Trim

            strClavePol = Module1.modTipoF + Module1.modMesOpe + strFolioCnt

            strDescPol = "POLIZA DE VENTA"

            Module1.modTipo = Module1.modTipoF
            Leer_TipPol()


            Try
                ' An empty or non-numeric exchange rate falls back to 1, so the entry is stored as
                ' if no conversion applied.
                decTca = CDec(txtTca.Text)
            Catch ex As Exception
                decTca = CDec("1.00000")
            End Try

            strNalExt = "N"

            ' Actualizar_Uuid runs only when davCdx2 has detail rows, and it runs before
            ' Module1.mUuid is written into the header.
            If davCdx2.Count > 0 Then
                Actualizar_Uuid()
            End If

            ' Values go into the positional INSERT in CntPol column order. Each one passes through
            ' PreparaStr; the empty strings fill columns that are not used for sales entries.
            strPol = "INSERT INTO CntPol VALUES (" + PreparaStr(strClavePol) + "," + PreparaStr(Module1.modTipoF) + "," _
        + PreparaStr(Module1.modMesOpe) + "," + PreparaStr(strFolioCnt) + "," _
                 + PreparaStr(strFechaG) + "," + PreparaStr("FAC") + "," _
                 + PreparaStr("") + "," _
                 + PreparaStr("") + "," _
                 + PreparaStr("") + "," _
                 + PreparaStr("") + "," _
                 + PreparaStr("") + "," _
                 + PreparaStr("") + "," + PreparaStr(Module1.mUuid) + "," + PreparaStr(strDescPol) + "," + PreparaStr(CStr(decTca)) + "," _
        + PreparaStr("") + "," + PreparaStr(strNalExt) + ")"

            ' The adapter command is only assigned here; the insert itself is executed by
            ' Actualiza_DatosCnt, which reads strDatos.
            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol

            Actualiza_DatosCnt()

            ' Actualiza_DatosCnt resets bolErrorPol and then sets it again on failure. Detail rows
            ' are therefore written only when the header insert succeeded.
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
    ''' Executes the command text that Selecciona_strIncFolioCnt prepared and stores the scalar
    ''' result as intFolioCnt. A failure sets bolErrorPol so Grabar_poliza can stop.
    ''' </summary>
    Private Sub Genera_folioCnt()
        Try
            cnnBDCntfolio.ConnectionString = Module1.modstrcnnBDCnt

            cnnBDCntfolio.Open()

            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdFolio = New SqlCommand(strIncFolioCnt, cnnBDCntfolio)

            'Ejecutar la consulta
            intFolioCnt = CInt(cmdFolio.ExecuteScalar())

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
    ''' Gets the next internal folio by executing strIncFolio against the operations database and
    ''' publishes it as a string in Module1.mFeFol. Failures are only shown to the user; no flag is
    ''' set.
    ''' </summary>
    Private Sub Genera_FolioInterno()
        'Generar el numero de folio y de pago
        Try

            'Realizar la conexión a la base de datos
            cnnBDCntfolio.ConnectionString = Module1.modstrcnnBDOpe

            cnnBDCntfolio.Open()

            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)

            'Ejecutar la consulta
            intFolio = CInt(cmdFolio.ExecuteScalar())

            Module1.mFeFol = CStr(intFolio)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()

        End Try
    End Sub


    Private Sub Grabar_CdxCnt()
        Dim cmdCdxCnt As SqlCommand

        Try
            cnnBDCntCdx.ConnectionString = Module1.modstrcnnBDCnt

            cnnBDCntCdx.Open()

            Dim strFechaG As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

            'Inicializar la clase SqlCommand con los valores para crear la cuenta
            cmdCdxCnt = New SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) values (@aClavePol,@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")
            ' strClavePol must already hold the key built by Grabar_poliza, otherwise the detail
            ' rows would not match the CntPol header.
            cmdCdxCnt.Parameters.AddWithValue("@aClavePol", strClavePol)
            cmdCdxCnt.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdCdxCnt.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdCdxCnt.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdCdxCnt.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdCdxCnt.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdCdxCnt.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdCdxCnt.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmdCdxCnt.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmdCdxCnt.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")

            cmdCdxCnt.Connection = cnnBDCntCdx

            'Actualizar el insert del Adptador
            dapCdx2.InsertCommand = cmdCdxCnt

            ' Update runs InsertCommand only for rows whose state is Added. Rows already accepted
            ' in the table are not written again.
            dapCdx2.Update(dasCdx2, "tblCdx2")


        Catch ex As Exception
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Chooses the folio procedure for the operating month, e.g. month "03" gives sp_Folio03Cnt
    ''' with the document type as its argument. A month outside 1 to 12 matches no case and leaves
    ''' strIncFolioCnt with its previous value.
    ''' </summary>
    Private Sub Selecciona_strIncFolioCnt()
        Select Case Val(Module1.modMesOpe)
            Case 1
                strIncFolioCnt = "EXEC dbo.sp_Folio01Cnt " + PreparaStr(Module1.modTipoF)
            Case 2
                strIncFolioCnt = "EXEC dbo.sp_Folio02Cnt " + PreparaStr(Module1.modTipoF)
            Case 3
                strIncFolioCnt = "EXEC dbo.sp_Folio03Cnt " + PreparaStr(Module1.modTipoF)
            Case 4
                strIncFolioCnt = "EXEC dbo.sp_Folio04Cnt " + PreparaStr(Module1.modTipoF)
            Case 5
                strIncFolioCnt = "EXEC dbo.sp_Folio05Cnt " + PreparaStr(Module1.modTipoF)
            Case 6
                strIncFolioCnt = "EXEC dbo.sp_Folio06Cnt " + PreparaStr(Module1.modTipoF)
            Case 7
                strIncFolioCnt = "EXEC dbo.sp_Folio07Cnt " + PreparaStr(Module1.modTipoF)
            Case 8
                strIncFolioCnt = "EXEC dbo.sp_Folio08Cnt " + PreparaStr(Module1.modTipoF)
            Case 9
                strIncFolioCnt = "EXEC dbo.sp_Folio09Cnt " + PreparaStr(Module1.modTipoF)
            Case 10
                strIncFolioCnt = "EXEC dbo.sp_Folio10Cnt " + PreparaStr(Module1.modTipoF)
            Case 11
                strIncFolioCnt = "EXEC dbo.sp_Folio11Cnt " + PreparaStr(Module1.modTipoF)
            Case 12
                strIncFolioCnt = "EXEC dbo.sp_Folio12Cnt " + PreparaStr(Module1.modTipoF)
        End Select
    End Sub

    ''' <summary>
    ''' Executes whatever SQL text is in strDatos as a non-query on the accounting database.
    ''' bolErrorPol ends up True only if this execution fails.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()

        Try
            bolErrorPol = False

            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
            cnnBDCnt.Open()

            'Establecer propiedades
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)

            'Ejecutar la instrucción de actualización
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolErrorPol = True

            MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Reads the single parameter row with key "0001" from CntPrm and copies its third column
    ''' (ordinal 2), trimmed, into Module1.modVecAud. bolExisteRegistro becomes True only when that
    ''' value was read.
    ''' </summary>
    Private Sub Leer_Parametros()
        strClave = "0001"
        Try
            bolExisteRegistro = False

            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt

            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " + PreparaStr("0001")


            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)


            'Ejecutar la consulta
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows Then
                'Leer el registro de la tabla
                If darCnt.Read Then 'Leer el registro
                    'Asignar los datos a las variables a usar y que provienen de la tabla
                    Try
                        Module1.modVecAud = darCnt.GetString(2).Trim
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
    ''' Loads a quote into the form: header fields, then the pending lines into the grid, dollar
    ''' conversion when the currency is dollars, and finally the totals. Both reads use modClave as
    ''' the key.
    ''' </summary>
    Private Sub Proceso_CargarPresupuesto()
        Try
            strClave = modClave
            Leer_Presupuesto()

            strClave = modClave
            Leer_Cdx()

            ' The radD state at this point was set by Leer_Presupuesto from the quote's currency
            ' column.
            If radD.Checked = True Then
                Convierte_a_Dolares()
            End If

            Calcula_total()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form header from the OpePre row whose key is strClave. Columns are read by
    ''' ordinal, so the SELECT * order of OpePre must not change. Each column has its own fallback
    ''' when it is null or of the wrong type. If no row exists, the form is left unchanged.
    ''' </summary>
    Private Sub Leer_Presupuesto()
        Try

            cnnBDOpe2.ConnectionString = Module1.modstrcnnBDOpe

            'Abrir la conexión
            cnnBDOpe2.Open()

            strDoc2 = "SELECT * FROM OpePre WHERE OpePre_Cve = @Cve"

            'Inicializar la clase SqlCommand con los valores para la consulta
            cmdDoc2 = New SqlCommand(strDoc2, cnnBDOpe2)
            cmdDoc2.Parameters.AddWithValue("@Cve", strClave)
            dapDoc2.SelectCommand = New SqlCommand(strDoc2, cnnBDOpe2)
            dapDoc2.SelectCommand.Parameters.AddWithValue("@Cve", strClave)

            'Ejecutar la consulta
            darDoc2 = cmdDoc2.ExecuteReader

            If darDoc2.HasRows Then 'Si existe el registro se carga sus datos
                'Leer el registro de la tabla
                If darDoc2.Read Then 'Leer el registro

                    'Asignar los datos a las variables a usar y que provienen de la tabla
                    Try
                        txtCli.Text = darDoc2.GetString(2).Trim
                    Catch ex As Exception
                        txtCli.Text = ""
                    End Try

                    Try
                        ' A missing date falls back to today, which also decides strAnoPre.
                        datFecPre = darDoc2.GetDateTime(3)
                    Catch ex As Exception
                        datFecPre = Today.Date
                    End Try

                    strAnoPre = Year(datFecPre).ToString

                    Try
                        lblIva.Text = darDoc2.GetDecimal(5).ToString
                    Catch ex As Exception
                        lblIva.Text = "0"
                    End Try

                    ' Shows the IVA rate with four decimals, e.g. 16 is shown as "16.0000".
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000").ToString

                    ' fraMon is enabled just long enough to set the currency option and then
                    ' locked, so the user cannot change the quote's currency.
                    fraMon.Enabled = True
                    'Verificamos si se trata de dolares o pesos
                    Try
                        strMon = darDoc2.GetString(7)
                        ' Only the value "0" means pesos. Any other value selects dollars, and a
                        ' read error defaults to pesos.
                        If strMon = "0" Then
                            radP.Checked = True
                        Else
                            radD.Checked = True
                        End If
                    Catch ex As Exception
                        radP.Checked = True
                    End Try

                    fraMon.Enabled = False
                    Try
                        txtIva.Text = darDoc2.GetDecimal(6).ToString
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try
                    decTotIva = CDec(txtIva.Text)

                    'convertir a dolares el iva (si es en dolares la moneda)
                    If radD.Checked = True Then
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


                    ' The quote's agent is used only when the user has not already entered one. It
                    ' is zero-padded to four characters, e.g. "7" becomes "0007".
                    If txtAge.Text = "" Then
                        Try
                            txtAge.Text = darDoc2.GetString(12).Trim
                            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") + txtAge.Text
                        Catch ex As Exception
                            txtAge.Text = ""
                        End Try
                    End If


                    Try
                        strCc = darDoc2.GetString(13)
                        ' "0" means cash and anything else means credit. On a read error cash is
                        ' selected, but strNomCc keeps its previous value.
                        If strCc = "0" Then
                            radCon.Checked = True
                            strNomCc = "CONTADO"
                        Else
                            radCre.Checked = True
                            strNomCc = "CREDITO"
                        End If
                    Catch ex As Exception
                        radCon.Checked = True
                    End Try

                    fraMon.Enabled = False


                End If 'Leer el registro

            End If 'Si existe el registro se carga sus datos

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
    ''' Loads the lines of quote modClave from vwMpr into dasCoc and exposes them through davCoc.
    ''' Carga_Status relies on this having run.
    ''' </summary>
    Private Sub Leer_Presupuesto2()

        Try

            cnnBDOpeCoc.ConnectionString = Module1.modstrcnnBDOpe

            'Abrir la conexión
            cnnBDOpeCoc.Open()

            strCoc = "SELECT * FROM vwMpr  WHERE aCve = @Cve"

            dapCoc.SelectCommand = New SqlClient.SqlCommand(strCoc, cnnBDOpeCoc)
            dapCoc.SelectCommand.Parameters.AddWithValue("@Cve", modClave)

            dasCoc = New DataSet

            dapCoc.Fill(dasCoc, "tabCoc")

            datCoc = dasCoc.Tables("tabCoc")

            If Not dasCoc Is Nothing Then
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
    ''' Derives strSta from the lines loaded by Leer_Presupuesto2. Rows are read from
    ''' dasCoc.Tables("tabCoc") by the same index as davCoc, which has no filter or sort, so the two
    ''' counts match.
    ''' </summary>
    Private Sub Carga_Status()
        If davCoc.Count > 0 Then


            For intJ = 0 To davCoc.Count - 1

                Try
                    dr1 = dasCoc.Tables("tabCoc").Rows(intJ)

                    ' A document is pending ("1") as soon as any line has less supplied than
                    ' ordered; a quantity not recorded counts as 0. Otherwise it is "0". With no
                    ' rows, strSta is left unchanged.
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

    ''' <summary>
    ''' Runs the same load sequence as Proceso_CargarPresupuesto, so a service sheet is read from
    ''' the same quote tables using modClave.
    ''' </summary>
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
    ''' Loads the lines of document strClave from vwMpr and then hands them to Registra_Cdx.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try

            cnnBDOpeCdxIns.ConnectionString = Module1.modstrcnnBDOpe

            'Abrir la conexión
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMpr WHERE aCve = @Cve"

            'Ejecutar la consulta
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)

            dasCdxIns = New DataSet

            ' The table is created as "tblcdxIns" and looked up as "tblCdxIns". DataSet table
            ' lookup ignores case when only one table differs by case, so both names refer to the
            ' same table.
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()


        End Try

        ' Registra_Cdx runs after the Finally block even if the query failed, on whatever view
        ' davCdxIns holds at that moment.
        Registra_Cdx()

    End Sub

    ''' <summary>
    ''' For each loaded line, works out the quantity still to invoice and the discounted unit price,
    ''' then adds the line to the grid through Leer_Ins and Registra_EnGrid. aIns, aUco and aTiv
    ''' have no fallback, so an error reading them leaves this method and ends the loop.
    ''' </summary>
    Private Sub Registra_Cdx()

        For intJ = 0 To davCdxIns.Count - 1
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = dr3("aIns")

            Try
                lblIns.Text = dr3("aTxt").Trim
            Catch ex As Exception
                lblIns.Text = ""
            End Try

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


            ' Pending quantity is ordered minus supplied, floored at zero. For example, 10 ordered
            ' and 4 supplied gives 6; 12 supplied gives 0.
            decCan -= decSur

            If decCan < 0 Then
                decCan = 0
            End If

            lblUni.Text = dr3("aUco")

            Try
                decUni = dr3("aUni")
            Catch ex As Exception
                decUni = 0
            End Try

            ' Applies the form's discount percentage to the unit price, e.g. 200 with decDsc 10
            ' becomes 180.
            decUni *= (1 - (decDsc / 100))

            Try
                decExt = dr3("aExt")
            Catch ex As Exception
                decExt = 0
            End Try

            strTiv = dr3("aTiv")

            ' Lines with nothing left to invoice are not added to the grid.
            If decCan <> 0 Then
                Leer_Ins()
                Registra_EnGrid()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same flow as Leer_Cdx, but reads the lines of document strClave from vwMov and passes them
    ''' to Registra_CdxNotaVta.
    ''' </summary>
    Private Sub Leer_CdxNotaVta()
        Try

            cnnBDOpeCdxIns.ConnectionString = Module1.modstrcnnBDOpe

            'Abrir la conexión
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMov WHERE aCve = @Cve"

            'Ejecutar la consulta
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dapCdxIns.SelectCommand.Parameters.AddWithValue("@Cve", strClave)

            dasCdxIns = New DataSet

            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()


        End Try

        Registra_CdxNotaVta()

    End Sub

End Class
