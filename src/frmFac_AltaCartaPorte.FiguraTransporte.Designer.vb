Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))
        '
        'txtTipEst_Ub
        '
        Me.txtTipEst_Ub.Name = "txtTipEst_Ub"
        Me.txtTipEst_Ub.ReadOnly = True
        Me.txtTipEst_Ub.Size = New System.Drawing.Size(23, 20)
        Me.txtTipEst_Ub.TabIndex = 10
        Me.txtTipEst_Ub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtTipEst_Ub, "Clic derecho. Tipo de estación")
        '
        'cmnuTipoEstacion_ub
        '
        Me.cmnuTipoEstacion_ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmnuTipoEstacion_ub.Name = "cmsPaisDom_Ub"
        Me.cmnuTipoEstacion_ub.Size = New System.Drawing.Size(197, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar tipo estación"
        '
        'txtPaiCve_Ub
        '
        Me.txtPaiCve_Ub.ContextMenuStrip = Me.cmnuPaisDom_Ub
        Me.txtPaiCve_Ub.Location = New System.Drawing.Point(161, 155)
        Me.txtPaiCve_Ub.MaxLength = 3
        Me.txtPaiCve_Ub.Name = "txtPaiCve_Ub"
        Me.txtPaiCve_Ub.ReadOnly = True
        Me.txtPaiCve_Ub.Size = New System.Drawing.Size(39, 20)
        Me.txtPaiCve_Ub.TabIndex = 8
        Me.txtPaiCve_Ub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPaiCve_Ub, "Clic derecho . Clave del pais de residencia fiscal")
        '
        'cmnuPaisDom_Ub
        '
        Me.cmnuPaisDom_Ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.cmnuPaisDom_Ub.Name = "cmsPais_Ub"
        Me.cmnuPaisDom_Ub.Size = New System.Drawing.Size(161, 26)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar paises"
        '
        'cmbMatPel_Me
        '
        Me.cmbMatPel_Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMatPel_Me.FormattingEnabled = True
        Me.cmbMatPel_Me.Items.AddRange(New Object() {"No", "Si"})
        Me.cmbMatPel_Me.Location = New System.Drawing.Point(184, 127)
        Me.cmbMatPel_Me.Name = "cmbMatPel_Me"
        Me.cmbMatPel_Me.Size = New System.Drawing.Size(40, 21)
        Me.cmbMatPel_Me.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbMatPel_Me, "Material peligroso. No / Si")
        Me.cmbMatPel_Me.Visible = False
        '
        'txtPesGui_Me
        '
        Me.txtPesGui_Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPesGui_Me.Location = New System.Drawing.Point(353, 36)
        Me.txtPesGui_Me.MaxLength = 18
        Me.txtPesGui_Me.Name = "txtPesGui_Me"
        Me.txtPesGui_Me.Size = New System.Drawing.Size(112, 20)
        Me.txtPesGui_Me.TabIndex = 2
        Me.txtPesGui_Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPesGui_Me, "Peso del paquete o carga en kilogramos")
        '
        'txtNumGui_Me
        '
        Me.txtNumGui_Me.Location = New System.Drawing.Point(10, 36)
        Me.txtNumGui_Me.MaxLength = 100
        Me.txtNumGui_Me.Name = "txtNumGui_Me"
        Me.txtNumGui_Me.Size = New System.Drawing.Size(139, 20)
        Me.txtNumGui_Me.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNumGui_Me, "Número de guía de cada paquete")
        '
        'txtDesGui_Me
        '
        Me.txtDesGui_Me.Location = New System.Drawing.Point(149, 36)
        Me.txtDesGui_Me.MaxLength = 254
        Me.txtDesGui_Me.Name = "txtDesGui_Me"
        Me.txtDesGui_Me.Size = New System.Drawing.Size(204, 20)
        Me.txtDesGui_Me.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDesGui_Me, "Descripción del contenido del paquete o carga.")
        '
        'txtPolCar_Tr
        '
        Me.txtPolCar_Tr.Location = New System.Drawing.Point(162, 118)
        Me.txtPolCar_Tr.MaxLength = 30
        Me.txtPolCar_Tr.Name = "txtPolCar_Tr"
        Me.txtPolCar_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtPolCar_Tr.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtPolCar_Tr, "Número de póliza que cubre riesgo de carga.")
        '
        'txtAseCar_Tr
        '
        Me.txtAseCar_Tr.Location = New System.Drawing.Point(162, 99)
        Me.txtAseCar_Tr.MaxLength = 50
        Me.txtAseCar_Tr.Name = "txtAseCar_Tr"
        Me.txtAseCar_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtAseCar_Tr.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtAseCar_Tr, "Nombre de aseguradora que cubre los riesgos de la carga")
        '
        'txtPolMed_Tr
        '
        Me.txtPolMed_Tr.Location = New System.Drawing.Point(162, 80)
        Me.txtPolMed_Tr.MaxLength = 30
        Me.txtPolMed_Tr.Name = "txtPolMed_Tr"
        Me.txtPolMed_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtPolMed_Tr.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPolMed_Tr, "Número de póiza que cubre posibles daños al medio ambiente.")
        '
        'txtAseMed_Tr
        '
        Me.txtAseMed_Tr.Location = New System.Drawing.Point(162, 61)
        Me.txtAseMed_Tr.MaxLength = 50
        Me.txtAseMed_Tr.Name = "txtAseMed_Tr"
        Me.txtAseMed_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtAseMed_Tr.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAseMed_Tr, "Nombre de la aseguradora que cubre posibles daños al medio ambiente.")
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(155, 18)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Póliza de carga"
        Me.ToolTip1.SetToolTip(Me.Label8, "Número de póliza que cubre riesgo de carga.")
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(6, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 18)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Aseguraradora de carga"
        Me.ToolTip1.SetToolTip(Me.Label12, "Nombre de aseguradora que cubre los riesgos de la carga")
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 18)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Póliza  medio ambiente"
        Me.ToolTip1.SetToolTip(Me.Label13, "Número de póiza que cubre posibles daños al medio ambiente.")
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(6, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(155, 18)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Aseguradora medio ambiente"
        Me.ToolTip1.SetToolTip(Me.Label14, "Nombre de la aseguradora que cubre posibles daños al medio ambiente.")
        '
        'txtPolRes_Tr
        '
        Me.txtPolRes_Tr.Location = New System.Drawing.Point(162, 43)
        Me.txtPolRes_Tr.MaxLength = 30
        Me.txtPolRes_Tr.Name = "txtPolRes_Tr"
        Me.txtPolRes_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtPolRes_Tr.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPolRes_Tr, "Número de póliza de la aseguradora.")
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(6, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(155, 18)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Póliza responsabilidad civil"
        Me.ToolTip1.SetToolTip(Me.Label15, "Número de póliza de la aseguradora.")
        '
        'txtAseRes_Tr
        '
        Me.txtAseRes_Tr.Location = New System.Drawing.Point(162, 25)
        Me.txtAseRes_Tr.MaxLength = 50
        Me.txtAseRes_Tr.Name = "txtAseRes_Tr"
        Me.txtAseRes_Tr.Size = New System.Drawing.Size(295, 20)
        Me.txtAseRes_Tr.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtAseRes_Tr, "Nombre de la aseguradora")
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(6, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 18)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Aseguradora respon. civil"
        Me.ToolTip1.SetToolTip(Me.Label16, "Nombre de la aseguradora")
        '
        'Label134
        '
        Me.Label134.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label134.ForeColor = System.Drawing.Color.Red
        Me.Label134.Location = New System.Drawing.Point(6, 25)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(155, 18)
        Me.Label134.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Label134, "Atributo requerido para expresar la clave que identifica el medio por el cual se" & _
                " transportan los bienes o mercancías.")
        '
        'TextBox132
        '
        Me.TextBox132.Location = New System.Drawing.Point(162, 25)
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox132.Size = New System.Drawing.Size(70, 20)
        Me.TextBox132.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBox132, "Atributo requerido para expresar la clave que identifica el medio por el cual se " & _
                "transportan los bienes o mercancías.")
        '
        'Label145
        '
        Me.Label145.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label145.Location = New System.Drawing.Point(6, 25)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(155, 18)
        Me.Label145.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Label145, "Atributo condicional para registrar el RFC del operador del autotransporte de ca" & _
                "rga federal en el que se trasladan los bienes o mercancías.")
        '
        'TextBox144
        '
        Me.TextBox144.Location = New System.Drawing.Point(162, 25)
        Me.TextBox144.Name = "TextBox144"
        Me.TextBox144.Size = New System.Drawing.Size(70, 20)
        Me.TextBox144.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBox144, "Atributo condicional para registrar el RFC del operador del autotransporte de ca" & _
                "rga federal en el que se trasladan los bienes o mercancías.")
        '
        'Label144
        '
        Me.Label144.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label144.Location = New System.Drawing.Point(6, 43)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(155, 18)
        Me.Label144.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Label144, "Atributo condicional para expresar el número de folio de la licencia o el permis" & _
                "o otorgado al operador del autotransporte de carga federal en el que se trasladan" & _
                " los bienes o mercancías.")
        '
        'Label143
        '
        Me.Label143.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label143.Location = New System.Drawing.Point(6, 61)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(155, 18)
        Me.Label143.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Label143, "Atributo opcional para registrar el nombre del operador del autotransporte de ca" & _
                "rga federal en el que se trasladan los bienes o mercancías.")
        '
        'TextBox143
        '
        Me.TextBox143.Location = New System.Drawing.Point(162, 43)
        Me.TextBox143.Name = "TextBox143"
        Me.TextBox143.Size = New System.Drawing.Size(70, 20)
        Me.TextBox143.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox143, "Atributo condicional para expresar el número de folio de la licencia o el permis" & _
                "o otorgado al operador del autotransporte de carga federal en el que se trasladan" & _
                " los bienes o mercancías.")
        '
        'TextBox142
        '
        Me.TextBox142.Location = New System.Drawing.Point(162, 61)
        Me.TextBox142.Name = "TextBox142"
        Me.TextBox142.Size = New System.Drawing.Size(70, 20)
        Me.TextBox142.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox142, "Atributo opcional para registrar el nombre del operador del autotransporte de ca" & _
                "rga federal en el que se trasladan los bienes o mercancías.")
        '
        'Label142
        '
        Me.Label142.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label142.Location = New System.Drawing.Point(6, 79)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(155, 18)
        Me.Label142.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Label142, resources.GetString("Label142.ToolTip"))
        '
        'Label141
        '
        Me.Label141.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label141.Location = New System.Drawing.Point(6, 97)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(155, 18)
        Me.Label141.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Label141, resources.GetString("Label141.ToolTip"))
        '
        'TextBox141
        '
        Me.TextBox141.Location = New System.Drawing.Point(162, 79)
        Me.TextBox141.Name = "TextBox141"
        Me.TextBox141.Size = New System.Drawing.Size(70, 20)
        Me.TextBox141.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.TextBox141, resources.GetString("TextBox141.ToolTip"))
        '
        'TextBox140
        '
        Me.TextBox140.Location = New System.Drawing.Point(162, 97)
        Me.TextBox140.Name = "TextBox140"
        Me.TextBox140.Size = New System.Drawing.Size(70, 20)
        Me.TextBox140.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.TextBox140, resources.GetString("TextBox140.ToolTip"))
        '
        'Label157
        '
        Me.Label157.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label157.ForeColor = System.Drawing.Color.Red
        Me.Label157.Location = New System.Drawing.Point(6, 25)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(155, 18)
        Me.Label157.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Label157, "Atributo requerido que sirve para precisar la calle en que está ubicado el domic" & _
                "ilio del operador del autotransporte de carga federal en el que se trasladan los" & _
                " bienes o mercancías.")
        '
        'TextBox156
        '
        Me.TextBox156.Location = New System.Drawing.Point(162, 25)
        Me.TextBox156.Name = "TextBox156"
        Me.TextBox156.Size = New System.Drawing.Size(70, 20)
        Me.TextBox156.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBox156, "Atributo requerido que sirve para precisar la calle en que está ubicado el domic" & _
                "ilio del operador del autotransporte de carga federal en el que se trasladan los" & _
                " bienes o mercancías.")
        '
        'Label156
        '
        Me.Label156.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label156.Location = New System.Drawing.Point(6, 43)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(155, 18)
        Me.Label156.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Label156, "Atributo opcional que sirve para expresar el número exterior en donde se ubica e" & _
                "l domicilio del operador del autotransporte de carga federal en el que se trasla" & _
                "dan los bienes o mercancías.")
        '
        'Label155
        '
        Me.Label155.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label155.Location = New System.Drawing.Point(6, 61)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(155, 18)
        Me.Label155.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Label155, resources.GetString("Label155.ToolTip"))
        '
        'TextBox155
        '
        Me.TextBox155.Location = New System.Drawing.Point(162, 43)
        Me.TextBox155.Name = "TextBox155"
        Me.TextBox155.Size = New System.Drawing.Size(70, 20)
        Me.TextBox155.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox155, "Atributo opcional que sirve para expresar el número exterior en donde se ubica e" & _
                "l domicilio del operador del autotransporte de carga federal en el que se trasla" & _
                "dan los bienes o mercancías.")
        '
        'TextBox154
        '
        Me.TextBox154.Location = New System.Drawing.Point(162, 61)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.Size = New System.Drawing.Size(70, 20)
        Me.TextBox154.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox154, resources.GetString("TextBox154.ToolTip"))
        '
        'Label154
        '
        Me.Label154.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label154.Location = New System.Drawing.Point(6, 79)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(155, 18)
        Me.Label154.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Label154, resources.GetString("Label154.ToolTip"))
        '
        'Label153
        '
        Me.Label153.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label153.Location = New System.Drawing.Point(6, 97)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(155, 18)
        Me.Label153.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Label153, resources.GetString("Label153.ToolTip"))
        '
        'TextBox153
        '
        Me.TextBox153.Location = New System.Drawing.Point(162, 79)
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox153.Size = New System.Drawing.Size(70, 20)
        Me.TextBox153.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.TextBox153, resources.GetString("TextBox153.ToolTip"))
        '
        'TextBox152
        '
        Me.TextBox152.Location = New System.Drawing.Point(162, 97)
        Me.TextBox152.Name = "TextBox152"
        Me.TextBox152.Size = New System.Drawing.Size(70, 20)
        Me.TextBox152.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.TextBox152, resources.GetString("TextBox152.ToolTip"))
        '
        'Label152
        '
        Me.Label152.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label152.Location = New System.Drawing.Point(6, 115)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(155, 18)
        Me.Label152.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Label152, resources.GetString("Label152.ToolTip"))
        '
        'Label151
        '
        Me.Label151.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label151.Location = New System.Drawing.Point(6, 133)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(155, 18)
        Me.Label151.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Label151, resources.GetString("Label151.ToolTip"))
        '
        'Label150
        '
        Me.Label150.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label150.ForeColor = System.Drawing.Color.Red
        Me.Label150.Location = New System.Drawing.Point(6, 151)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(155, 18)
        Me.Label150.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.Label150, resources.GetString("Label150.ToolTip"))
        '
        'TextBox151
        '
        Me.TextBox151.Location = New System.Drawing.Point(162, 115)
        Me.TextBox151.Name = "TextBox151"
        Me.TextBox151.Size = New System.Drawing.Size(70, 20)
        Me.TextBox151.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.TextBox151, resources.GetString("TextBox151.ToolTip"))
        '
        'TextBox150
        '
        Me.TextBox150.Location = New System.Drawing.Point(162, 133)
        Me.TextBox150.Name = "TextBox150"
        Me.TextBox150.Size = New System.Drawing.Size(70, 20)
        Me.TextBox150.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.TextBox150, resources.GetString("TextBox150.ToolTip"))
        '
        'TextBox149
        '
        Me.TextBox149.Location = New System.Drawing.Point(162, 151)
        Me.TextBox149.Name = "TextBox149"
        Me.TextBox149.Size = New System.Drawing.Size(70, 20)
        Me.TextBox149.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TextBox149, resources.GetString("TextBox149.ToolTip"))
        '
        'TextBox148
        '
        Me.TextBox148.Location = New System.Drawing.Point(162, 169)
        Me.TextBox148.Name = "TextBox148"
        Me.TextBox148.Size = New System.Drawing.Size(70, 20)
        Me.TextBox148.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.TextBox148, resources.GetString("TextBox148.ToolTip"))
        '
        'Label149
        '
        Me.Label149.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label149.ForeColor = System.Drawing.Color.Red
        Me.Label149.Location = New System.Drawing.Point(6, 169)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(155, 18)
        Me.Label149.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Label149, resources.GetString("Label149.ToolTip"))
        '
        'Label148
        '
        Me.Label148.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label148.ForeColor = System.Drawing.Color.Red
        Me.Label148.Location = New System.Drawing.Point(6, 187)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(155, 18)
        Me.Label148.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Label148, "Atributo requerido para asentar el código postal (PO, BOX) en donde se encuentra" & _
                " ubicado el domicilio del operador del autotransporte de carga federal en el que" & _
                " se trasladan los bienes o mercancías.")
        '
        'TextBox147
        '
        Me.TextBox147.Location = New System.Drawing.Point(162, 187)
        Me.TextBox147.Name = "TextBox147"
        Me.TextBox147.Size = New System.Drawing.Size(70, 20)
        Me.TextBox147.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.TextBox147, "Atributo requerido para asentar el código postal (PO, BOX) en donde se encuentra" & _
                " ubicado el domicilio del operador del autotransporte de carga federal en el que" & _
                " se trasladan los bienes o mercancías.")
        '
        'Label181
        '
        Me.Label181.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label181.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label181.Location = New System.Drawing.Point(6, 25)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(120, 18)
        Me.Label181.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Label181, "Atributo condicional para registrar el RFC de la persona a la que se debe notific" & _
                "ar del arribo del medio de transporte con los bienes o mercancías que se traslad" & _
                "an.")
        '
        'TextBox179
        '
        Me.TextBox179.Location = New System.Drawing.Point(127, 25)
        Me.TextBox179.Name = "TextBox179"
        Me.TextBox179.Size = New System.Drawing.Size(70, 20)
        Me.TextBox179.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBox179, "Atributo condicional para registrar el RFC de la persona a la que se debe notifi" & _
                "car del arribo del medio de transporte con los bienes o mercancías que se traslad" & _
                "an.")
        '
        'Label180
        '
        Me.Label180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label180.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label180.Location = New System.Drawing.Point(6, 43)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(120, 18)
        Me.Label180.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Label180, "Atributo opcional para registrar el nombre de la persona a la que se debe notifi" & _
                "car del arribo del medio de transporte con los bienes o mercancías que se traslad" & _
                "an.")
        '
        'Label179
        '
        Me.Label179.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label179.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label179.Location = New System.Drawing.Point(6, 61)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(120, 18)
        Me.Label179.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Label179, resources.GetString("Label179.ToolTip"))
        '
        'TextBox178
        '
        Me.TextBox178.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox178.Location = New System.Drawing.Point(127, 43)
        Me.TextBox178.Name = "TextBox178"
        Me.TextBox178.Size = New System.Drawing.Size(70, 20)
        Me.TextBox178.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox178, "Atributo opcional para registrar el nombre de la persona a la que se debe notifi" & _
                "car del arribo del medio de transporte con los bienes o mercancías que se traslad" & _
                "an.")
        '
        'TextBox177
        '
        Me.TextBox177.Location = New System.Drawing.Point(127, 61)
        Me.TextBox177.Name = "TextBox177"
        Me.TextBox177.Size = New System.Drawing.Size(70, 20)
        Me.TextBox177.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox177, resources.GetString("TextBox177.ToolTip"))
        '
        'Label178
        '
        Me.Label178.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label178.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label178.Location = New System.Drawing.Point(6, 79)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(120, 18)
        Me.Label178.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.Label178, resources.GetString("Label178.ToolTip"))
        '
        'TextBox176
        '
        Me.TextBox176.Location = New System.Drawing.Point(127, 79)
        Me.TextBox176.Name = "TextBox176"
        Me.TextBox176.Size = New System.Drawing.Size(70, 20)
        Me.TextBox176.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.TextBox176, resources.GetString("TextBox176.ToolTip"))
        '
        'Label191
        '
        Me.Label191.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label191.ForeColor = System.Drawing.Color.Red
        Me.Label191.Location = New System.Drawing.Point(6, 25)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(120, 18)
        Me.Label191.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Label191, "Atributo requerido que sirve para precisar la calle en que está ubicado el domici" & _
                "lio de la persona notificada del arribo del medio de transporte con los bienes o" & _
                " mercancías que se trasladan.")
        '
        'TextBox189
        '
        Me.TextBox189.Location = New System.Drawing.Point(127, 25)
        Me.TextBox189.Name = "TextBox189"
        Me.TextBox189.Size = New System.Drawing.Size(70, 20)
        Me.TextBox189.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TextBox189, "Atributo requerido que sirve para precisar la calle en que está ubicado el domici" & _
                "lio de la persona notificada del arribo del medio de transporte con los bienes o" & _
                " mercancías que se trasladan.")
        '
        'Label190
        '
        Me.Label190.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label190.Location = New System.Drawing.Point(6, 43)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(120, 18)
        Me.Label190.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Label190, "Atributo opcional que sirve para expresar el número exterior en donde se ubica el" & _
                " domicilio de la persona notificada del arribo del medio de transporte con los b" & _
                "ienes o mercancías que se trasladan.")
        '
        'Label189
        '
        Me.Label189.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label189.Location = New System.Drawing.Point(6, 61)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(120, 18)
        Me.Label189.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Label189, resources.GetString("Label189.ToolTip"))
        '
        'TextBox188
        '
        Me.TextBox188.Location = New System.Drawing.Point(127, 43)
        Me.TextBox188.Name = "TextBox188"
        Me.TextBox188.Size = New System.Drawing.Size(70, 20)
        Me.TextBox188.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox188, "Atributo opcional que sirve para expresar el número exterior en donde se ubica e" & _
                "l domicilio de la persona notificada del arribo del medio de transporte con los b" & _
                "ienes o mercancías que se trasladan.")
        '
        'TextBox187
        '
        Me.TextBox187.Location = New System.Drawing.Point(127, 61)
        Me.TextBox187.Name = "TextBox187"
        Me.TextBox187.Size = New System.Drawing.Size(70, 20)
        Me.TextBox187.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox187, resources.GetString("TextBox187.ToolTip"))
        '
        'Label188
        '
        Me.Label188.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label188.Location = New System.Drawing.Point(6, 79)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(120, 18)
        Me.Label188.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Label188, resources.GetString("Label188.ToolTip"))
        '
        'Label187
        '
        Me.Label187.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label187.Location = New System.Drawing.Point(6, 97)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(120, 18)
        Me.Label187.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Label187, resources.GetString("Label187.ToolTip"))
        '
        'TextBox186
        '
        Me.TextBox186.Location = New System.Drawing.Point(127, 79)
        Me.TextBox186.Name = "TextBox186"
        Me.TextBox186.Size = New System.Drawing.Size(70, 20)
        Me.TextBox186.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.TextBox186, resources.GetString("TextBox186.ToolTip"))
        '
        'TextBox185
        '
        Me.TextBox185.Location = New System.Drawing.Point(127, 97)
        Me.TextBox185.Name = "TextBox185"
        Me.TextBox185.Size = New System.Drawing.Size(70, 20)
        Me.TextBox185.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.TextBox185, resources.GetString("TextBox185.ToolTip"))
        '
        'Label186
        '
        Me.Label186.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label186.Location = New System.Drawing.Point(6, 115)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(120, 18)
        Me.Label186.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Label186, resources.GetString("Label186.ToolTip"))
        '
        'Label185
        '
        Me.Label185.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label185.Location = New System.Drawing.Point(6, 133)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(120, 18)
        Me.Label185.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Label185, resources.GetString("Label185.ToolTip"))
        '
        'Label184
        '
        Me.Label184.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label184.ForeColor = System.Drawing.Color.Red
        Me.Label184.Location = New System.Drawing.Point(6, 151)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(120, 18)
        Me.Label184.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.Label184, resources.GetString("Label184.ToolTip"))
        '
        'TextBox184
        '
        Me.TextBox184.Location = New System.Drawing.Point(127, 115)
        Me.TextBox184.Name = "TextBox184"
        Me.TextBox184.Size = New System.Drawing.Size(70, 20)
        Me.TextBox184.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.TextBox184, resources.GetString("TextBox184.ToolTip"))
        '
        'TextBox183
        '
        Me.TextBox183.Location = New System.Drawing.Point(127, 133)
        Me.TextBox183.Name = "TextBox183"
        Me.TextBox183.Size = New System.Drawing.Size(70, 20)
        Me.TextBox183.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.TextBox183, resources.GetString("TextBox183.ToolTip"))
        '
        'TextBox182
        '
        Me.TextBox182.Location = New System.Drawing.Point(127, 151)
        Me.TextBox182.Name = "TextBox182"
        Me.TextBox182.Size = New System.Drawing.Size(70, 20)
        Me.TextBox182.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.TextBox182, resources.GetString("TextBox182.ToolTip"))
        '
        'TextBox181
        '
        Me.TextBox181.Location = New System.Drawing.Point(127, 169)
        Me.TextBox181.Name = "TextBox181"
        Me.TextBox181.Size = New System.Drawing.Size(70, 20)
        Me.TextBox181.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.TextBox181, resources.GetString("TextBox181.ToolTip"))
        '
        'Label183
        '
        Me.Label183.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label183.ForeColor = System.Drawing.Color.Red
        Me.Label183.Location = New System.Drawing.Point(6, 169)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(120, 18)
        Me.Label183.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Label183, resources.GetString("Label183.ToolTip"))
        '
        'Label182
        '
        Me.Label182.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label182.ForeColor = System.Drawing.Color.Red
        Me.Label182.Location = New System.Drawing.Point(6, 187)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(120, 18)
        Me.Label182.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Label182, resources.GetString("Label182.ToolTip"))
        '
        'TextBox180
        '
        Me.TextBox180.Location = New System.Drawing.Point(127, 187)
        Me.TextBox180.Name = "TextBox180"
        Me.TextBox180.Size = New System.Drawing.Size(70, 20)
        Me.TextBox180.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.TextBox180, resources.GetString("TextBox180.ToolTip"))
        '
        'txtRegId_ft
        '
        Me.txtRegId_ft.Location = New System.Drawing.Point(161, 88)
        Me.txtRegId_ft.MaxLength = 40
        Me.txtRegId_ft.Name = "txtRegId_ft"
        Me.txtRegId_ft.Size = New System.Drawing.Size(295, 20)
        Me.txtRegId_ft.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtRegId_ft, "Número de identificación o regsitro fiscal")
        '
        'Label135
        '
        Me.Label135.Location = New System.Drawing.Point(6, 88)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(155, 18)
        Me.Label135.TabIndex = 10
        Me.Label135.Text = "Identificación fiscal"
        Me.ToolTip1.SetToolTip(Me.Label135, "Número de identificación o regsitro fiscal")
        '
        'txtNomFig_ft
        '
        Me.txtNomFig_ft.Location = New System.Drawing.Point(161, 70)
        Me.txtNomFig_ft.MaxLength = 254
        Me.txtNomFig_ft.Name = "txtNomFig_ft"
        Me.txtNomFig_ft.Size = New System.Drawing.Size(295, 20)
        Me.txtNomFig_ft.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtNomFig_ft, "Nombre de la figura de transporte")
        '
        'txtNumLic_ft
        '
        Me.txtNumLic_ft.Location = New System.Drawing.Point(161, 52)
        Me.txtNumLic_ft.MaxLength = 16
        Me.txtNumLic_ft.Name = "txtNumLic_ft"
        Me.txtNumLic_ft.Size = New System.Drawing.Size(125, 20)
        Me.txtNumLic_ft.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNumLic_ft, "Número de licencia o permiso otorgado al operador de transporte.")
        '
        'Label136
        '
        Me.Label136.ForeColor = System.Drawing.Color.Red
        Me.Label136.Location = New System.Drawing.Point(6, 70)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(155, 18)
        Me.Label136.TabIndex = 5
        Me.Label136.Text = "Nombre de figura transporte"
        Me.ToolTip1.SetToolTip(Me.Label136, "Nombre de la figura de transporte")
        '
        'Label137
        '
        Me.Label137.Location = New System.Drawing.Point(6, 52)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(155, 18)
        Me.Label137.TabIndex = 4
        Me.Label137.Text = "Número de licencia"
        Me.ToolTip1.SetToolTip(Me.Label137, "Número de licencia o permiso otorgado al operador de transporte.")
        '
        'txtRfcFig_ft
        '
        Me.txtRfcFig_ft.ContextMenuStrip = Me.CmnRfcFig_Ft
        Me.txtRfcFig_ft.Location = New System.Drawing.Point(161, 34)
        Me.txtRfcFig_ft.MaxLength = 20
        Me.txtRfcFig_ft.Name = "txtRfcFig_ft"
        Me.txtRfcFig_ft.Size = New System.Drawing.Size(125, 20)
        Me.txtRfcFig_ft.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtRfcFig_ft, "RFC de la figura transporte")
        '
        'CmnRfcFig_Ft
        '
        Me.CmnRfcFig_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem36})
        Me.CmnRfcFig_Ft.Name = "cmsPais_Ub"
        Me.CmnRfcFig_Ft.Size = New System.Drawing.Size(221, 26)
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem36.Text = "&Consultar RFC Transportista"
        '
        'Label138
        '
        Me.Label138.ForeColor = System.Drawing.Color.Blue
        Me.Label138.Location = New System.Drawing.Point(6, 34)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(155, 18)
        Me.Label138.TabIndex = 2
        Me.Label138.Text = "RFC de figura transporte  @"
        Me.ToolTip1.SetToolTip(Me.Label138, "RFC de la figura transporte")
        '
        'txtCp_ft
        '
        Me.txtCp_ft.ContextMenuStrip = Me.cmnCp_ft
        Me.txtCp_ft.Location = New System.Drawing.Point(161, 169)
        Me.txtCp_ft.MaxLength = 12
        Me.txtCp_ft.Name = "txtCp_ft"
        Me.txtCp_ft.Size = New System.Drawing.Size(39, 20)
        Me.txtCp_ft.TabIndex = 9
        Me.txtCp_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCp_ft, "Clic derecho. Código postal")
        '
        'cmnCp_ft
        '
        Me.cmnCp_ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem29})
        Me.cmnCp_ft.Name = "cmsPais_Ub"
        Me.cmnCp_ft.Size = New System.Drawing.Size(201, 26)
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItem29.Text = "&Consultar código postal"
        '
        'Label139
        '
        Me.Label139.ForeColor = System.Drawing.Color.Red
        Me.Label139.Location = New System.Drawing.Point(6, 169)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(155, 18)
        Me.Label139.TabIndex = 23
        Me.Label139.Text = "Código postal   @"
        Me.ToolTip1.SetToolTip(Me.Label139, "Código postal")
        '
        'Label140
        '
        Me.Label140.ForeColor = System.Drawing.Color.Red
        Me.Label140.Location = New System.Drawing.Point(6, 151)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(155, 18)
        Me.Label140.TabIndex = 22
        Me.Label140.Text = "Pais   @"
        Me.ToolTip1.SetToolTip(Me.Label140, "Clave del pais.")
        '
        'txtPai_ft
        '
        Me.txtPai_ft.ContextMenuStrip = Me.cmnPais2_Ft
        Me.txtPai_ft.Location = New System.Drawing.Point(161, 151)
        Me.txtPai_ft.MaxLength = 20
        Me.txtPai_ft.Name = "txtPai_ft"
        Me.txtPai_ft.ReadOnly = True
        Me.txtPai_ft.Size = New System.Drawing.Size(39, 20)
        Me.txtPai_ft.TabIndex = 8
        Me.txtPai_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPai_ft, "Clic derecho. Clave del pais.")
        '
        'cmnPais2_Ft
        '
        Me.cmnPais2_Ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19})
        Me.cmnPais2_Ft.Name = "cmsPais_Ub"
        Me.cmnPais2_Ft.Size = New System.Drawing.Size(150, 26)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(149, 22)
        Me.ToolStripMenuItem19.Text = "&Consultar país"
        '
        'txtEdo_ft
        '
        Me.txtEdo_ft.ContextMenuStrip = Me.cmnEstado_ft
        Me.txtEdo_ft.Location = New System.Drawing.Point(161, 133)
        Me.txtEdo_ft.MaxLength = 30
        Me.txtEdo_ft.Name = "txtEdo_ft"
        Me.txtEdo_ft.ReadOnly = True
        Me.txtEdo_ft.Size = New System.Drawing.Size(39, 20)
        Me.txtEdo_ft.TabIndex = 7
        Me.txtEdo_ft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtEdo_ft, "Estado entidad o región.")
        '
        'cmnEstado_ft
        '
        Me.cmnEstado_ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28})
        Me.cmnEstado_ft.Name = "cmsPais_Ub"
        Me.cmnEstado_ft.Size = New System.Drawing.Size(164, 26)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItem28.Text = "&Consultar estado"
        '
        'txtMun_ft
        '
        Me.txtMun_ft.Location = New System.Drawing.Point(245, 115)
        Me.txtMun_ft.MaxLength = 120
        Me.txtMun_ft.Name = "txtMun_ft"
        Me.txtMun_ft.ReadOnly = True
        Me.txtMun_ft.Size = New System.Drawing.Size(211, 20)
        Me.txtMun_ft.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtMun_ft, "Nombre del municipio o alcaldía.")
        '
        'txtRef_ft
        '
        Me.txtRef_ft.Location = New System.Drawing.Point(161, 97)
        Me.txtRef_ft.MaxLength = 150
        Me.txtRef_ft.Name = "txtRef_ft"
        Me.txtRef_ft.Size = New System.Drawing.Size(295, 20)
        Me.txtRef_ft.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtRef_ft, "Referencia geográfica adicional.")
        '
        'Label146
        '
        Me.Label146.ForeColor = System.Drawing.Color.Red
        Me.Label146.Location = New System.Drawing.Point(6, 133)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(155, 18)
        Me.Label146.TabIndex = 16
        Me.Label146.Text = "Estado   @"
        Me.ToolTip1.SetToolTip(Me.Label146, "Estado entidad o región.")
        '
        'Label147
        '
        Me.Label147.Location = New System.Drawing.Point(6, 115)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(155, 18)
        Me.Label147.TabIndex = 15
        Me.Label147.Text = "Municipio   @"
        Me.ToolTip1.SetToolTip(Me.Label147, "Clave del municipio o alcaldía.")
        '
        'Label158
        '
        Me.Label158.Location = New System.Drawing.Point(6, 97)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(155, 18)
        Me.Label158.TabIndex = 14
        Me.Label158.Text = "Referencia"
        Me.ToolTip1.SetToolTip(Me.Label158, "Referencia geográfica adicional.")
        '
        'txtLoc_ft
        '
        Me.txtLoc_ft.Location = New System.Drawing.Point(245, 79)
        Me.txtLoc_ft.MaxLength = 120
        Me.txtLoc_ft.Name = "txtLoc_ft"
        Me.txtLoc_ft.ReadOnly = True
        Me.txtLoc_ft.Size = New System.Drawing.Size(211, 20)
        Me.txtLoc_ft.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtLoc_ft, "Nombren de ciudad o población")
        '
        'txtCol_ft
        '
        Me.txtCol_ft.ContextMenuStrip = Me.cmnColonia_ft
        Me.txtCol_ft.Location = New System.Drawing.Point(161, 61)
        Me.txtCol_ft.MaxLength = 150
        Me.txtCol_ft.Name = "txtCol_ft"
        Me.txtCol_ft.Size = New System.Drawing.Size(70, 20)
        Me.txtCol_ft.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCol_ft, "Clave de la colonia")
        '
        'cmnColonia_ft
        '
        Me.cmnColonia_ft.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem34})
        Me.cmnColonia_ft.Name = "cmsPais_Ub"
        Me.cmnColonia_ft.Size = New System.Drawing.Size(168, 26)
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(167, 22)
        Me.ToolStripMenuItem34.Text = "&Consultar colonia"
        '
        'Label159
        '
        Me.Label159.Location = New System.Drawing.Point(6, 79)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(155, 18)
        Me.Label159.TabIndex = 11
        Me.Label159.Text = "Localidad   @"
        Me.ToolTip1.SetToolTip(Me.Label159, "Clave de ciudad o población")
        '
        'Label160
        '
        Me.Label160.Location = New System.Drawing.Point(6, 61)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(155, 18)
        Me.Label160.TabIndex = 10
        Me.Label160.Text = "Colonia   @"
        Me.ToolTip1.SetToolTip(Me.Label160, "Clave de la colonia")
        '
        'txtNumInt_ft
        '
        Me.txtNumInt_ft.Location = New System.Drawing.Point(386, 43)
        Me.txtNumInt_ft.MaxLength = 40
        Me.txtNumInt_ft.Name = "txtNumInt_ft"
        Me.txtNumInt_ft.Size = New System.Drawing.Size(70, 20)
        Me.txtNumInt_ft.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNumInt_ft, "Número interior")
        '
        'txtNumExt_ft
        '
        Me.txtNumExt_ft.Location = New System.Drawing.Point(161, 43)
        Me.txtNumExt_ft.MaxLength = 40
        Me.txtNumExt_ft.Name = "txtNumExt_ft"
        Me.txtNumExt_ft.Size = New System.Drawing.Size(70, 20)
        Me.txtNumExt_ft.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNumExt_ft, "Número exterior")
        '
        'Label161
        '
        Me.Label161.Location = New System.Drawing.Point(292, 43)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(94, 18)
        Me.Label161.TabIndex = 5
        Me.Label161.Text = "Numero interior"
        Me.ToolTip1.SetToolTip(Me.Label161, "Número interior")
        '
        'Label162
        '
        Me.Label162.Location = New System.Drawing.Point(6, 43)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(155, 18)
        Me.Label162.TabIndex = 4
        Me.Label162.Text = "Numero exterior"
        Me.ToolTip1.SetToolTip(Me.Label162, "Número exterior")
        '
        'txtCalle_ft
        '
        Me.txtCalle_ft.Location = New System.Drawing.Point(161, 25)
        Me.txtCalle_ft.MaxLength = 150
        Me.txtCalle_ft.Name = "txtCalle_ft"
        Me.txtCalle_ft.Size = New System.Drawing.Size(295, 20)
        Me.txtCalle_ft.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCalle_ft, "Calle de ubicación.")
        '
        'Label163
        '
        Me.Label163.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label163.Location = New System.Drawing.Point(6, 25)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(155, 18)
        Me.Label163.TabIndex = 2
        Me.Label163.Text = "Calle"
        Me.ToolTip1.SetToolTip(Me.Label163, "Calle de ubicación.")

    End Sub

End Class
