' Lets the user fill carrier-document fields from a picker dialog and makes sure the operational
' database has the tables and indexes those fields use. Each picker handler sets mTip, opens
' frmFac_CartaPorteData modally, and after it closes reads mRowData as tab-separated fields into a
' fixed group of text boxes. mTip is therefore assigned before the dialog opens and mRowData is
' read only after it closes. One handler builds a new identifier instead of picking a row, and a
' key filter restricts the vehicle weight box. RevisarBDOpe reads the column schema once, creates
' each missing table with a unique index on its key column, adds two catalog indexes, and returns
' whether every statement succeeded.
Imports System.Data.SqlClient

Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click
        ' The wait cursor covers the dialog's lifetime; it is reset once the dialog returns and
        ' again at the end of the handler.
        Cursor.Current = Cursors.WaitCursor
        '*******************************************
        Dim FrmDatos As New frmFac_CartaPorteData
        ' mTip = 4 requests the driver pick, whose 26 fields fill the _ft boxes below. The other
        ' handlers in this file use 2 for the vehicle and 3 for either trailer.
        mTip = 4
        ' ShowDialog blocks until the picker closes, so mRowData is read only after the user has
        ' picked or cancelled.
        FrmDatos.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' explicitly.
        FrmDatos.Dispose()
        '*******************************************
        Cursor.Current = Cursors.Default
        ' mRowData holds the picked row as tab-separated fields and is empty when nothing was
        ' picked. The driver pick needs at least 26 fields, indexes 0 to 25 in the order assigned
        ' below. Fewer fields raise IndexOutOfRangeException.
        If (mRowData = "") = False Then
            ' The field order matches the column order of the Cp_Ft table created in RevisarBDOpe:
            ' RFC, name, licence, type and its description, and so on through the postal code
            ' description at index 25.
            txtRfcFig_ft.Text = mRowData.Split(vbTab)(0)
            txtNomFig_ft.Text = mRowData.Split(vbTab)(1)
            txtNumLic_ft.Text = mRowData.Split(vbTab)(2)
            txtTipFig_ft.Text = mRowData.Split(vbTab)(3)
            txtTipFigDes_ft.Text = mRowData.Split(vbTab)(4)
            txtRegId_ft.Text = mRowData.Split(vbTab)(5)
            txtResFis_ft.Text = mRowData.Split(vbTab)(6)
            txtResFisDes_ft.Text = mRowData.Split(vbTab)(7)
            txtParTra_ft.Text = mRowData.Split(vbTab)(8)
            txtParTraDes_ft.Text = mRowData.Split(vbTab)(9)
            txtCalle_ft.Text = mRowData.Split(vbTab)(10)
            txtNumExt_ft.Text = mRowData.Split(vbTab)(11)
            txtNumInt_ft.Text = mRowData.Split(vbTab)(12)
            txtCol_ft.Text = mRowData.Split(vbTab)(13)
            txtColDes_ft.Text = mRowData.Split(vbTab)(14)
            txtCveLoc_ft.Text = mRowData.Split(vbTab)(15)
            txtLoc_ft.Text = mRowData.Split(vbTab)(16)
            txtRef_ft.Text = mRowData.Split(vbTab)(17)
            txtCveMun_ft.Text = mRowData.Split(vbTab)(18)
            txtMun_ft.Text = mRowData.Split(vbTab)(19)
            txtEdo_ft.Text = mRowData.Split(vbTab)(20)
            txtEdoDes_ft.Text = mRowData.Split(vbTab)(21)
            txtPai_ft.Text = mRowData.Split(vbTab)(22)
            txtPaiDes_ft.Text = mRowData.Split(vbTab)(23)
            txtCp_ft.Text = mRowData.Split(vbTab)(24)
            txtCpDes_ft.Text = mRowData.Split(vbTab)(25)
        End If
        '*************************************************
        If Not (String.IsNullOrEmpty(txtTipFigDes_ft.Text)) Then
            ' The description boxes are only ever made visible here, never hidden again. A later
            ' pick whose description is empty leaves an already visible box showing with blank
            ' text. If nothing was picked, the current text decides visibility just the same.
            txtTipFigDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtResFisDes_ft.Text)) Then
            txtResFisDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtParTraDes_ft.Text)) Then
            txtParTraDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtColDes_ft.Text)) Then
            txtColDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtLoc_ft.Text)) Then
            txtLoc_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtMun_ft.Text)) Then
            txtMun_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtEdoDes_ft.Text)) Then
            txtEdoDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtPaiDes_ft.Text)) Then
            txtPaiDes_ft.Visible = True
        End If
        If Not (String.IsNullOrEmpty(txtCpDes_ft.Text)) Then
            txtCpDes_ft.Visible = True
        End If
        '*************************************************

        txtRfcFig_ft.Focus()
        ' Focus moves to the RFC box so the user can check or edit the picked driver straight
        ' away.
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click
        Cursor.Current = Cursors.WaitCursor
        '*******************************************
        mIdCCP_cp = "CCC" & Guid.NewGuid.ToString.Remove(0, 3)
        ' The generated value is kept in mIdCCP_cp and also shown in txtIdCCP_cp, so both hold the
        ' same identifier until the next click.
        txtIdCCP_cp.Text = mIdCCP_cp
        '*******************************************

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        Cursor.Current = Cursors.WaitCursor
        '*******************************************
        Dim FrmDatos As New frmFac_CartaPorteData
        ' mTip = 2 requests the vehicle pick. Thirteen fields, indexes 0 to 12, are read below, in
        ' the same order as the non-identity columns of Cp_Tr.
        mTip = 2
        FrmDatos.ShowDialog()
        FrmDatos.Dispose()
        '*******************************************
        Cursor.Current = Cursors.Default
        If (mRowData = "") = False Then
            txtPlaVeh_Tr.Text = mRowData.Split(vbTab)(0)
            txtDescrp_Tr.Text = mRowData.Split(vbTab)(1)
            txtConVeh_Tr.Text = mRowData.Split(vbTab)(2)
            txtConVehDes_Tr.Text = mRowData.Split(vbTab)(3)
            ' The model year goes into the combo's Text directly, so a value not in its list still
            ' shows as typed.
            cmbAno_Tr.Text = mRowData.Split(vbTab)(4)
            txtPesoBrutoVeh_Tr.Text = mRowData.Split(vbTab)(5)
            txtAseRes_Tr.Text = mRowData.Split(vbTab)(6)
            txtPolRes_Tr.Text = mRowData.Split(vbTab)(7)
            txtAseMed_Tr.Text = mRowData.Split(vbTab)(8)
            txtPolMed_Tr.Text = mRowData.Split(vbTab)(9)
            txtAseCar_Tr.Text = mRowData.Split(vbTab)(10)
            txtPolCar_Tr.Text = mRowData.Split(vbTab)(11)
            ' The insurance premium at index 12 is the only field converted, so an empty field is
            ' first turned into "0". Otherwise CDec would throw on the empty string.
            Dim auxPriSeg As String = mRowData.Split(vbTab)(12)
            If (String.IsNullOrEmpty(auxPriSeg)) Then
                auxPriSeg = "0"
            End If
            ' CDec parses with the current culture, and N2 formats with group separators and two
            ' decimals. For example, under a culture with comma grouping and a point as the
            ' decimal, "1234.5" becomes "1,234.50". Text that is not numeric throws
            ' InvalidCastException.
            txtPriSeg_Tr.Text = CDec(auxPriSeg).ToString("N2")

        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        Cursor.Current = Cursors.WaitCursor
        '*******************************************
        Dim FrmDatos As New frmFac_CartaPorteData
        ' mTip = 3 requests the trailer pick. This handler writes the four fields, in Cp_Tr_Re
        ' column order, to the first trailer's boxes.
        mTip = 3
        FrmDatos.ShowDialog()
        FrmDatos.Dispose()
        '*******************************************
        Cursor.Current = Cursors.Default
        If (mRowData = "") = False Then
            txtPlaRem_Tr.Text = mRowData.Split(vbTab)(0)
            txtPlaRemDes_Tr.Text = mRowData.Split(vbTab)(1)
            txtSubTip_Tr.Text = mRowData.Split(vbTab)(2)
            txtSubTipDes_Tr.Text = mRowData.Split(vbTab)(3)
            ' Unlike the driver handler, the subtype description is shown whenever a row was
            ' picked, even if its text is empty.
            txtSubTipDes_Tr.Visible = True
        End If
        '*******************************************
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem40.Click
        Cursor.Current = Cursors.WaitCursor
        '*******************************************
        Dim FrmDatos As New frmFac_CartaPorteData
        ' Same trailer pick as the handler above, with the same mTip and four fields, but the
        ' result goes to the second trailer's boxes. The two handlers differ only in their
        ' targets.
        mTip = 3
        FrmDatos.ShowDialog()
        FrmDatos.Dispose()
        '*******************************************
        Cursor.Current = Cursors.Default
        If (mRowData = "") = False Then
            txtPlaRem2_Tr.Text = mRowData.Split(vbTab)(0)
            txtPlaRemDes2_Tr.Text = mRowData.Split(vbTab)(1)
            txtSubTip2_Tr.Text = mRowData.Split(vbTab)(2)
            txtSubTipDes2_Tr.Text = mRowData.Split(vbTab)(3)
            ' Shown unconditionally after a pick, matching the first trailer handler.
            txtSubTipDes2_Tr.Visible = True
        End If
        '*******************************************
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtPesoBrutoVeh_Tr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPesoBrutoVeh_Tr.KeyPress
        ' A key is let through when it is a digit by Char.IsNumber, a control key such as
        ' Backspace, or the point. Char.IsNumber also accepts other Unicode number characters, not
        ' just 0 to 9.
        If Char.IsNumber(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = "." Then
        Else
            ' Setting Handled drops the key, so it never reaches the text box.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after every CREATE statement that was needed and the index batch have run.
    ''' Any exception is shown to the user and turns into False. Tables created before the failure
    ''' remain, because nothing here runs inside a transaction.
    ''' </summary>
    Public Function RevisarBDOpe() As Boolean
        Dim cnn As New SqlConnection
        Dim cmd As New SqlCommand
        Try
            '************************************************'
            cnn = New SqlConnection With {.ConnectionString = modstrcnnBDOpe}
            '************************************************'
            cnn.Open()
            ' One command object is reused for every batch below; only its CommandText changes.
            cmd.Connection = cnn
            ' GetSchema("Columns") yields one row per column of every table and view visible on
            ' the connection. A table counts as present when at least one row has its TABLE_NAME,
            ' whatever its schema. The schema is read once here, so every check below sees the
            ' database as it was when the connection opened.
            Dim resultadoSchema As DataTable = cnn.GetSchema("Columns")
            '************************************************'
            Dim stSql As String
            '************************************************'
            'Verifica la existencia de la tabla Cp_Ub
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Ub'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Ub] (" &
                    "	[id] [int] IDENTITY ( 1, 1 ) NOT NULL," &
                    "	[id_ub] [nvarchar] ( 6 ) NOT NULL," &
                    "	[rfc_ub] [nvarchar] ( 13 ) NULL," &
                    "	[nombre_ub] [nvarchar] ( 255 ) NULL," &
                    "	[numregidtrib_ub] [nvarchar] ( 40 ) NULL," &
                    "	[resfis_ub] [nvarchar] ( 3 ) NULL," &
                    "	[resfisdes_ub] [nvarchar] ( 80 ) NULL," &
                    "	[calle_ub] [nvarchar] ( 255 ) NULL," &
                    "	[numext_ub] [nvarchar] ( 50 ) NULL," &
                    "	[numint_ub] [nvarchar] ( 50 ) NULL," &
                    "	[col_ub] [nvarchar] ( 5 ) NULL," &
                    "	[coldes_ub] [nvarchar] ( 80 ) NULL," &
                    "	[loc_ub] [nvarchar] ( 3 ) NULL," &
                    "	[locdes_ub] [nvarchar] ( 80 ) NULL," &
                    "	[ref_ub] [nvarchar] ( 50 ) NULL," &
                    "	[mun_ub] [nvarchar] ( 3 ) NULL," &
                    "	[mundes_ub] [nvarchar] ( 80 ) NULL," &
                    "	[edo_ub] [nvarchar] ( 3 ) NULL," &
                    "	[edodes_ub] [nvarchar] ( 80 ) NULL," &
                    "	[pai_ub] [nvarchar] ( 3 ) NULL," &
                    "	[paides_ub] [nvarchar] ( 80 ) NULL," &
                    "   [codpos_ub] [nvarchar] ( 12 ) NULL," &
                    "   [codposdes_ub] [nvarchar] ( 80 ) NULL," &
                    "CONSTRAINT [PK_Cp_Ub] PRIMARY KEY CLUSTERED ( [id] ASC ) " &
                    "WITH ( PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON ) ON [PRIMARY] " &
                    ") ON [PRIMARY];" &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Ub] ON [Cp_Ub] ( [id_ub] ASC );"
                ' The batch creates the table and then a unique index on id_ub, so two locations
                ' with the same id_ub are rejected. If the index statement fails after the table
                ' was created, a later run finds the table and skips the whole batch, index
                ' included.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If
            '************************************************'
            'Verifica la existencia de la tabla Cp_Me
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Me'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Me](" &
                    " 	[id] [int] IDENTITY(1,1) NOT NULL," &
                    " 	[clave_me] [nvarchar](8) NOT NULL," &
                    " 	[tipoins_me] [nvarchar](1) NULL," &
                    " 	[ins_me] [nvarchar](50) NULL," &
                    " 	[insdes_me] [nvarchar](80) NULL," &
                    " 	[bienestrans_me] [nvarchar](10) NULL," &
                    " 	[bienestransdes_me] [nvarchar](255) NULL," &
                    " 	[descripcion_me] [nvarchar](1000) NULL," &
                    " 	[claveunidad_me] [nvarchar](3) NULL," &
                    " 	[claveunidaddes_me] [nvarchar](255) NULL," &
                    " 	[dimensiones_me] [nvarchar](150) NULL," &
                    " 	[matpel_me] [nvarchar](1) NULL," &
                    " 	[materialpeligroso_me] [nvarchar](3) NULL," &
                    " 	[cvematerialpeligroso_me] [nvarchar](4) NULL," &
                    " 	[cvematerialpeligrosodes_me] [nvarchar](1000) NULL," &
                    " 	[embalaje_me] [nvarchar](4) NULL," &
                    " 	[embalajedes_me] [nvarchar](100) NULL," &
                    " 	[moneda_me] [nvarchar](4) NULL," &
                    " 	[monedades_me] [nvarchar](255) NULL," &
                    " CONSTRAINT [PK_Cp_Me] PRIMARY KEY CLUSTERED " &
                    "( [id] ASC ) WITH ( PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON[PRIMARY]" &
                    " ) ON [PRIMARY];" &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Me] ON [Cp_Me] ( [clave_me] ASC );"
                ' The unique index is on clave_me, which is NOT NULL, so each key can appear only
                ' once in Cp_Me.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If
            '************************************************'
            'Verifica la existencia de la tabla Cp_Tr
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Tr'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Tr](" &
                    " 	[id] [int] IDENTITY(1,1) NOT NULL," &
                    " 	[placavm_tr] [nvarchar](10) NOT NULL," &
                    " 	[descripcion_tr] [nvarchar](80) NULL," &
                    " 	[configvehicular_tr] [nvarchar](10) NULL," &
                    " 	[configvehiculardes_tr] [nvarchar](100) NULL," &
                    " 	[aniomodelovm_tr] [nvarchar](4) NULL," &
                    " 	[pesobrutovehicular_tr] [nvarchar](50) NULL," &
                    " 	[aseguradorarespciv_tr] [nvarchar](50) NULL," &
                    " 	[polizarespciv_tr] [nvarchar](30) NULL," &
                    " 	[aseguramedambiente_tr] [nvarchar](50) NULL," &
                    " 	[polizamedambiente] [nvarchar](30) NULL," &
                    " 	[aseguracarga_tr] [nvarchar](50) NULL," &
                    " 	[polizacarga_tr] [nvarchar](30) NULL," &
                    " 	[primaseguro_tr] [nvarchar](50) NULL," &
                    " CONSTRAINT [PK_Cp_Tr] PRIMARY KEY CLUSTERED" &
                    " ( [id] ASC" &
                    " ) WITH ( PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                    " ) ON [PRIMARY];" &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Tr] ON [Cp_Tr] ( [placavm_tr] ASC );"
                ' Cp_Tr is keyed uniquely on placavm_tr. Its thirteen non-identity columns follow
                ' the order of the fields the vehicle handler reads from mRowData.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If
            '************************************************'
            'Verifica la existencia de la tabla Cp_Tr_Re
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Tr_Re'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Tr_Re](" &
                    " 	[id] [int] IDENTITY(1,1) NOT NULL," &
                    " 	[placarem_tr] [nvarchar](10) NULL," &
                    " 	[descripcionrem_tr] [nvarchar](80) NULL," &
                    " 	[subtiporem_tr] [nvarchar](8) NULL," &
                    " 	[subtiporemdes_tr] [nvarchar](100) NULL," &
                    " CONSTRAINT [PK_Cp_Tr_Re] PRIMARY KEY CLUSTERED " &
                    "( [id] ASC ) WITH ( PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                    " ) ON [PRIMARY];" &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Tr_Re] ON [Cp_Tr_Re] ( [placarem_tr] ASC );"
                ' placarem_tr is nullable, and a SQL Server unique index treats NULL as a value.
                ' At most one row in Cp_Tr_Re may therefore have no plate.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If
            '************************************************'
            'Verifica la existencia de la tabla Cp_Ge
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Ge'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Ge](" &
                    " 	[id] [int] IDENTITY(1,1) NOT NULL," &
                    " 	[numpermsct_tr] [nvarchar](50) NULL," &
                    " 	[permsct_tr] [nvarchar](10) NULL," &
                    " 	[permsctdes_tr] [nvarchar](200) NULL," &
                    " CONSTRAINT [PK_Cp_Ge] PRIMARY KEY CLUSTERED" &
                    " ( [id] ASC ) WITH ( PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                    " ) ON [PRIMARY];" &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Ge] ON [Cp_Ge] ( [numpermsct_tr] ASC );"
                ' The same NULL rule applies here: numpermsct_tr is nullable and unique, so only
                ' one Cp_Ge row can lack it.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If

            '************************************************'
            'Verifica la existencia de la tabla Cp_Ft
            '************************************************'
            If resultadoSchema.Select("TABLE_NAME = 'Cp_Ft'").Length = 0 Then
                '************************************************'
                stSql = "CREATE TABLE [dbo].[Cp_Ft](" &
                    " 	[id] [int] IDENTITY(1,1) NOT NULL," &
                    " 	[rfc_ft] [nvarchar](13) NOT NULL," &
                    " 	[nombre_ft] [nvarchar](255) NULL," &
                    " 	[numlicencia_ft] [nvarchar](16) NULL," &
                    " 	[tip_ft] [nvarchar](3) NULL," &
                    " 	[tipdes_ft] [nvarchar](255) NULL," &
                    " 	[numregidtrib_ft] [nvarchar](40) NULL," &
                    " 	[resfiscal_ft] [nvarchar](40) NULL," &
                    " 	[resfiscaldes_ft] [nvarchar](255) NULL," &
                    " 	[partetransporte_ft] [nvarchar](5) NULL," &
                    " 	[partetransportedes_ft] [nvarchar](255) NULL," &
                    " 	[calle_ft] [nvarchar](255) NULL," &
                    " 	[numext_ft] [nvarchar](50) NULL," &
                    " 	[numint_ft] [nvarchar](50) NULL," &
                    " 	[col_ft] [nvarchar](5) NULL," &
                    " 	[coldes_ft] [nvarchar](80) NULL," &
                    " 	[loc_ft] [nvarchar](3) NULL," &
                    " 	[locdes_ft] [nvarchar](80) NULL," &
                    " 	[ref_ft] [nvarchar](50) NULL," &
                    " 	[mun_ft] [nvarchar](3) NULL," &
                    " 	[mundes_ft] [nvarchar](80) NULL," &
                    " 	[edo_ft] [nvarchar](3) NULL," &
                    " 	[edodes_ft] [nvarchar](80) NULL," &
                    " 	[pai_ft] [nvarchar](3) NULL," &
                    " 	[paides_ft] [nvarchar](80) NULL," &
                    " 	[codpos_ft] [nvarchar](12) NULL," &
                    " 	[codposdes_ft] [nvarchar](80) NULL, " &
                    " CONSTRAINT [PK_Cp_Ft] PRIMARY KEY CLUSTERED ( [id] ASC )WITH" &
                    " (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] ) ON [PRIMARY]; " &
                    "CREATE UNIQUE NONCLUSTERED INDEX [IX_Cp_Ft] ON [Cp_Ft] ( [rfc_ft] ASC ); "

                ' rfc_ft is NOT NULL and unique, so Cp_Ft holds at most one row per RFC. Its 26
                ' non-identity columns match, in count and order, the fields the driver handler
                ' reads from mRowData.
                cmd.CommandText = stSql
                cmd.ExecuteNonQuery()
                '************************************************'
            End If

            ' The catalog index batch runs every time, not just when a table was created. Each IF
            ' NOT EXISTS looks up the index by name on its table, so reruns create nothing new. If
            ' either catalog table is missing, OBJECT_ID gives NULL, the test passes, and CREATE
            ' INDEX raises an error that sends control to the Catch.
            stSql = "IF NOT EXISTS ( SELECT * FROM sys.indexes WHERE name = 'IDX_OpeCatColCpC_Cve' AND object_id = OBJECT_ID( 'OpeCatColCp_c' ) )  BEGIN " &
                    "    CREATE NONCLUSTERED INDEX [IDX_OpeCatColCpC_Cve] ON [dbo].[OpeCatColCp_c] ( [OpeCatColCp_c_Cve] ASC, [OpeCatColCp_c_Des1] ASC ); " &
                    " END " &
                    "IF NOT EXISTS ( SELECT * FROM sys.indexes WHERE name = 'IDX_OpeCatCveProC_Cve' AND object_id = OBJECT_ID( 'OpeCatCvePro_c' ) ) " &
                    "BEGIN " &
                    " CREATE NONCLUSTERED INDEX [IDX_OpeCatCveProC_Cve] ON [dbo].[OpeCatCvePro_c] ( [OpeCatCvePro_c_Cve] ASC ); " &
                    "END "
            cmd.CommandText = stSql
            cmd.ExecuteNonQuery()
            ' Reached only when every earlier ExecuteNonQuery returned without raising.
            Return True
        Catch ex As Exception
            ' The caller only gets False, so the message box is the user's only view of which
            ' statement failed and why.
            MsgBox(ex.Message)
            Return False
        Finally
            ' Finally runs on both the True and the False return, so the connection is closed
            ' whichever way the method exits.
            cnn.Close()
            cnn.Dispose()
        End Try
    End Function

End Class
