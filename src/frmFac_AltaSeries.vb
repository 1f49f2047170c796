''' <summary>
''' Maintains serial-number records in the OpeSerie table, each linking a serie to an insumo, a
''' proveedor, a purchase invoice, a pedimento, a client, a sales invoice and their dates. Pressing
''' Enter or Down on a serie loads it through Leer_Serie and unlocks the other fields. Key and
''' change handlers then move focus from field to field, and each code box looks itself up once it
''' reaches its maximum length. Proceso_grabar updates or inserts depending on bolExisteSerie, and
''' Proceso_borrar deletes; both log through Registra_seguridad and reset through Proceso_cancelar.
''' Clicking the logo rewrites the stored names for every serie.
''' </summary>
Public Class frmFac_AltaSeries

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declaraciones"
    Dim claExhibeLogo As New claseExhibeLogo 'clase para exhibir el logo
    '
    Dim cnnBDOpe As New SqlClient.SqlConnection 'Conexion con la base de datos Catalgos
    Dim cnnBDOpePrv As New SqlClient.SqlConnection 'Conexion con la base de datos Operaciones
    Dim cnnBDOpeIns As New SqlClient.SqlConnection 'Conexion con la base de datos Operaciones
    Dim cnnBDOpeCli As New SqlClient.SqlConnection 'Conexion con la base de datos Operaciones
    Dim cnnBDOpeSerie As New SqlClient.SqlConnection 'Conexion con la base de datos Operaciones
    Dim cnnBDPolPol As New SqlClient.SqlConnection 'Conexion con la base de datos Polizas
    Dim dapSerie As New SqlClient.SqlDataAdapter ' Adaptador para las consultas
    Dim cmdSerie As New SqlClient.SqlCommand 'Comando SQL
    Dim darSerie As SqlClient.SqlDataReader 'Lector de renglones
    ''' <summary>
    ''' Leer_Series fills these. davSerie.Count decides how many rows the logo batch processes, and
    ''' the rows themselves are read from the tblSer table in dasSerie.
    ''' </summary>
    Dim dasSerie As New DataSet 'DataSet para la consutla
    Dim davSerie As New DataView 'DataView de la tabla de series
    Dim datSerie As New DataTable 'Tabla de series
    ''' <summary>
    ''' Holds the last SQL text built for the serie table. Leer_Serie, Proceso_grabar,
    ''' Proceso_borrar and Leer_Series all reuse it.
    ''' </summary>
    Dim strSerie As String ' Cadena para guardar la consulta SQL
    ' ----------------Variables para grid
    Dim dapSer As New SqlClient.SqlDataAdapter
    Dim strSer As String

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    '
    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim darPrv As SqlClient.SqlDataReader
    Dim dasPrv As New DataSet
    Dim strPrv As String
    '
    Dim dapCli As New SqlClient.SqlDataAdapter
    Dim cmdCli As New SqlClient.SqlCommand
    Dim darCli As SqlClient.SqlDataReader
    Dim dasCli As New DataSet
    Dim strCli As String
    '
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim dasPol As New DataSet
    Dim strPol As String
    '
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    '
    Dim bolExisteAse As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExisteZon As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteDes As Boolean
    ''' <summary>
    ''' Leer_Serie sets this when the key is found. Proceso_grabar reads it to choose between UPDATE
    ''' and INSERT.
    ''' </summary>
    Dim bolExisteSerie As Boolean
    Dim bolExisteTip As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteSer As Boolean
    Dim bolExistePol As Boolean
    ''' <summary>
    ''' Each Leer_ method resets its flag to False and sets it True only when a row is read. The
    ''' TextChanged handlers read the flag right after the call to decide between clearing the error
    ''' mark and showing it.
    ''' </summary>
    Dim bolExisteIns As Boolean
    Dim bolExistePrv As Boolean
    Dim decHor As Decimal
    Dim decMin As Decimal
    Dim decHrs As Decimal
    Dim decImp As Decimal
    ' -----------------------  mensajes de error
    Dim intMensaje As Integer ' Variable para el tipo de mensaje
    Dim intMax As Integer 'Variable para la cantidad de iteraciones
    Dim intDv As Integer
    Dim Respuesta As Object
    '
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' The full insumo key is the tipo digit followed by the insumo code. For example, "1" and
    ''' "00042" give "100042", which Mid splits back as characters 1 and 2 to 6.
    ''' </summary>
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim strCve As String
    Dim strNom As String
    Dim strClave As String
    Dim strFechaG As String
    Dim strChkPolSis As String
    Dim strChkPolSop As String
    Dim strPerSis As String
    Dim strPerSop As String
    Dim strSta As String
    Dim strFac As String
    Dim strFechaC As String
    Dim strFechaP As String
    Dim strFechaV As String
    Dim strFechaI As String
    Dim strNomIns As String
    Dim strNomPrv As String
    Dim strNomCli As String
    Dim strNomCom As String
    ''' <summary>
    ''' strClaveSer is the key of the row the logo batch is updating. strAduImp is assigned only by
    ''' the pedimento consult and by the field reset, and Proceso_grabar stores it in
    ''' OpeSerie_AduPed.
    ''' </summary>
    Dim strClaveSer As String
    Dim strAduImp As String
    ''' <summary>
    ''' The current row in the logo batch.
    ''' </summary>
    Dim dr1 As DataRow

    Dim claRegSeg As New claseRegistraSeguridad
#End Region

#Region "Metodos de operaciones con la BD"

    Private Sub frmFac_AltaSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        'Para exhibir el logo, se cargan las propiedades
        claExhibeLogo.clase_ExhibeLogo()
        'Inicializa el valor del logo
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' This order puts the form in its starting state: the fields are cleared, every entry
        ' control is disabled, and only the serie box is enabled, so a serie must be entered
        ' before anything else.
        Msg_Error() 'Inicializar mensajes de error
        Inicializar_camposTxt() 'Inicializa los campos
        ActivarInactivar_campos(False)
        txtSerie.Enabled = True
        Dim objLogoSierra As claseLogoSierra
        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        objLogoSierra = New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        '
        Try
            ' When this read succeeds, its image replaces the one set from claExhibeLogo. A
            ' failure is swallowed and the earlier image stays.
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        '
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtSerie.Focus()
    End Sub

    ''' <summary>
    ''' Clears the fields as on a reset. Fields guarded by a checked chkPrv or chkCli keep their
    ''' values.
    ''' </summary>
    Private Sub frmFac_AltaSeries_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '
        Inicializar_camposTxt() 'Inicializa los campos
        txtSerie.Focus()
    End Sub
    ''' <summary>
    ''' An empty serie keeps focus here. Otherwise the other fields are enabled and filled by
    ''' Leer_Serie, and the serie box is locked so the key cannot change while its record is edited.
    ''' Only Proceso_cancelar unlocks it again.
    ''' </summary>
    Private Sub txtSerie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSerie.KeyDown
        'Si se oprime enter o flecha abajo
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSerie.Text) = 0 Or txtSerie.Text = "" Then
                txtSerie.Focus()
            Else
                ActivarInactivar_campos(True)
                Leer_Serie()
                txtSerie.Enabled = False
                txtTip.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so the text box does not process their characters.
    ''' The Enter action itself comes from KeyDown.
    ''' </summary>
    Private Sub txtSerie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSerie.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Validation waits until the text is as long as MaxLength. Val turns it into a number: 0, 1
    ''' and 3 clear the error and move to the insumo, while any other value, such as "2", keeps
    ''' focus here with the error shown.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        'Si ya entro el tama;o de texto entra a validar
        If Len(txtTip.Text) = txtTip.MaxLength Then
            Select Case Val(txtTip.Text)
                Case 0, 1, 3 'Admitido
                    'Quita el error del error provider
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus() 'Cambia el foco al siguiente campo
                Case Else 'No valido
                    'Manda poner el error en el error provider
                    ErrorProv.SetError(txtTip, "Tipo inválido.  Autorizado sólo 1 y 3")
                    txtTip.Focus()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys such as Backspace reach the box. Enter, Tab, Escape and every
    ''' other character are swallowed.
    ''' </summary>
    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        'Parte  para validar los datos del tipo
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leer_Ins builds its key from txtTip plus this box, so the tipo must already be present. On a
    ''' miss it beeps and keeps focus here with the error mark, and the proveedor box stays
    ''' unreached.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.TextChanged
        'Si ya entro el tama;o de texto entra a validar
        If Len(txtIns.Text) = txtIns.MaxLength Then
            Leer_Ins()
            If bolExisteIns = True Then
                'Quita el error del error provider
                ErrorProv.SetError(txtIns, "")
                txtPrv.Focus() 'Cambia el foco al siguiente campo
            Else
                Beep()
                'Manda poner el error en el error provider
                ErrorProv.SetError(txtIns, "No existe el insumo")
                txtIns.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape goes back to the tipo box without clearing anything.
    ''' </summary>
    Private Sub txtIns_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTip.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Left-pads the code with zeros to five characters, so "42" becomes StrDup(3, "0") &amp; "42",
    ''' which is "00042". The change raises TextChanged, which runs the lookup if the padded length
    ''' equals MaxLength. The box must hold at most five characters, since a negative count makes
    ''' StrDup throw.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        'Si se oprime enter o flecha abajo
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) = 0 Then
                txtIns.Focus()
            Else
                txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same filter as for the tipo, so the padded key is made of digits only.
    ''' </summary>
    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        'Parte  para validar los datos del insumo
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The insumo key begins with the tipo digit, so focus is sent back to txtTip until it has a
    ''' value.
    ''' </summary>
    Private Sub txtIns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.GotFocus
        If Len(txtTip.Text) = 0 Then
            txtTip.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Looks the proveedor up once the text is at full length. A hit clears the error and moves to
    ''' the purchase invoice, while a miss beeps and keeps focus here.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        'Si ya entro el tama;o de texto entra a validar
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            Leer_Prv()
            If bolExistePrv = True Then
                'Quita el error del error provider
                ErrorProv.SetError(txtPrv, "")
                txtFacCom.Focus() 'Cambia el foco al siguiente campo
            Else
                Beep()
                'Manda poner el error en el error provider
                ErrorProv.SetError(txtPrv, "No existe el proveedor")
                txtPrv.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same zero padding as the insumo, so "7" becomes "00007" and can then trigger the lookup in
    ''' TextChanged.
    ''' </summary>
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        'Si se oprime enter o flecha abajo
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        'Parte  para validar los datos del proveedor
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leer_Cli fills lblCli and lblNomCom on a hit, and focus then moves to the sales invoice. A
    ''' miss beeps and keeps focus here.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        'Si ya entro el tama;o de texto entra a validar
        If Len(txtCli.Text) = txtCli.MaxLength Then
            Leer_Cli()
            If bolExisteCli = True Then
                'Quita el error del error provider
                ErrorProv.SetError(txtCli, "")
                txtFacVta.Focus() 'Cambia el foco al siguiente campo
            Else
                Beep()
                'Manda poner el error en el error provider
                ErrorProv.SetError(txtCli, "No existe el cliente")
                txtCli.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same zero padding as the insumo and proveedor codes.
    ''' </summary>
    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        'Si se oprime enter o flecha abajo
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCli.Text) = 0 Then
                txtCli.Focus()
            Else
                txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
            End If
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        'Parte  para validar los datos del cliente
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the insumo box, Up or Escape here discards the whole entry through Proceso_cancelar.
    ''' This clears the fields, except groups kept by chkPrv or chkCli, and unlocks the serie box.
    ''' </summary>
    Private Sub txtCli_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp
        'Si se oprime la tecla escape para cancelar
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    ''' <summary>
    ''' The label shows days from the picked date to today. A date ten days back gives "10" and a
    ''' future date gives a negative number. Each picker then hands focus on along the chain:
    ''' purchase date to pedimento, pedimento date to client, sale date to the last date, last date
    ''' to the insumo.
    ''' </summary>
    Private Sub dtpFecCom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecCom.ValueChanged
        lblDiaCom.Text = DateDiff(DateInterval.Day, dtpFecCom.Value, Today.Date).ToString
        txtPed.Focus()
    End Sub

    Private Sub dtpFecPed_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecPed.ValueChanged
        lblDiaPed.Text = DateDiff(DateInterval.Day, dtpFecPed.Value, Today.Date).ToString
        txtCli.Focus()
    End Sub

    Private Sub dtpFecVta_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecVta.ValueChanged
        lblDiaVta.Text = DateDiff(DateInterval.Day, dtpFecVta.Value, Today.Date).ToString
        dtpFecIns.Focus()
    End Sub

    ''' <summary>
    ''' The last date in the chain sends focus back to the insumo box.
    ''' </summary>
    Private Sub dtpFecIns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecIns.ValueChanged
        lblDiaIns.Text = DateDiff(DateInterval.Day, dtpFecIns.Value, Today.Date).ToString
        txtIns.Focus()
    End Sub

    ''' <summary>
    ''' A non-empty modClaveSerie follows the same path as Enter in the serie box. After Leer_Serie,
    ''' modPedImpX and modFecImpX overwrite the pedimento and its date, so they must be assigned
    ''' after the load to take effect.
    ''' </summary>
    Private Sub mnuConSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSerie.Click
        'Consulta de series existentes
        Dim objFrmConSeries As New frmFac_ConsultarSeries
        objFrmConSeries.ShowDialog()
        objFrmConSeries.Dispose()

        If modClaveSerie = "" Then
            txtSerie.Focus()
        Else
            txtSerie.Text = modClaveSerie
            ActivarInactivar_campos(True)
            Leer_Serie()
            txtPed.Text = modPedImpX
            dtpFecPed.Value = modFecImpX
            txtSerie.Enabled = False
            txtTip.Focus()
        End If

    End Sub

    ''' <summary>
    ''' modTip is set to 1 before the dialog opens. The returned key is split into its tipo digit
    ''' and five-digit code. txtTip is assigned first so that the lookup raised by assigning txtIns
    ''' combines the new tipo.
    ''' </summary>
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        modTip = 1
        Dim objFrmConIns As New frmFac_ConsultaInsumos
        objFrmConIns.ShowDialog()
        objFrmConIns.Dispose()

        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2, 5)
            txtPrv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Assigning txtPrv.Text raises txtPrv_TextChanged, which runs the proveedor lookup when the
    ''' code is at full length.
    ''' </summary>
    Private Sub mnuConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim objFrmConPrv As New frmFac_ConsultarProv
        objFrmConPrv.ShowDialog()
        objFrmConPrv.Dispose()

        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            txtFacCom.Focus()
        End If

    End Sub

    ''' <summary>
    ''' modRep and modTip are both set to 0 before the dialog opens. A non-empty modClave only moves
    ''' focus on to the pedimento, and txtFacCom is not filled here.
    ''' </summary>
    Private Sub mnuConFacCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFacCom.Click
        modRep = 0
        modTip = 0
        Dim objFrmConFactComp As New frmFac_ConsultarFacComp
        objFrmConFactComp.ShowDialog()
        objFrmConFactComp.Dispose()
        If modClave = "" Then
            txtFacCom.Focus()
        Else
            txtPed.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Assigning txtCli.Text raises the client lookup through TextChanged. That handler also
    ''' decides where focus goes next.
    ''' </summary>
    Private Sub mnuConCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCli.Click
        Dim objFrmConClientes As New frmFac_ConsultaClientes
        objFrmConClientes.ShowDialog()
        objFrmConClientes.Dispose()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
        End If

    End Sub

    ''' <summary>
    ''' Besides the pedimento and its date, modAdu is copied into strAduImp. This is the only place
    ''' in the form that gives the aduana a non-empty value, and the value ends up in
    ''' OpeSerie_AduPed on save.
    ''' </summary>
    Private Sub mnuConPed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPed.Click
        Dim objFrmConPed As New frmFac_ConsultarPedimentos
        objFrmConPed.ShowDialog()
        objFrmConPed.Dispose()
        If modClavePedimento = "" Then
            txtPed.Focus()
        Else
            txtPed.Text = modClavePedimento.Trim
            dtpFecPed.Value = modFechaPed
            strAduImp = modAdu
            txtCli.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The choice is made on modClave, while the text comes from modFacturar and the date from
    ''' modFecha.
    ''' </summary>
    Private Sub mnuConFacVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFacVta.Click
        modRep = 0
        modTip = 0
        Dim objFrmConFacVta As New frmFac_ConsultarFacturas
        objFrmConFacVta.ShowDialog()
        objFrmConFacVta.Dispose()
        If modClave = "" Then
            txtFacVta.Focus()
        Else
            txtFacVta.Text = modFacturar.Trim
            dtpFecVta.Value = modFecha
            dtpFecIns.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The serie and aduana are cleared on every call. With chkPrv checked, the purchase-side group
    ''' (tipo, insumo, proveedor, purchase invoice, pedimento and their dates) survives; with chkCli
    ''' checked, the sale-side group survives. This lets consecutive series reuse shared values. The
    ''' error marks are cleared in every case.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtSerie.Text = ""
        strAduImp = ""
        If Not chkPrv.Checked Then
            txtTip.Text = ""
            txtIns.Text = ""
            lblIns.Text = ""
            txtPrv.Text = ""
            lblPrv.Text = ""
            txtFacCom.Text = ""
            dtpFecCom.Value = Today.ToShortDateString
            lblDiaCom.Text = ""
            txtPed.Text = ""
            dtpFecPed.Value = Today.ToShortDateString
            lblDiaPed.Text = ""
        End If
        If Not chkCli.Checked Then
            txtCli.Text = ""
            lblCli.Text = ""
            lblNomCom.Text = ""
            txtFacVta.Text = ""
            dtpFecVta.Value = Today.ToShortDateString
            lblDiaVta.Text = ""
            dtpFecIns.Value = Today.ToShortDateString
            lblDiaIns.Text = ""
        End If

        ErrorProv.SetError(txtIns, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtCli, "")
    End Sub

    ''' <summary>
    ''' Enables or disables every entry control and the Guardar, Nuevo and Borrar buttons together.
    ''' txtSerie is left out, and callers set it to the opposite state themselves.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtTip.Enabled = bolValor
        txtIns.Enabled = bolValor
        txtPrv.Enabled = bolValor
        chkPrv.Enabled = bolValor
        txtFacCom.Enabled = bolValor '
        dtpFecCom.Enabled = bolValor
        txtPed.Enabled = bolValor
        dtpFecPed.Enabled = bolValor
        txtCli.Enabled = bolValor '
        chkCli.Enabled = bolValor
        txtFacVta.Enabled = bolValor
        dtpFecVta.Enabled = bolValor
        txtCli.Enabled = bolValor
        dtpFecIns.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        BorrarToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Reads the row by column position: 1 insumo key, 2 proveedor, 3 purchase invoice, 4 its date,
    ''' 5 pedimento, 6 its date, 7 client, 8 sales invoice, 9 its date, 10 last date. OpeSerie's
    ''' column order must therefore stay as it is. When no row is found the controls are left as
    ''' they were, and bolExisteSerie stays False, so a save inserts.
    ''' </summary>
    Private Sub Leer_Serie()
        strClave = txtSerie.Text
        Try
            bolExisteSerie = False
            cnnBDOpeSerie.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSerie.Open()
            strSerie = "SELECT * FROM OpeSerie WHERE OpeSerie_Cve = " & PreparaStr(strClave)
            cmdSerie = New SqlClient.SqlCommand(strSerie, cnnBDOpeSerie)
            dapSerie.SelectCommand = New SqlClient.SqlCommand(strSerie, cnnBDOpeSerie)
            darSerie = cmdSerie.ExecuteReader
            If darSerie.HasRows = True Then 'Si se encontro la serie
                If darSerie.Read = True Then
                    ' GetString and GetDateTime throw on NULL. Each field has its own Try, so a
                    ' NULL column becomes an empty text or today's date without stopping the
                    ' others.
                    Try
                        strClaveIns = darSerie.GetString(1).Trim
                    Catch ex As Exception
                        strClaveIns = ""
                    End Try
                    ' Assigning these boxes raises their TextChanged handlers. At full length
                    ' those handlers look up the insumo, proveedor and client, filling lblIns,
                    ' lblPrv, lblCli and lblNomCom, and they also move focus. For that reason the
                    ' caller sets focus afterwards.
                    txtTip.Text = Mid(strClaveIns, 1, 1)
                    txtIns.Text = Mid(strClaveIns, 2, 5)
                    Try
                        txtPrv.Text = darSerie.GetString(2).Trim
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try
                    Try
                        txtFacCom.Text = darSerie.GetString(3).Trim
                    Catch ex As Exception
                        txtFacCom.Text = ""
                    End Try
                    Try
                        dtpFecCom.Value = darSerie.GetDateTime(4)
                    Catch ex As Exception
                        dtpFecCom.Value = Today
                    End Try
                    ' The day count is recomputed here because a DateTimePicker raises
                    ' ValueChanged only when the value actually changes, so an unchanged date
                    ' would leave the label stale.
                    lblDiaCom.Text = DateDiff(DateInterval.Day, dtpFecCom.Value, Today.Date).ToString
                    '
                    Try
                        txtPed.Text = darSerie.GetString(5).Trim
                    Catch ex As Exception
                        txtPed.Text = ""
                    End Try
                    Try
                        dtpFecPed.Value = darSerie.GetDateTime(6)
                    Catch ex As Exception
                        dtpFecPed.Value = Today
                    End Try
                    lblDiaPed.Text = DateDiff(DateInterval.Day, dtpFecPed.Value, Today.Date).ToString
                    '
                    Try
                        txtCli.Text = darSerie.GetString(7).Trim
                    Catch ex As Exception
                        txtCli.Text = ""
                    End Try
                    Try
                        txtFacVta.Text = darSerie.GetString(8).Trim
                    Catch ex As Exception
                        txtFacVta.Text = ""
                    End Try
                    Try
                        dtpFecVta.Value = darSerie.GetDateTime(9)
                    Catch ex As Exception
                        dtpFecVta.Value = Today
                    End Try
                    lblDiaVta.Text = DateDiff(DateInterval.Day, dtpFecVta.Value, Today.Date).ToString
                    '
                    Try
                        dtpFecIns.Value = darSerie.GetDateTime(10)
                    Catch ex As Exception
                        dtpFecIns.Value = Today
                    End Try
                    lblDiaIns.Text = DateDiff(DateInterval.Day, dtpFecIns.Value, Today.Date).ToString
                    ' The record is marked as found only after every column has been read.
                    bolExisteSerie = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Runs on a hit, a miss and an error alike. The reader is closed only if ExecuteReader
            ' got as far as creating it.
            cmdSerie.Dispose()
            dapSerie.Dispose()
            If darSerie IsNot Nothing Then darSerie.Close()
            cnnBDOpeSerie.Close()
            cnnBDOpeSerie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Column 2 fills lblCli and column 25 fills lblNomCom. A NULL column leaves its label empty,
    ''' but the client still counts as found.
    ''' </summary>
    Private Sub Leer_Cli()
        '
        Try
            bolExisteCli = False
            'Intenta conectar con la base de datos
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtCli.Text)
            'Ejecuta la busqueda
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows = True Then 'Si se encontro el cliente
                If darCli.Read = True Then
                    'Sustituir datos en las cajas
                    Try
                        lblCli.Text = darCli.GetString(2).Trim
                    Catch ex As Exception
                        lblCli.Text = ""
                    End Try
                    Try
                        lblNomCom.Text = darCli.GetString(25).Trim
                    Catch ex As Exception
                        lblNomCom.Text = ""
                    End Try
                    'Se encontro el registro
                    bolExisteCli = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Column 1 of the insumo row fills lblIns. The key needs both boxes, for example "1" and
    ''' "00042" give "100042".
    ''' </summary>
    Private Sub Leer_Ins()
        'Clave del insumo es el la union de tipo e insumo
        strClaveIns = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False

            'Intenta conectar con la base de datos
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            'Ejecuta la busqueda
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then 'Si se encontro el insumo
                If darIns.Read = True Then
                    'Sustituir datos en las cajas
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    'Se encontro el registro
                    bolExisteIns = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The key is trimmed before quoting. Column 2 of the proveedor row fills lblPrv.
    ''' </summary>
    Private Sub Leer_Prv()
        '
        strClave = txtPrv.Text.Trim
        Try
            bolExistePrv = False
            'Intenta conectar con la base de datos
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            'Ejecuta la busqueda
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = True Then 'Si se encontro el proveedor
                If darPrv.Read = True Then
                    'Sustituir datos en las cajas
                    Try
                        lblPrv.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    'Se encontro el registro
                    bolExistePrv = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        If ValidaDesc() = False Then Exit Sub
        'Graba los valores en la tabla de series
        strClave = txtSerie.Text.Trim
        strClaveIns = txtTip.Text & txtIns.Text
        ' Each picker's text is parsed by CDate and written as eight digits: year, then month and
        ' day zero-padded. For example, day 5 of month 3 ends in "0305". This text is then quoted
        ' like any other value.
        strFechaC = Format(CDate(dtpFecCom.Text), "yyyyMMdd").ToString
        strFechaP = Format(CDate(dtpFecPed.Text), "yyyyMMdd").ToString
        strFechaV = Format(CDate(dtpFecVta.Text), "yyyyMMdd").ToString
        strFechaI = Format(CDate(dtpFecIns.Text), "yyyyMMdd").ToString
        strNomIns = lblIns.Text.Trim
        strNomPrv = lblPrv.Text.Trim
        strNomCli = lblCli.Text.Trim
        strNomCom = lblNomCom.Text.Trim

        Try
            'Si ya existe la serie
            If bolExisteSerie = True Then
                'Actualiza la tabla OpeSerie
                strSerie = "UPDATE OpeSerie " & _
"SET  OpeSerie_Ins = " & PreparaStr(strClaveIns) & _
" ,OpeSerie_Prv = " & PreparaStr(txtPrv.Text) & _
" ,OpeSerie_FacCom = " & PreparaStr(txtFacCom.Text.Trim) & _
" ,OpeSerie_FecCom = " & PreparaStr(strFechaC) & _
" ,OpeSerie_Ped = " & PreparaStr(txtPed.Text.Trim) & _
" ,OpeSerie_FecPed = " & PreparaStr(strFechaP) & _
" ,OpeSerie_Cli = " & PreparaStr(txtCli.Text) & _
" ,OpeSerie_FacVta = " & PreparaStr(txtFacVta.Text.Trim) & _
" ,OpeSerie_FecVta = " & PreparaStr(strFechaV) & _
" ,OpeSerie_FecIns = " & PreparaStr(strFechaI) & _
" ,OpeSerie_AduPed = " & PreparaStr(strAduImp) & _
" WHERE OpeSerie_Cve = " & PreparaStr(strClave)

                'Ejecuta la actualizacion de la tabla OpeSerie
                dapSerie.UpdateCommand = New SqlClient.SqlCommand(strSerie, cnnBDOpe)
                ' Actualiza_datos executes the statement from strDatos on its own freshly opened
                ' connection.
                strDatos = strSerie
                ' Actualiza_datos shows its own error and does not rethrow. A failed statement
                ' is reported through bolError and leaves the form as entered.
                Actualiza_datos()
                If bolError Then Exit Sub
                ' The audit entry uses type "M", and its text joins the serie, the insumo code and
                ' its description. Mid keeps the first 200 characters, so a 230-character text
                ' loses its last 30.
                strTipo = "M"
                strActividad = "Modificación: Serie, " & strClave & ", " & txtIns.Text.Trim & " " & lblIns.Text.Trim
                If Len(strActividad) > 200 Then strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Beep()
            Else 'Si no existe el registro
                ' The record is marked as existing before the insert runs. The flag is put back to
                ' False below if Actualiza_datos reports a failure.
                bolExisteSerie = True
                ' The VALUES are matched to OpeSerie's columns by position, in the same order
                ' Leer_Serie reads them, with the aduana last.
                strSerie = "INSERT INTO OpeSerie VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strClaveIns) & "," & PreparaStr(txtPrv.Text) & "," & PreparaStr(txtFacCom.Text.Trim) & "," & PreparaStr(strFechaC) & "," & PreparaStr(txtPed.Text.Trim) & "," & PreparaStr(strFechaP) & "," & PreparaStr(txtCli.Text) & "," & PreparaStr(txtFacVta.Text.Trim) & "," & PreparaStr(strFechaV) & "," & PreparaStr(strFechaI) & "," & PreparaStr(strAduImp) & ")"
                'Ejecuta la insercion
                dapSerie.InsertCommand = New SqlClient.SqlCommand(strSerie, cnnBDOpe)
                strDatos = strSerie
                Actualiza_datos()
                If bolError Then
                    bolExisteSerie = False
                    Exit Sub
                End If
                ' Type "A" marks a new record in the audit trail, and its text is built and cut to
                ' 200 characters like the update's.
                strTipo = "A"
                strActividad = "Alta: Serie, " & strClave & ", " & txtIns.Text.Trim & " " & lblIns.Text.Trim
                If Len(strActividad) > 200 Then strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Beep()
            End If

        Catch ex As Exception
            ' Catches failures outside Actualiza_datos, such as CDate on date text it cannot
            ' parse. The form is still reset afterwards.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSerie.Dispose()
        End Try
        ' Runs after both branches unless the statement failed, so the form is reset and the serie
        ' box reopened.
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Returns the form to the state Load leaves it in: fields cleared, entry controls disabled and
    ''' only the serie box open with focus.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtSerie.Enabled = True
        txtSerie.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Case 1 of Exhibe_mensaje stores the Yes/No choice in Respuesta. vbYes and
        ' DialogResult.Yes share the value 6, so the comparison holds. Answering No deletes
        ' nothing, but the form is still reset.
        intMensaje = 1
        Exhibe_mensaje()

        If Respuesta = vbYes Then 'Si se confirmo el borrar
            strClave = txtSerie.Text
            Try
                'Borra el registro de la tabla de series
                strSerie = "DELETE OpeSerie WHERE OpeSerie_Cve = " & PreparaStr(txtSerie.Text.Trim)
                'Ejecuta el borrado
                dapSerie.DeleteCommand = New SqlClient.SqlCommand(strSerie, cnnBDOpe)
                strDatos = strSerie
                Actualiza_datos()
                ' Exit Try skips the audit entry on a failed delete. Finally and the reset below
                ' still run.
                If bolError Then Exit Try
                strTipo = "B"
                strActividad = "Baja: Serie, " & strClave & ", " & txtIns.Text.Trim & " " & lblIns.Text.Trim
                If Len(strActividad) > 200 Then strActividad = Mid(strActividad, 1, 200)
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapSerie.Dispose()
            End Try
        End If
        Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Opens cnnBDOpe for this one statement and closes it again, unlike Actualiza_datos2. bolError
    ''' is reset first, so an earlier failure does not carry over into this call's result.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolError = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolError = True
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills slots 0 to 7 of the eleven-slot MsgErr array.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Returns True in every case, so the check at the top of Proceso_grabar never stops a save.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input becomes the bare word NULL. Anything else has each single
    ''' quote doubled, is trimmed and is wrapped in quotes, so "ab'c " becomes "'ab''c'". Every
    ''' value placed in this form's SQL passes through here.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Only case 1 sets Respuesta. Case 2 just informs, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1 'Desea borrar el registro
                'Respuesta almacena la opcion seleccionada
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    '--------------------------------------------------------------------
    'Rutina para actualizar los nombres guardados en las series
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        ' Loads every serie with its related names. When the table is empty or the load failed,
        ' the count is zero and nothing below runs.
        Leer_Series()
        If davSerie.Count > 0 Then
            intMax = davSerie.Count
            ' Parametros_ProgressBar reads intMax, so intMax must be set first. With 40 rows the
            ' bar gets Maximum 40 and advances one step per row.
            Parametros_ProgressBar()
            ' The four connections are opened once for the batch because Leer_Ins2, Leer_Prv2,
            ' Leer_Cli2 and Actualiza_datos2 use them without opening or closing them.
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intDv = 0 To davSerie.Count - 1
                PBar1.PerformStep()
                Try
                    ' Rows are taken from the table by index up to the view's count. The view is
                    ' the table's default view with no filter set here, so the two line up.
                    dr1 = dasSerie.Tables("tblSer").Rows(intDv)
                    Try
                        ' Converting a DBNull item to String throws. Each Catch turns that into an
                        ' empty key.
                        strClaveSer = dr1.Item("aCve")
                    Catch ex As Exception
                        strClaveSer = ""
                    End Try
                    Try
                        ' strClave is reused as the lookup key for the insumo, then the proveedor,
                        ' then the client. Each read must therefore come directly before its own
                        ' lookup.
                        strClave = dr1.Item("aIns")
                    Catch ex As Exception
                        strClave = ""
                    End Try
                    Leer_Ins2()
                    Try
                        strClave = dr1.Item("aPrv")
                    Catch ex As Exception
                        strClave = ""
                    End Try
                    Leer_Prv2()
                    Try
                        strClave = dr1.Item("aCli")
                    Catch ex As Exception
                        strClave = ""
                    End Try
                    ' A blank client key skips the lookup and blanks both client names, which
                    ' Actualizar_Info then writes as NULL.
                    If Len(strClave.Trim) > 0 Then
                        Leer_Cli2()
                    Else
                        strNomCli = ""
                        strNomCom = ""
                    End If
                    ' Writes the names gathered in strNomIns, strNomPrv, strNomCli and strNomCom
                    ' onto the row keyed by strClaveSer.
                    Actualizar_Info()
                Catch ex As Exception

                End Try
            Next

            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

            PBar1.Visible = False
            ' Reports how many rows the view held, whether or not each update succeeded.
            MessageBox.Show(davSerie.Count.ToString & " series.  Fin de proceso...", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' The INNER JOINs keep only series whose insumo, proveedor and client keys each match a row.
    ''' The aliases aCve, aIns, aPrv and aCli are the names PicLogo_Click reads, and rows come
    ''' ordered by serie key.
    ''' </summary>
    Private Sub Leer_Series()
        'lee todos los renglones de la tabla de series
        Try
            cnnBDOpeSerie.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSerie.Open()
            strSerie = "SELECT OpeSerie.OpeSerie_Cve AS aCve, OpeSerie.OpeSerie_Ins AS aIns, OpeSerie.OpeSerie_Prv AS aPrv, OpeSerie.OpeSerie_FacCom AS aFacCom, OpeSerie.OpeSerie_FecCom AS aFecCom, OpeSerie.OpeSerie_Ped AS aPed, OpeSerie.OpeSerie_FecPed AS aFecPed, OpeSerie.OpeSerie_Cli AS aCli, OpeSerie.OpeSerie_FacVta AS aFacVta, OpeSerie.OpeSerie_FecVta AS aFecVta, OpeSerie.OpeSerie_FecIns AS aFecIns, OpeSerie.OpeSerie_AduPed AS aAduPed, OpeIns.OpeIns_Des AS aNomIns, OpePrv.OpePrv_Nom AS aNomPrv, OpeCli.OpeCli_Nom AS aNomCli, OpeCli.OpeCli_NomCom AS aNomCom FROM  OpeSerie INNER JOIN OpeIns ON OpeSerie.OpeSerie_Ins = OpeIns.OpeIns_Cve INNER JOIN OpePrv ON OpeSerie.OpeSerie_Prv = OpePrv.OpePrv_Cve INNER JOIN OpeCli ON OpeSerie.OpeSerie_Cli = OpeCli.OpeCli_Cve ORDER BY OpeSerie_Cve"
            dapSerie.SelectCommand = New SqlClient.SqlCommand(strSerie, cnnBDOpeSerie)
            dasSerie = New DataSet
            dapSerie.Fill(dasSerie, "tblSer")
            datSerie = dasSerie.Tables("tblSer")
            If Not dasSerie Is Nothing Then
                davSerie = New DataView
                davSerie = dasSerie.Tables("tblSer").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSerie.Dispose()
            dasSerie.Dispose()
            cnnBDOpeSerie.Close()
            cnnBDOpeSerie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Leer_Ins, but takes its key from strClave and returns the description in
    ''' strNomIns instead of a label. It runs on cnnBDOpeIns as already opened by the caller.
    ''' strNomIns is cleared first so a miss writes NULL.
    ''' </summary>
    Private Sub Leer_Ins2()

        Try
            bolExisteIns = False
            strNomIns = ""

            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            'Ejecuta la busqueda
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then 'Si se encontro el insumo
                If darIns.Read = True Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    'Se encontro el registro
                    bolExisteIns = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Leer_Prv on the caller's open cnnBDOpePrv, returning column 2 in strNomPrv. It is
    ''' emptied first, so a miss yields NULL in the update.
    ''' </summary>
    Private Sub Leer_Prv2()
        Try
            bolExistePrv = False
            strNomPrv = ""
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            'Ejecuta la busqueda
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = True Then 'Si se encontro el proveedor
                If darPrv.Read = True Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try
                    'Se encontro el registro
                    bolExistePrv = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            darPrv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Leer_Cli on the caller's open cnnBDOpeCli. Columns 2 and 25 go to strNomCli and
    ''' strNomCom, both cleared before the query.
    ''' </summary>
    Private Sub Leer_Cli2()
        Try
            bolExisteCli = False
            strNomCli = ""
            strNomCom = ""
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(strClave)
            'Ejecuta la busqueda
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            darCli = cmdCli.ExecuteReader
            If darCli.HasRows = True Then 'Si se encontro el cliente
                If darCli.Read = True Then
                    Try
                        strNomCli = darCli.GetString(2).Trim
                    Catch ex As Exception
                        strNomCli = ""
                    End Try
                    Try
                        strNomCom = darCli.GetString(25).Trim
                    Catch ex As Exception
                        strNomCom = ""
                    End Try
                    'Se encontro el registro
                    bolExisteCli = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
        End Try
    End Sub

    Private Sub Actualizar_Info()
        'Graba los nombres en la tabla de series

        Try
            ' Sets the four stored names, with blank ones becoming NULL, and sets OpeSerie_AduPed
            ' to the same fixed text on each row the batch reaches. Any exception here is ignored,
            ' so the loop goes on.
            strSer = "UPDATE OpeSerie " & _
"SET OpeSerie_NomIns = " & PreparaStr(strNomIns) & _
" ,OpeSerie_NomPrv = " & PreparaStr(strNomPrv) & _
" ,OpeSerie_NomCli = " & PreparaStr(strNomCli) & _
" ,OpeSerie_NomCom = " & PreparaStr(strNomCom) & _
" ,OpeSerie_AduPed = " & PreparaStr("MEXICALI BC") & _
" WHERE OpeSerie_Cve = " & PreparaStr(strClaveSer)
            dapSer.UpdateCommand = New SqlClient.SqlCommand(strSer, cnnBDOpe)
            strDatos = strSer
            Actualiza_datos2()
        Catch ex As Exception
        Finally
            dapSerie.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe as opened by PicLogo_Click and does not touch bolError. A failing
    ''' row shows its own message while the batch continues.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a zero-based bar of intMax unit steps and makes it visible. PicLogo_Click hides it
    ''' again when the loop ends.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region

#Region "Metodos para menu de botones"
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        'con este procedimiento se avalua el boton de GRABAR del menu de botones cuando se le da clic al boton con el mouse
        Try
            ' Any exception that escapes Proceso_grabar is discarded here without a message.
            Proceso_grabar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        'con este procedimiento se avalua el boton de Nuevo del menu de botones cuando se le da clic al boton con el mouse
        Try
            ' Starts a new entry through the same reset used for cancelling.
            Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        'con este procedimiento se avalua el boton de Borrar del menu de botones cuando se le da clic al boton con el mouse
        Try
            Proceso_borrar()
        Catch ex As Exception
        End Try
        ' Proceso_borrar has already reset the form. This runs the reset and sets focus again,
        ' including after an exception was swallowed above.
        Proceso_cancelar()
        txtSerie.Focus()
    End Sub
#End Region

End Class
