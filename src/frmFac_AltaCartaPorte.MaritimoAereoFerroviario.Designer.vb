Partial Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFac_AltaCartaPorte))
        Label97.TabIndex = 11
        Label97.Text = "Matricula"
        ToolTip1.SetToolTip(Label97, "Atributo requerido para registrar el número de la matrícula o registro de la emba" & _
                "rcación que es utilizada para transportar los bienes o mercancías." & vbTab)
        Label98.ForeColor = System.Drawing.Color.Red
        Label98.Location = New System.Drawing.Point(6, 97)
        Label98.Name = "Label98"
        Label98.Size = New System.Drawing.Size(155, 18)
        Label98.TabIndex = 10
        Label98.Text = "TipoEmbarcacion"
        ToolTip1.SetToolTip(Label98, "Atributo requerido para registrar la clave de identificación del transporte del t" & _
                "ipo de embarcación que es utilizado para trasladar los bienes o mercancías.")
        TextBox97.Location = New System.Drawing.Point(162, 60)
        TextBox97.Name = "TextBox97"
        TextBox97.Size = New System.Drawing.Size(70, 20)
        TextBox97.TabIndex = 9
        ToolTip1.SetToolTip(TextBox97, "Atributo opcional para expresar el nombre de la aseguradora que cubre el seguro " & _
                "de protección e indemnización por responsabilidad civil de la embarcación.")
        TextBox98.Location = New System.Drawing.Point(162, 41)
        TextBox98.Name = "TextBox98"
        TextBox98.Size = New System.Drawing.Size(70, 20)
        TextBox98.TabIndex = 8
        ToolTip1.SetToolTip(TextBox98, "Atributo opcional para precisar el número de permiso proporcionado por la SCT pa" & _
                "ra la navegación.")
        Label99.Location = New System.Drawing.Point(6, 61)
        Label99.Name = "Label99"
        Label99.Size = New System.Drawing.Size(155, 18)
        Label99.TabIndex = 5
        Label99.Text = "NombreAseg"
        ToolTip1.SetToolTip(Label99, "Atributo opcional para expresar el nombre de la aseguradora que cubre el seguro " & _
                "de protección e indemnización por responsabilidad civil de la embarcación.")
        Label100.Location = New System.Drawing.Point(6, 43)
        Label100.Name = "Label100"
        Label100.Size = New System.Drawing.Size(155, 18)
        Label100.TabIndex = 4
        Label100.Text = "NumPermisoSCT"
        ToolTip1.SetToolTip(Label100, "Atributo opcional para precisar el número de permiso proporcionado por la SCT pa" & _
                "ra la navegación.")
        TextBox99.Location = New System.Drawing.Point(162, 25)
        TextBox99.Name = "TextBox99"
        TextBox99.Size = New System.Drawing.Size(295, 20)
        TextBox99.TabIndex = 3
        ToolTip1.SetToolTip(TextBox99, resources.GetString("TextBox99.ToolTip"))
        Label101.Location = New System.Drawing.Point(6, 25)
        Label101.Name = "Label101"
        Label101.Size = New System.Drawing.Size(155, 18)
        Label101.TabIndex = 2
        Label101.Text = "PermSCT"
        ToolTip1.SetToolTip(Label101, resources.GetString("Label101.ToolTip"))
        TextBox100.Location = New System.Drawing.Point(162, 59)
        TextBox100.Name = "TextBox100"
        TextBox100.Size = New System.Drawing.Size(70, 20)
        TextBox100.TabIndex = 12
        ToolTip1.SetToolTip(TextBox100, "Atributo opcional para registrar el número de sello o precinto de los contenedore" & _
                "s marítimos que son utilizados para transportar los bienes o mercancías.")
        Label102.Location = New System.Drawing.Point(6, 61)
        Label102.Name = "Label102"
        Label102.Size = New System.Drawing.Size(155, 18)
        Label102.TabIndex = 10
        Label102.Text = "NumPrecinto"
        ToolTip1.SetToolTip(Label102, "Atributo opcional para registrar el número de sello o precinto de los contenedore" & _
                "s marítimos que son utilizados para transportar los bienes o mercancías.")
        TextBox101.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox101.Location = New System.Drawing.Point(162, 41)
        TextBox101.Name = "TextBox101"
        TextBox101.Size = New System.Drawing.Size(70, 20)
        TextBox101.TabIndex = 8
        ToolTip1.SetToolTip(TextBox101, "Atributo requerido para registrar la clave de identificación para el tipo de con" & _
                "tenedor marítimo donde se transportan los bienes o mercancías.")
        Label103.ForeColor = System.Drawing.Color.Red
        Label103.Location = New System.Drawing.Point(6, 43)
        Label103.Name = "Label103"
        Label103.Size = New System.Drawing.Size(155, 18)
        Label103.TabIndex = 4
        Label103.Text = "TipoContenedor"
        ToolTip1.SetToolTip(Label103, "Atributo requerido para registrar la clave de identificación para el tipo de con" & _
                "tenedor marítimo donde se transportan los bienes o mercancías.")
        TextBox102.Location = New System.Drawing.Point(162, 23)
        TextBox102.Name = "TextBox102"
        TextBox102.Size = New System.Drawing.Size(70, 20)
        TextBox102.TabIndex = 3
        ToolTip1.SetToolTip(TextBox102, resources.GetString("TextBox102.ToolTip"))
        Label104.ForeColor = System.Drawing.Color.Red
        Label104.Location = New System.Drawing.Point(6, 25)
        Label104.Name = "Label104"
        Label104.Size = New System.Drawing.Size(155, 18)
        Label104.TabIndex = 2
        Label104.Text = "MatriculaContenedor"
        ToolTip1.SetToolTip(Label104, resources.GetString("Label104.ToolTip"))
        Label105.Location = New System.Drawing.Point(6, 295)
        Label105.Name = "Label105"
        Label105.Size = New System.Drawing.Size(120, 18)
        Label105.TabIndex = 36
        Label105.Text = "NombreEmbarcador"
        ToolTip1.SetToolTip(Label105, "Atributo opcional para registrar el nombre del embarcador de los bienes o mercanc" & _
                "ías que se trasladan, ya sea nacional o extranjero.")
        TextBox103.Location = New System.Drawing.Point(127, 295)
        TextBox103.Name = "TextBox103"
        TextBox103.Size = New System.Drawing.Size(70, 20)
        TextBox103.TabIndex = 35
        ToolTip1.SetToolTip(TextBox103, "Atributo opcional para registrar el nombre del embarcador de los bienes o mercanc" & _
                "ías que se trasladan, ya sea nacional o extranjero.")
        TextBox104.Location = New System.Drawing.Point(127, 278)
        TextBox104.Name = "TextBox104"
        TextBox104.Size = New System.Drawing.Size(70, 20)
        TextBox104.TabIndex = 34
        ToolTip1.SetToolTip(TextBox104, resources.GetString("TextBox104.ToolTip"))
        TextBox105.Location = New System.Drawing.Point(127, 259)
        TextBox105.Name = "TextBox105"
        TextBox105.Size = New System.Drawing.Size(70, 20)
        TextBox105.TabIndex = 33
        ToolTip1.SetToolTip(TextBox105, resources.GetString("TextBox105.ToolTip"))
        TextBox106.Location = New System.Drawing.Point(127, 242)
        TextBox106.Name = "TextBox106"
        TextBox106.Size = New System.Drawing.Size(70, 20)
        TextBox106.TabIndex = 32
        ToolTip1.SetToolTip(TextBox106, "Atributo opcional para registrar el RFC del embarcador de los bienes o mercancías" & _
                " que se trasladan y debe estar en la lista de contribuyentes inscritos no cancel" & _
                "ados del SAT (l_RFC).")
        TextBox107.Location = New System.Drawing.Point(127, 223)
        TextBox107.Name = "TextBox107"
        TextBox107.Size = New System.Drawing.Size(70, 20)
        TextBox107.TabIndex = 31
        ToolTip1.SetToolTip(TextBox107, "Atributo opcional para registrar el nombre del transportista ya sea nacional o ex" & _
                "tranjero.")
        TextBox108.Location = New System.Drawing.Point(127, 205)
        TextBox108.Name = "TextBox108"
        TextBox108.Size = New System.Drawing.Size(70, 20)
        TextBox108.TabIndex = 30
        ToolTip1.SetToolTip(TextBox108, resources.GetString("TextBox108.ToolTip"))
        TextBox109.Location = New System.Drawing.Point(127, 187)
        TextBox109.Name = "TextBox109"
        TextBox109.Size = New System.Drawing.Size(70, 20)
        TextBox109.TabIndex = 29
        ToolTip1.SetToolTip(TextBox109, "Atributo condicional para incorporar el número de identificación o registro fisca" & _
                "l del país de residencia para los efectos fiscales del transportista, cuando se" & _
                "a residente en el extranjero.")
        Label106.Location = New System.Drawing.Point(6, 277)
        Label106.Name = "Label106"
        Label106.Size = New System.Drawing.Size(120, 18)
        Label106.TabIndex = 28
        Label106.Text = "ResidenciaFiscalEmbarc"
        ToolTip1.SetToolTip(Label106, resources.GetString("Label106.ToolTip"))
        Label107.Location = New System.Drawing.Point(6, 259)
        Label107.Name = "Label107"
        Label107.Size = New System.Drawing.Size(120, 18)
        Label107.TabIndex = 27
        Label107.Text = "NumRegIdTribEmbarc"
        ToolTip1.SetToolTip(Label107, resources.GetString("Label107.ToolTip"))
        Label108.Location = New System.Drawing.Point(6, 241)
        Label108.Name = "Label108"
        Label108.Size = New System.Drawing.Size(120, 18)
        Label108.TabIndex = 26
        Label108.Text = "RFCEmbarcador"
        ToolTip1.SetToolTip(Label108, "Atributo opcional para registrar el RFC del embarcador de los bienes o mercancías" & _
                " que se trasladan y debe estar en la lista de contribuyentes inscritos no cancel" & _
                "ados del SAT (l_RFC).")
        Label109.ForeColor = System.Drawing.Color.Black
        Label109.Location = New System.Drawing.Point(6, 223)
        Label109.Name = "Label109"
        Label109.Size = New System.Drawing.Size(120, 18)
        Label109.TabIndex = 25
        Label109.Text = "NombreTransportista"
        ToolTip1.SetToolTip(Label109, "Atributo opcional para registrar el nombre del transportista ya sea nacional o ex" & _
                "tranjero.")
        Label110.Location = New System.Drawing.Point(6, 205)
        Label110.Name = "Label110"
        Label110.Size = New System.Drawing.Size(120, 18)
        Label110.TabIndex = 24
        Label110.Text = "ResidenciaFiscalTranp"
        ToolTip1.SetToolTip(Label110, resources.GetString("Label110.ToolTip"))
        Label111.Location = New System.Drawing.Point(6, 187)
        Label111.Name = "Label111"
        Label111.Size = New System.Drawing.Size(120, 18)
        Label111.TabIndex = 23
        Label111.Text = "NumRegIdTribTransp"
        ToolTip1.SetToolTip(Label111, "Atributo condicional para incorporar el número de identificación o registro fisca" & _
                "l del país de residencia para los efectos fiscales del transportista, cuando se" & _
                "a residente en el extranjero.")
        Label112.ForeColor = System.Drawing.Color.Red
        Label112.Location = New System.Drawing.Point(6, 169)
        Label112.Name = "Label112"
        Label112.Size = New System.Drawing.Size(120, 18)
        Label112.TabIndex = 22
        Label112.Text = "CodigoTransportista"
        ToolTip1.SetToolTip(Label112, "Atributo requerido para precisar el valor del código que tiene asignado el transp" & _
                "ortista y debe contener una clave válida del catálogo ""catCartaPorte:c_CodigoT" & _
                "ransporteAereo"".")
        TextBox110.Location = New System.Drawing.Point(127, 169)
        TextBox110.Name = "TextBox110"
        TextBox110.Size = New System.Drawing.Size(70, 20)
        TextBox110.TabIndex = 21
        ToolTip1.SetToolTip(TextBox110, "Atributo requerido para precisar el valor del código que tiene asignado el transp" & _
                "ortista y debe contener una clave válida del catálogo ""catCartaPorte:c_CodigoT" & _
                "ransporteAereo"".")
        TextBox111.Location = New System.Drawing.Point(127, 151)
        TextBox111.Name = "TextBox111"
        TextBox111.Size = New System.Drawing.Size(70, 20)
        TextBox111.TabIndex = 20
        ToolTip1.SetToolTip(TextBox111, "Atributo opcional para registrar el RFC del transportista de los bienes o mercanc" & _
                "ías, en caso de que sea diferente del emisor del CFDI.")
        TextBox112.Location = New System.Drawing.Point(127, 133)
        TextBox112.Name = "TextBox112"
        TextBox112.Size = New System.Drawing.Size(70, 20)
        TextBox112.TabIndex = 19
        ToolTip1.SetToolTip(TextBox112, "Atributo opcional para registrar el lugar, entidad, región, localidad o análoga, " & _
                "donde se celebró el contrato para el traslado de los bienes o mercancías.")
        TextBox113.Location = New System.Drawing.Point(127, 115)
        TextBox113.Name = "TextBox113"
        TextBox113.Size = New System.Drawing.Size(70, 20)
        TextBox113.TabIndex = 18
        ToolTip1.SetToolTip(TextBox113, "Atributo requerido para registrar el número de guía aérea con el que se trasladan" & _
                " los bienes o mercancías.")
        Label113.Location = New System.Drawing.Point(6, 151)
        Label113.Name = "Label113"
        Label113.Size = New System.Drawing.Size(120, 18)
        Label113.TabIndex = 16
        Label113.Text = "RFCTransportista"
        ToolTip1.SetToolTip(Label113, "Atributo opcional para registrar el RFC del transportista de los bienes o mercanc" & _
                "ías, en caso de que sea diferente del emisor del CFDI.")
        Label114.Location = New System.Drawing.Point(6, 133)
        Label114.Name = "Label114"
        Label114.Size = New System.Drawing.Size(120, 18)
        Label114.TabIndex = 15
        Label114.Text = "LugarContrato"
        ToolTip1.SetToolTip(Label114, "Atributo opcional para registrar el lugar, entidad, región, localidad o análoga, " & _
                "donde se celebró el contrato para el traslado de los bienes o mercancías.")
        Label115.ForeColor = System.Drawing.Color.Red
        Label115.Location = New System.Drawing.Point(6, 115)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(120, 18)
        Label115.TabIndex = 14
        Label115.Text = "NumeroGuia"
        ToolTip1.SetToolTip(Label115, "Atributo requerido para registrar el número de guía aérea con el que se trasladan" & _
                " los bienes o mercancías.")
        TextBox114.Location = New System.Drawing.Point(127, 97)
        TextBox114.Name = "TextBox114"
        TextBox114.Size = New System.Drawing.Size(70, 20)
        TextBox114.TabIndex = 13
        ToolTip1.SetToolTip(TextBox114, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil de la aeronave que " & _
                "transporta los bienes o mercancías.")
        TextBox115.Location = New System.Drawing.Point(127, 79)
        TextBox115.Name = "TextBox115"
        TextBox115.Size = New System.Drawing.Size(70, 20)
        TextBox115.TabIndex = 12
        ToolTip1.SetToolTip(TextBox115, "Atributo opcional para expresar el nombre de la aseguradora que cubre los riesgos" & _
                " del medio que transporta los bienes o mercancías")
        Label116.Location = New System.Drawing.Point(6, 97)
        Label116.Name = "Label116"
        Label116.Size = New System.Drawing.Size(120, 18)
        Label116.TabIndex = 11
        Label116.Text = "NumPolizaSeguro"
        ToolTip1.SetToolTip(Label116, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil de la aeronave que " & _
                "transporta los bienes o mercancías.")
        Label117.Location = New System.Drawing.Point(6, 79)
        Label117.Name = "Label117"
        Label117.Size = New System.Drawing.Size(120, 18)
        Label117.TabIndex = 10
        Label117.Text = "NombreAseg"
        ToolTip1.SetToolTip(Label117, "Atributo opcional para expresar el nombre de la aseguradora que cubre los riesgos" & _
                " del medio que transporta los bienes o mercancías")
        TextBox116.Location = New System.Drawing.Point(127, 61)
        TextBox116.Name = "TextBox116"
        TextBox116.Size = New System.Drawing.Size(70, 20)
        TextBox116.TabIndex = 9
        ToolTip1.SetToolTip(TextBox116, resources.GetString("TextBox116.ToolTip"))
        TextBox117.Location = New System.Drawing.Point(127, 43)
        TextBox117.Name = "TextBox117"
        TextBox117.Size = New System.Drawing.Size(70, 20)
        TextBox117.TabIndex = 8
        ToolTip1.SetToolTip(TextBox117, "Atributo requerido para precisar el número de permiso o algún valor análogo prop" & _
                "orcionado por la SCT o la autoridad análoga, para el transporte de bienes o merc" & _
                "ancías vía aérea.")
        Label118.ForeColor = System.Drawing.Color.Red
        Label118.Location = New System.Drawing.Point(6, 61)
        Label118.Name = "Label118"
        Label118.Size = New System.Drawing.Size(120, 18)
        Label118.TabIndex = 5
        Label118.Text = "MatriculaAeronave"
        ToolTip1.SetToolTip(Label118, resources.GetString("Label118.ToolTip"))
        Label119.ForeColor = System.Drawing.Color.Red
        Label119.Location = New System.Drawing.Point(6, 43)
        Label119.Name = "Label119"
        Label119.Size = New System.Drawing.Size(120, 18)
        Label119.TabIndex = 4
        Label119.Text = "NumPermisoSCT"
        ToolTip1.SetToolTip(Label119, "Atributo requerido para precisar el número de permiso o algún valor análogo propo" & _
                "rcionado por la SCT o la autoridad análoga, para el transporte de bienes o merc" & _
                "ancías vía aérea.")
        TextBox118.Location = New System.Drawing.Point(127, 25)
        TextBox118.Name = "TextBox118"
        TextBox118.Size = New System.Drawing.Size(70, 20)
        TextBox118.TabIndex = 3
        ToolTip1.SetToolTip(TextBox118, "Atributo requerido para precisar la clave del tipo de permiso proporcionado por l" & _
                "a SCT o la autoridad análoga, para el transporte de bienes o mercancías vía aére" & _
                "a.")
        Label120.ForeColor = System.Drawing.Color.Red
        Label120.Location = New System.Drawing.Point(6, 25)
        Label120.Name = "Label120"
        Label120.Size = New System.Drawing.Size(120, 18)
        Label120.TabIndex = 2
        Label120.Text = "PermSCT"
        ToolTip1.SetToolTip(Label120, "Atributo requerido para precisar la clave del tipo de permiso proporcionado por l" & _
                "a SCT o la autoridad análoga, para el transporte de bienes o mercancías vía aére" & _
                "a.")
        TextBox119.Location = New System.Drawing.Point(127, 79)
        TextBox119.Name = "TextBox119"
        TextBox119.Size = New System.Drawing.Size(70, 20)
        TextBox119.TabIndex = 14
        ToolTip1.SetToolTip(TextBox119, resources.GetString("TextBox119.ToolTip"))
        Label121.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label121.ForeColor = System.Drawing.SystemColors.ControlText
        Label121.Location = New System.Drawing.Point(6, 79)
        Label121.Name = "Label121"
        Label121.Size = New System.Drawing.Size(120, 18)
        Label121.TabIndex = 13
        Label121.Text = "Concesionario"
        ToolTip1.SetToolTip(Label121, resources.GetString("Label121.ToolTip"))
        TextBox120.Location = New System.Drawing.Point(127, 61)
        TextBox120.Name = "TextBox120"
        TextBox120.Size = New System.Drawing.Size(70, 20)
        TextBox120.TabIndex = 9
        ToolTip1.SetToolTip(TextBox120, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil para el traslado de" & _
                " los bienes o mercancías vía férrea.")
        TextBox121.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox121.Location = New System.Drawing.Point(127, 43)
        TextBox121.Name = "TextBox121"
        TextBox121.Size = New System.Drawing.Size(70, 20)
        TextBox121.TabIndex = 8
        ToolTip1.SetToolTip(TextBox121, "Atributo opcional para expresar el nombre de la aseguradora que cubre los riesgos" & _
                " para el traslado de los bienes o mercancías vía férrea.")
        Label122.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label122.ForeColor = System.Drawing.SystemColors.ControlText
        Label122.Location = New System.Drawing.Point(6, 61)
        Label122.Name = "Label122"
        Label122.Size = New System.Drawing.Size(120, 18)
        Label122.TabIndex = 5
        Label122.Text = "NumPolizaSeguro"
        ToolTip1.SetToolTip(Label122, "Atributo opcional para registrar el número de póliza asignado por la aseguradora " & _
                "para la protección e indemnización por responsabilidad civil para el traslado de" & _
                " los bienes o mercancías vía férrea.")
        Label123.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label123.ForeColor = System.Drawing.SystemColors.ControlText
        Label123.Location = New System.Drawing.Point(6, 43)
        Label123.Name = "Label123"
        Label123.Size = New System.Drawing.Size(120, 18)
        Label123.TabIndex = 4
        Label123.Text = "NombreAseg"
        ToolTip1.SetToolTip(Label123, "Atributo opcional para expresar el nombre de la aseguradora que cubre los riesgos" & _
                " para el traslado de los bienes o mercancías vía férrea.")
        TextBox122.Location = New System.Drawing.Point(127, 25)
        TextBox122.Name = "TextBox122"
        TextBox122.Size = New System.Drawing.Size(70, 20)
        TextBox122.TabIndex = 3
        ToolTip1.SetToolTip(TextBox122, "Atributo requerido para registrar la clave del tipo de servicio proporcionado par" & _
                "a el traslado de los bienes o mercancías vía férrea.")
        Label124.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label124.ForeColor = System.Drawing.Color.Red
        Label124.Location = New System.Drawing.Point(6, 25)
        Label124.Name = "Label124"
        Label124.Size = New System.Drawing.Size(120, 18)
        Label124.TabIndex = 2
        Label124.Text = "TipoDeServicio"
        ToolTip1.SetToolTip(Label124, "Atributo requerido para registrar la clave del tipo de servicio proporcionado par" & _
                "a el traslado de los bienes o mercancías vía férrea.")
        TextBox123.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox123.Location = New System.Drawing.Point(127, 43)
        TextBox123.Name = "TextBox123"
        TextBox123.Size = New System.Drawing.Size(70, 20)
        TextBox123.TabIndex = 8
        ToolTip1.SetToolTip(TextBox123, "Atributo requerido para registrar el total de kilómetros pagados por el transport" & _
                "ista en las vías férreas de las cuales no es concesionario o asignatario con el " & _
                "derecho de paso.")
        Label125.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label125.ForeColor = System.Drawing.Color.Red
        Label125.Location = New System.Drawing.Point(6, 43)
        Label125.Name = "Label125"
        Label125.Size = New System.Drawing.Size(120, 18)
        Label125.TabIndex = 4
        Label125.Text = "KilometrajePagado"
        ToolTip1.SetToolTip(Label125, "Atributo requerido para registrar el total de kilómetros pagados por el transport" & _
                "ista en las vías férreas de las cuales no es concesionario o asignatario con el " & _
                "derecho de paso.")
        TextBox124.Location = New System.Drawing.Point(127, 25)
        TextBox124.Name = "TextBox124"
        TextBox124.Size = New System.Drawing.Size(70, 20)
        TextBox124.TabIndex = 3
        ToolTip1.SetToolTip(TextBox124, "Atributo requerido para registrar el valor de la clave del derecho de paso pagado" & _
                " por el transportista en las vías férreas de las cuales no es concesionario o as" & _
                "ignatario.")
        Label126.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label126.ForeColor = System.Drawing.Color.Red
        Label126.Location = New System.Drawing.Point(6, 25)
        Label126.Name = "Label126"
        Label126.Size = New System.Drawing.Size(120, 18)
        Label126.TabIndex = 2
        Label126.Text = "TipoDerechoDePaso"
        ToolTip1.SetToolTip(Label126, "Atributo requerido para registrar el valor de la clave del derecho de paso pagado" & _
                " por el transportista en las vías férreas de las cuales no es concesionario o as" & _
                "ignatario.")
        TextBox125.Location = New System.Drawing.Point(127, 79)
        TextBox125.Name = "TextBox125"
        TextBox125.Size = New System.Drawing.Size(70, 20)
        TextBox125.TabIndex = 14
        ToolTip1.SetToolTip(TextBox125, "Atributo requerido para registrar la cantidad de las toneladas netas contenidas e" & _
                "n el contenedor, carro de ferrocarril o vehículo en el que se trasladan los bien" & _
                "es o mercancías vía férrea.")
        Label127.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label127.ForeColor = System.Drawing.Color.Red
        Label127.Location = New System.Drawing.Point(6, 79)
        Label127.Name = "Label127"
        Label127.Size = New System.Drawing.Size(120, 18)
        Label127.TabIndex = 13
        Label127.Text = "ToneladasNetasCarro"
        ToolTip1.SetToolTip(Label127, "Atributo requerido para registrar la cantidad de las toneladas netas contenidas e" & _
                "n el contenedor, carro de ferrocarril o vehículo en el que se trasladan los bien" & _
                "es o mercancías vía férrea.")
        TextBox126.Location = New System.Drawing.Point(127, 61)
        TextBox126.Name = "TextBox126"
        TextBox126.Size = New System.Drawing.Size(70, 20)
        TextBox126.TabIndex = 9
        ToolTip1.SetToolTip(TextBox126, "Atributo requerido para expresar el número de guía asignado al contenedor, carro " & _
                "de ferrocarril o vehículo en el que se trasladan los bienes o mercancías vía fér" & _
                "rea.")
        TextBox127.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox127.Location = New System.Drawing.Point(127, 43)
        TextBox127.Name = "TextBox127"
        TextBox127.Size = New System.Drawing.Size(70, 20)
        TextBox127.TabIndex = 8
        ToolTip1.SetToolTip(TextBox127, "Atributo requerido para expresar el número de contenedor, carro de ferrocarril o " & _
                "número económico del vehículo en el que se trasladan los bienes o mercancías vía" & _
                " férrea.")
        Label128.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label128.ForeColor = System.Drawing.Color.Red
        Label128.Location = New System.Drawing.Point(6, 61)
        Label128.Name = "Label128"
        Label128.Size = New System.Drawing.Size(120, 18)
        Label128.TabIndex = 5
        Label128.Text = "GuiaCarro"
        ToolTip1.SetToolTip(Label128, "Atributo requerido para expresar el número de guía asignado al contenedor, carro " & _
                "de ferrocarril o vehículo en el que se trasladan los bienes o mercancías vía fér" & _
                "rea.")
        Label129.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label129.ForeColor = System.Drawing.Color.Red
        Label129.Location = New System.Drawing.Point(6, 43)
        Label129.Name = "Label129"
        Label129.Size = New System.Drawing.Size(120, 18)
        Label129.TabIndex = 4
        Label129.Text = "MatriculaCarro"
        ToolTip1.SetToolTip(Label129, "Atributo requerido para expresar el número de contenedor, carro de ferrocarril o " & _
                "número económico del vehículo en el que se trasladan los bienes o mercancías vía" & _
                " férrea.")
        TextBox128.Location = New System.Drawing.Point(127, 25)
        TextBox128.Name = "TextBox128"
        TextBox128.Size = New System.Drawing.Size(70, 20)
        TextBox128.TabIndex = 3
        ToolTip1.SetToolTip(TextBox128, "Atributo requerido para registrar la clave del tipo de carro utilizado para el tr" & _
                "aslado de los bienes o mercancías vía férrea.")
        Label130.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label130.ForeColor = System.Drawing.Color.Red
        Label130.Location = New System.Drawing.Point(6, 25)
        Label130.Name = "Label130"
        Label130.Size = New System.Drawing.Size(120, 18)
        Label130.TabIndex = 2
        Label130.Text = "TipoCarro"
        ToolTip1.SetToolTip(Label130, "Atributo requerido para registrar la clave del tipo de carro utilizado para el tr" & _
                "aslado de los bienes o mercancías vía férrea.")
        TextBox129.Location = New System.Drawing.Point(127, 61)
        TextBox129.Name = "TextBox129"
        TextBox129.Size = New System.Drawing.Size(70, 20)
        TextBox129.TabIndex = 9
        ToolTip1.SetToolTip(TextBox129, "Atributo requerido para registrar el peso neto en kilogramos de los bienes o merc" & _
                "ancías que trasladan en el contenedor.")
        TextBox130.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox130.Location = New System.Drawing.Point(127, 43)
        TextBox130.Name = "TextBox130"
        TextBox130.Size = New System.Drawing.Size(70, 20)
        TextBox130.TabIndex = 8
        ToolTip1.SetToolTip(TextBox130, "Atributo requerido para registrar el peso en kilogramos del contenedor vacío en el" & _
                " que se trasladan los bienes o mercancías.")
        Label131.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label131.ForeColor = System.Drawing.Color.Red
        Label131.Location = New System.Drawing.Point(6, 61)
        Label131.Name = "Label131"
        Label131.Size = New System.Drawing.Size(120, 18)
        Label131.TabIndex = 5
        Label131.Text = "PesoNetoMercancia"
        ToolTip1.SetToolTip(Label131, "Atributo requerido para registrar el peso neto en kilogramos de los bienes o merc" & _
                "ancías que trasladan en el contenedor.")
        Label132.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label132.ForeColor = System.Drawing.Color.Red
        Label132.Location = New System.Drawing.Point(6, 43)
        Label132.Name = "Label132"
        Label132.Size = New System.Drawing.Size(120, 18)
        Label132.TabIndex = 4
        Label132.Text = "PesoContenedorVacio"
        ToolTip1.SetToolTip(Label132, "Atributo requerido para registrar el peso en kilogramos del contenedor vacío en e" & _
                "l que se trasladan los bienes o mercancías.")
        TextBox131.Location = New System.Drawing.Point(127, 25)
        TextBox131.Name = "TextBox131"
        TextBox131.Size = New System.Drawing.Size(70, 20)
        TextBox131.TabIndex = 3
        ToolTip1.SetToolTip(TextBox131, "Atributo requerido para registrar la clave con las que se identifica el tipo de c" & _
                "ontenedor o vagón en el que se traslada los bienes o mercancías.")
        Label133.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label133.ForeColor = System.Drawing.Color.Red
        Label133.Location = New System.Drawing.Point(6, 25)
        Label133.Name = "Label133"
        Label133.Size = New System.Drawing.Size(120, 18)
        Label133.TabIndex = 2
        Label133.Text = "TipoContenedor"
        ToolTip1.SetToolTip(Label133, "Atributo requerido para registrar la clave con las que se identifica el tipo de c" & _
                "ontenedor o vagón en el que se traslada los bienes o mercancías.")
        Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Label35.Location = New System.Drawing.Point(6, 139)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(120, 21)
        Label35.TabIndex = 182
        Label35.Text = "País origen/ destino @"
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label35, "Clave del país de origen o destino")
        cmbEntSal_Cp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbEntSal_Cp.FormattingEnabled = True
        cmbEntSal_Cp.Items.AddRange(New Object() {"Entrada", "Salida"})
        cmbEntSal_Cp.Location = New System.Drawing.Point(127, 118)
        cmbEntSal_Cp.Name = "cmbEntSal_Cp"
        cmbEntSal_Cp.Size = New System.Drawing.Size(64, 21)
        cmbEntSal_Cp.TabIndex = 2
        ToolTip1.SetToolTip(cmbEntSal_Cp, "El bien ingresa o sale de territorio nacional")
        txtDisRec_Cp.Enabled = False
        txtDisRec_Cp.Location = New System.Drawing.Point(127, 77)
        txtDisRec_Cp.MaxLength = 15
        txtDisRec_Cp.Name = "txtDisRec_Cp"
        txtDisRec_Cp.Size = New System.Drawing.Size(84, 20)
        txtDisRec_Cp.TabIndex = 1
        txtDisRec_Cp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ToolTip1.SetToolTip(txtDisRec_Cp, "Distancia recorrida")
        Label4.Location = New System.Drawing.Point(6, 77)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(120, 20)
        Label4.TabIndex = 5
        Label4.Text = "Distancia recorrida"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label4, "Distancia recorrida")
        Label2.Location = New System.Drawing.Point(6, 118)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(120, 21)
        Label2.TabIndex = 2
        Label2.Text = "Entrada o salida ?"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label2, "El bien ingresa o sale de territorio nacional")
        Label3.Location = New System.Drawing.Point(6, 97)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(120, 21)
        Label3.TabIndex = 4
        Label3.Text = "ViaEntradaSalida   @"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label3, "Via de ingreso o salida")
        cmbTraInt_Cp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbTraInt_Cp.FormattingEnabled = True
        cmbTraInt_Cp.Items.AddRange(New Object() {"No", "Si"})
        cmbTraInt_Cp.Location = New System.Drawing.Point(127, 56)
        cmbTraInt_Cp.Name = "cmbTraInt_Cp"
        cmbTraInt_Cp.Size = New System.Drawing.Size(40, 21)
        cmbTraInt_Cp.TabIndex = 0
        ToolTip1.SetToolTip(cmbTraInt_Cp, "Transporte internacional: Ingresa o sale de territorio nacional.")
        Label1.ForeColor = System.Drawing.Color.Red
        Label1.Location = New System.Drawing.Point(6, 56)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(120, 21)
        Label1.TabIndex = 0
        Label1.Text = "Transporte internac ?"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label1, "Transporte internacional: Ingresa o sale de territorio nacional.")
        cmbTipUbi_Ub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbTipUbi_Ub.FormattingEnabled = True
        cmbTipUbi_Ub.Items.AddRange(New Object() {"Origen", "Destino"})
        cmbTipUbi_Ub.Location = New System.Drawing.Point(161, 25)
        cmbTipUbi_Ub.Name = "cmbTipUbi_Ub"
        cmbTipUbi_Ub.Size = New System.Drawing.Size(64, 21)
        cmbTipUbi_Ub.TabIndex = 0
        ToolTip1.SetToolTip(cmbTipUbi_Ub, "Ubicación: Origen / Destino")
        Label192.ForeColor = System.Drawing.Color.Blue
        Label192.Location = New System.Drawing.Point(296, 26)
        Label192.Name = "Label192"
        Label192.Size = New System.Drawing.Size(92, 18)
        Label192.TabIndex = 183
        Label192.Text = "Ubicacion  @"
        ToolTip1.SetToolTip(Label192, "Identificador de ubicaión de 6 dígitos.")
        txtIdeUbi_Ub.ContextMenuStrip = CmnUbicacion_Ub
        txtIdeUbi_Ub.Location = New System.Drawing.Point(412, 26)
        txtIdeUbi_Ub.MaxLength = 6
        txtIdeUbi_Ub.Name = "txtIdeUbi_Ub"
        txtIdeUbi_Ub.Size = New System.Drawing.Size(44, 20)
        txtIdeUbi_Ub.TabIndex = 1
        ToolTip1.SetToolTip(txtIdeUbi_Ub, "Identificador de ubicación. Ejem DE000125.")
        CmnUbicacion_Ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem35})
        CmnUbicacion_Ub.Name = "cmsPais_Ub"
        CmnUbicacion_Ub.Size = New System.Drawing.Size(193, 26)
        ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        ToolStripMenuItem35.Size = New System.Drawing.Size(192, 22)
        ToolStripMenuItem35.Text = "&Consultar Ubicaciones"
        Label193.ForeColor = System.Drawing.Color.Red
        Label193.Location = New System.Drawing.Point(6, 46)
        Label193.Name = "Label193"
        Label193.Size = New System.Drawing.Size(155, 18)
        Label193.TabIndex = 185
        Label193.Text = "RFC"
        ToolTip1.SetToolTip(Label193, "RFC del remitente o destinatario")
        txtRfcDes_Ub.Location = New System.Drawing.Point(161, 46)
        txtRfcDes_Ub.MaxLength = 13
        txtRfcDes_Ub.Name = "txtRfcDes_Ub"
        txtRfcDes_Ub.Size = New System.Drawing.Size(101, 20)
        txtRfcDes_Ub.TabIndex = 2
        ToolTip1.SetToolTip(txtRfcDes_Ub, "RFC del remitente o destinatario")
        Label194.Location = New System.Drawing.Point(6, 64)
        Label194.Name = "Label194"
        Label194.Size = New System.Drawing.Size(155, 18)
        Label194.TabIndex = 187
        Label194.Text = "Nombre"
        ToolTip1.SetToolTip(Label194, "Nombre del remitente o destinatario")
        txtNomdes_Ub.Location = New System.Drawing.Point(161, 64)
        txtNomdes_Ub.MaxLength = 254
        txtNomdes_Ub.Name = "txtNomdes_Ub"
        txtNomdes_Ub.Size = New System.Drawing.Size(295, 20)
        txtNomdes_Ub.TabIndex = 3
        ToolTip1.SetToolTip(txtNomdes_Ub, "Nombre del remitente o destinatario")
        Label195.Location = New System.Drawing.Point(6, 82)
        Label195.Name = "Label195"
        Label195.Size = New System.Drawing.Size(155, 18)
        Label195.TabIndex = 189
        Label195.Text = "Identificación fiscal"
        ToolTip1.SetToolTip(Label195, "Número de identificación o registro fiscal del país de residencia")
        txtNumRegIdTrib_Ub.Location = New System.Drawing.Point(161, 82)
        txtNumRegIdTrib_Ub.MaxLength = 40
        txtNumRegIdTrib_Ub.Name = "txtNumRegIdTrib_Ub"
        txtNumRegIdTrib_Ub.Size = New System.Drawing.Size(295, 20)
        txtNumRegIdTrib_Ub.TabIndex = 4
        ToolTip1.SetToolTip(txtNumRegIdTrib_Ub, "Número de identificación o registro fiscal del país de residencia")
        Label196.Location = New System.Drawing.Point(6, 100)
        Label196.Name = "Label196"
        Label196.Size = New System.Drawing.Size(155, 20)
        Label196.TabIndex = 191
        Label196.Text = "Residencia fiscal   @"
        Label196.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label196, "Clave del pais de residencia fiscal")
        Label197.Location = New System.Drawing.Point(6, 120)
        Label197.Name = "Label197"
        Label197.Size = New System.Drawing.Size(155, 20)
        Label197.TabIndex = 193
        Label197.Text = "Número de estación   @"
        Label197.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label197, "Clave de la estación de origen o destino")
        txtNomEst_Ub.Location = New System.Drawing.Point(216, 120)
        txtNomEst_Ub.MaxLength = 50
        txtNomEst_Ub.Name = "txtNomEst_Ub"
        txtNomEst_Ub.ReadOnly = True
        txtNomEst_Ub.Size = New System.Drawing.Size(240, 20)
        txtNomEst_Ub.TabIndex = 300
        ToolTip1.SetToolTip(txtNomEst_Ub, "Nombre de la estación origen o destino")
        Label199.Location = New System.Drawing.Point(6, 140)
        Label199.Name = "Label199"
        Label199.Size = New System.Drawing.Size(155, 21)
        Label199.TabIndex = 197
        Label199.Text = "Navegacion o trafico"
        Label199.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Label199, "Tipo de puesto origen o destino en el que se documentan los bienes")
        cmbNavTra_Ub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbNavTra_Ub.FormattingEnabled = True
        cmbNavTra_Ub.Items.AddRange(New Object() {"Altura", "Cabotaje"})
        cmbNavTra_Ub.Location = New System.Drawing.Point(161, 140)
        cmbNavTra_Ub.Name = "cmbNavTra_Ub"
        cmbNavTra_Ub.Size = New System.Drawing.Size(72, 21)
        cmbNavTra_Ub.TabIndex = 7
        ToolTip1.SetToolTip(cmbNavTra_Ub, "Tipo de puesto origen o destino en el que se documentan los bienes")
        Label200.ForeColor = System.Drawing.Color.Red
        Label200.Location = New System.Drawing.Point(6, 161)
        Label200.Name = "Label200"
        Label200.Size = New System.Drawing.Size(155, 18)
        Label200.TabIndex = 199
        Label200.Text = "Fecha y Hora salida / llegada"
        ToolTip1.SetToolTip(Label200, "Fecha y hora en que salen o llegan")
        Label201.Location = New System.Drawing.Point(6, 179)
        Label201.Name = "Label201"
        Label201.Size = New System.Drawing.Size(155, 18)
        Label201.TabIndex = 202
        Label201.Text = "Tipo de estación   @"
        ToolTip1.SetToolTip(Label201, "Tipo de estacion por el que pasan los bienes")
        txtCvePai_Cp.ContextMenuStrip = cmsPais_Cp
        txtCvePai_Cp.Location = New System.Drawing.Point(127, 139)
        txtCvePai_Cp.MaxLength = 20
        txtCvePai_Cp.Name = "txtCvePai_Cp"
        txtCvePai_Cp.ReadOnly = True
        txtCvePai_Cp.Size = New System.Drawing.Size(40, 20)
        txtCvePai_Cp.TabIndex = 3
        txtCvePai_Cp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(txtCvePai_Cp, "Clic derecho. Consultar paises.")
        cmsPais_Cp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ConsultarPaisesToolStripMenuItem})
        cmsPais_Cp.Name = "cmsPais_Cp"
        cmsPais_Cp.Size = New System.Drawing.Size(161, 26)
        ConsultarPaisesToolStripMenuItem.Name = "ConsultarPaisesToolStripMenuItem"
        ConsultarPaisesToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        ConsultarPaisesToolStripMenuItem.Text = "&Consultar paises"
        txtCveResFis_Ub.ContextMenuStrip = cmsPais_Ub
        txtCveResFis_Ub.Location = New System.Drawing.Point(161, 100)
        txtCveResFis_Ub.MaxLength = 20
        txtCveResFis_Ub.Name = "txtCveResFis_Ub"
        txtCveResFis_Ub.ReadOnly = True
        txtCveResFis_Ub.Size = New System.Drawing.Size(39, 20)
        txtCveResFis_Ub.TabIndex = 5
        ToolTip1.SetToolTip(txtCveResFis_Ub, "Clic derecho. Consultar paises.")
        cmsPais_Ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ConsultarResidenciaFisaclToolStripMenuItem})
        cmsPais_Ub.Name = "cmsPais_Ub"
        cmsPais_Ub.Size = New System.Drawing.Size(212, 26)
        ConsultarResidenciaFisaclToolStripMenuItem.Name = "ConsultarResidenciaFisaclToolStripMenuItem"
        ConsultarResidenciaFisaclToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        ConsultarResidenciaFisaclToolStripMenuItem.Text = "&Consultar residencia fiscal"
        txtNumEst_Ub.ContextMenuStrip = cmnuEstacion_ub
        txtNumEst_Ub.Location = New System.Drawing.Point(161, 120)
        txtNumEst_Ub.MaxLength = 7
        txtNumEst_Ub.Name = "txtNumEst_Ub"
        txtNumEst_Ub.ReadOnly = True
        txtNumEst_Ub.Size = New System.Drawing.Size(55, 20)
        txtNumEst_Ub.TabIndex = 6
        txtNumEst_Ub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ToolTip1.SetToolTip(txtNumEst_Ub, "Clic derecho. Número de estación.")
        cmnuEstacion_ub.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem1})
        cmnuEstacion_ub.Name = "cmsPaisDom_Ub"
        cmnuEstacion_ub.Size = New System.Drawing.Size(184, 26)
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        ToolStripMenuItem1.Text = "&Consultar estaciones"
        txtTipEst_Ub.ContextMenuStrip = cmnuTipoEstacion_ub
        txtTipEst_Ub.Location = New System.Drawing.Point(161, 179)
        txtTipEst_Ub.MaxLength = 20
    End Sub

End Class
