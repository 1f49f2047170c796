Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Declaracion de los parametros para la impresion de la FACTURA"

#End Region

#Region " Codigo generado por el Diseñador de Windows Forms "


#End Region
#Region " Codigo Generado para la Impresion del Archivo XML"

    ''' <summary>
    ''' Writes the invoice XML from form and module fields. The totals, davCdx rows and customs
    ''' arrays must already be filled. Only the client name is cleaned here.
    ''' </summary>
    Private Sub Crear_XmlCfdi()
        Dim bytCer() As Byte
        'Elimina Puntos, Comas, Dobles Comillas y Backslash del nombre
        'Estos Caracteres impide la creacion del archivo XML
        Dim e As Exception
        Try
            ' These characters are removed because mCli becomes part of the output file name, and
            ' Windows rejects several of them in paths. For example, "ACME, S.A." becomes "ACME S
            ' A ".
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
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
            ' This Replace runs once, so it shortens double blanks left by the replacements above.
            mCli = Replace(mCli, "  ", " ")
        Catch e
            Exit Try
        End Try
        'Creacion del Archivo XML
        Dim xmlCdi As New System.Xml.XmlTextWriter(mPathCfd & mFeSer & mFac & " " & mFec & " " & mCli & ".xml", System.Text.Encoding.UTF8)
        Try
        xmlCdi.WriteStartDocument() 'Escribir Documento
        xmlCdi.WriteStartElement("Comprobante") 'Crear Comprobante
        ' The elements are written without a prefix, so the schema's namespace is the default one.
        xmlCdi.WriteStartAttribute("xmlns")
        xmlCdi.WriteValue("http://www.sat.gob.mx/cfd")
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("xmlns:xsi")
        xmlCdi.WriteValue("http://www.w3.org/2001/XMLSchema-instance")
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("xsi:schemaLocation")
        xmlCdi.WriteValue("http://www.sat.gob.mx/cfd http://www.sat.gob.mx/sitio_internet/cfd/3/cfdv3.xsd")
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("version") 'Crear Version
        xmlCdi.WriteValue("3.0")
        xmlCdi.WriteEndAttribute()
        'Serie Asignada para cada Factura
        If Len(mFeSer.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("serie")
            xmlCdi.WriteValue(mFeSer)
            xmlCdi.WriteEndAttribute()
        End If
        'Numero de Folio Automatico
        xmlCdi.WriteStartAttribute("folio")
        xmlCdi.WriteValue(mFeFol) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        'Fecha de facturación previamente seleccionada 
        xmlCdi.WriteStartAttribute("fecha")
        xmlCdi.WriteValue(mFeFecDoc) 'Campo Dinamico
        xmlCdi.WriteEndAttribute()
        'Sello asignado con Certificado.Cer Emisor Directo del SAT
        xmlCdi.WriteStartAttribute("sello")
        xmlCdi.WriteValue(mFeSelDig) 'Campo Dinamico
        xmlCdi.WriteEndAttribute()
        'Forma de Pago en Parcialidades o Pagos Diferidos
        xmlCdi.WriteStartAttribute("formaDePago")
        xmlCdi.WriteValue("PAGO EN UNA SOLA EXHIBICION") 'Valor Estatico
        xmlCdi.WriteEndAttribute()
        'Numero de Certificado Emisor
        xmlCdi.WriteStartAttribute("noCertificado")
        xmlCdi.WriteValue(mFeNumCer) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        'Codigo Para Encontrar Archivo Digital cer.der
        Dim x509Cer As New System.Security.Cryptography.X509Certificates.X509Certificate2(mFeRutCer)
        bytCer = x509Cer.GetRawCertData
        Dim strCer As String = Convert.ToBase64String(bytCer)
        'Certificado.CER formato Base64Binary 4096 bits 
        xmlCdi.WriteStartAttribute("certificado")
        xmlCdi.WriteValue(strCer) 'Espacio del Certificado.crt Autoriazado por el SAT
        xmlCdi.WriteEndAttribute()
        'Sub Total de la Factura donde todavia se debe calcular el IVA
        xmlCdi.WriteStartAttribute("subTotal")
        ' "###.00" gives two decimals and no thousands separator. For example, 1234.5 becomes
        ' "1234.50".
        xmlCdi.WriteValue(Format(decTotSub, "###.00")) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        'Total de la Factura donde ya esta la suma de SubTotal Iva 
        xmlCdi.WriteStartAttribute("total")
        xmlCdi.WriteValue(Format(decTotTot, "###.00")) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        'El Comprobante siempre sera de Ingreso siempre.
        xmlCdi.WriteStartAttribute("tipoDeComprobante")
        xmlCdi.WriteValue("ingreso") 'Valor Comprobante Ingreso
        xmlCdi.WriteEndAttribute()
        'Crear Etiqueta Emisor Domicilio Fiscal de la Empresa
        xmlCdi.WriteStartElement("Emisor")
        xmlCdi.WriteStartAttribute("rfc") 'Dato de la Empresa RFC
        xmlCdi.WriteValue(modRfcX) 'Dato Dinamico
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("nombre") 'Dato de la Empresa Nombre
        xmlCdi.WriteValue(modNombreEmpresa) 'Dato Dinamico
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartElement("DomicilioFiscal")
        xmlCdi.WriteStartAttribute("calle") 'Dato de la Empresa Domicilio
        xmlCdi.WriteValue(modDom) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        If Len(modNum.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("noExterior") 'Dato de la Empresa Numero
            xmlCdi.WriteValue(modNum) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(modCol.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("colonia") 'Dato de la Empresa Colonia
            xmlCdi.WriteValue(modCol) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(modCiu.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("localidad") 'Dato de la Empresa Ciudad
            xmlCdi.WriteValue(modCiu) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        xmlCdi.WriteStartAttribute("municipio") 'Dato de la Empresa Municipio
        xmlCdi.WriteValue(modMun) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("estado") 'Dato de la Empresa Estado
        xmlCdi.WriteValue(modEdo) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("pais") 'Dato de la Empresa Pais
        xmlCdi.WriteValue(modPai) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        xmlCdi.WriteStartAttribute("codigoPostal") 'Dato de la Empresa Codigo Postal
        xmlCdi.WriteValue(modCodPos) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        ' The first call closes DomicilioFiscal and the second closes Emisor.
        xmlCdi.WriteEndElement() 'Cerrar Etiqueta Emisor Domicilio Fiscal de la Empresa
        xmlCdi.WriteEndElement()
        'Crear Etiqueta Receptor Domicilio de la Empresa Cliente
        xmlCdi.WriteStartElement("Receptor")
        xmlCdi.WriteStartAttribute("rfc") 'Dato de la Empresa Cliente RFC
        xmlCdi.WriteValue(mCliRfcX) 'Dato Dinamico
        xmlCdi.WriteEndAttribute()
        If Len(mCliNom.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("nombre") 'Dato de la Empresa Cliente Nombre
            xmlCdi.WriteValue(mCliNom) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        xmlCdi.WriteStartElement("Domicilio")
        If Len(mCliDom.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("calle") 'Dato de la Empresa Cliente Domicilio
            xmlCdi.WriteValue(mCliDom) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(mCliNum.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("noExterior") 'Dato de la Empresa Cliente Numero
            xmlCdi.WriteValue(mCliNum) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(mCliCol.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("colonia") 'Dato de la Empresa Cliente Colonia
            xmlCdi.WriteValue(mCliCol) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(mCliCiu.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("localidad") 'Dato de la Empresa Cliente Ciudad
            xmlCdi.WriteValue(mCliCiu) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(mCliMun.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("municipio") 'Dato de la Empresa Cliente Municipio
            xmlCdi.WriteValue(mCliMun) 'Espacip Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        If Len(mCliEdo.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("estado") 'Dato de la Empresa Cliente Estado
            xmlCdi.WriteValue(mCliEdo) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        xmlCdi.WriteStartAttribute("pais") 'Dato de la Empresa Cliente Pais
        xmlCdi.WriteValue(mCliPai) 'Espacio Dinamico
        xmlCdi.WriteEndAttribute()
        If Len(mCliCp.Trim()) > 0 Then
            xmlCdi.WriteStartAttribute("codigoPostal") 'Dato de la Empresa Cliente Codigo Postal
            xmlCdi.WriteValue(mCliCp) 'Espacio Dinamico
            xmlCdi.WriteEndAttribute()
        End If
        xmlCdi.WriteEndElement() 'Cerrar Etiqueta de la Empresa Cliente del Domicilio
        xmlCdi.WriteEndElement() 'Cerrar Etiqueta de la Empresa Cliente Receptor
        'Crea Etiqueta de los Conceptos
        xmlCdi.WriteStartElement("Conceptos")
        ' Ped, Fec and Adu are read with the same index as the view rows. They need at least
        ' davCdx.Count entries, in the same order as the view. An empty view writes an empty
        ' Conceptos element.
        For intJ = 0 To davCdx.Count - 1
            'Inicia Etiqueta para definir el Concepto
            xmlCdi.WriteStartElement("Concepto")
            ' Moving CurrentRowIndex also moves the visible grid selection to each row as it is
            ' written.
            grdCdx.CurrentRowIndex = intJ
            'Obtiene el Concepto o Clave unica de los Equipos
            strIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").Trim()
            'Obtiene la Descripcion de los Equipos y los Elimina Blancos Intermedios
            strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").Trim()
            strSpa = strTxt.Trim()
            Sustituir_Blancos()
            strTxt = strR.Trim()
            'Obtiene la Cantidad facturada al Cliente por los Equipos
            decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
            'Obtiene la Unidad de Medida de la Cantidad 
            strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim()
            'Obtiene el Valor Unitario de los Equipos
            decUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
            'Obtiene el Valor del Importe de los Equipos
            decExt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
            'Graba Cantidad Unidad Medida Concepto y Descripcion Valor Unitario
            xmlCdi.WriteStartAttribute("cantidad")
            xmlCdi.WriteValue(Format(decCan, "###.00"))
            xmlCdi.WriteEndAttribute()
            If Len(strUni.Trim()) > 0 Then
                xmlCdi.WriteStartAttribute("unidad")
                xmlCdi.WriteValue(strUni.Trim())
                xmlCdi.WriteEndAttribute()
            End If
            xmlCdi.WriteStartAttribute("descripcion")
            ' The description is the key, a space and the cleaned text. For example, "A100" and
            ' "MONITOR" become "A100 MONITOR".
            xmlCdi.WriteValue(strIns.Trim() + " " + strTxt.Trim())
            xmlCdi.WriteEndAttribute()
            xmlCdi.WriteStartAttribute("valorUnitario")
            xmlCdi.WriteValue(Format(decUni, "###.00"))
            xmlCdi.WriteEndAttribute()
            xmlCdi.WriteStartAttribute("importe")
            xmlCdi.WriteValue(Format(decExt, "###.00"))
            xmlCdi.WriteEndAttribute()
            'Inicia Etiqueta para Definir la Informacion Aduanera
            If Len(Ped(intJ)) > 0 Then
                xmlCdi.WriteStartElement("InformacionAduanera")
                xmlCdi.WriteStartAttribute("numero") 'Numero de Pedimiento
                xmlCdi.WriteValue(Ped(intJ)) 'Espacio Dinamico
                xmlCdi.WriteEndAttribute()
                xmlCdi.WriteStartAttribute("fecha") 'Fecha de Pedimiento
                xmlCdi.WriteValue(Fec(intJ)) 'Espacio Dinamico
                xmlCdi.WriteEndAttribute()
                xmlCdi.WriteStartAttribute("aduana") 'Espacio donde se Tramito el Pedimiento
                xmlCdi.WriteValue(Adu(intJ)) 'Espacio Dinamico
                xmlCdi.WriteEndAttribute()
                'Cierra Etiqueta para Definir la Informacion Aduanera
                xmlCdi.WriteEndElement()
            End If
            'Cierra Etiqueta para definir el Concepto
            xmlCdi.WriteEndElement()
        Next
        'Cierra Etiqueta de los Conceptos
        xmlCdi.WriteEndElement()
        'Inicia Etiqueta del Apartado de Impuestos
        xmlCdi.WriteStartElement("Impuestos")
        'Captura el total de los Impuestos Trasladados
        xmlCdi.WriteStartAttribute("totalImpuestosTrasladados")
        xmlCdi.WriteValue(Format(decTotIva, "###.00"))
        xmlCdi.WriteEndAttribute()
        'Inicia Etiqueta del Apartado de Traslados
        xmlCdi.WriteStartElement("Traslados")
        'Inicia Etiqueta del Impuesto Trasladado
        xmlCdi.WriteStartElement("Traslado")
        'Captura el Impuesto Trasladado
        xmlCdi.WriteStartAttribute("impuesto")
        xmlCdi.WriteValue("IVA")
        xmlCdi.WriteEndAttribute()
        'Captura el Porcentaje Aplicado del Impuesto Trasladado con 2 decimales
        xmlCdi.WriteStartAttribute("tasa")
        ' The rate uses the same two-decimal format, so 16 becomes "16.00".
        xmlCdi.WriteValue(Format(decPiv, "###.00"))
        xmlCdi.WriteEndAttribute()
        'Capura el Monto del Impuesto Trasladado
        xmlCdi.WriteStartAttribute("importe")
        xmlCdi.WriteValue(Format(decTotIva, "###.00"))
        xmlCdi.WriteEndAttribute()
        'Cierra Etiqueta del Impuesto Trasladado
        xmlCdi.WriteEndElement()
        'Cierra Etiqueta del Apartado de Traslados
        xmlCdi.WriteEndElement()
        'Cierra Etiqueta del Apartado de Impuestos
        xmlCdi.WriteEndElement()
        'Cierra el Elemento Comprobante de la Factura Electronica
        xmlCdi.WriteEndElement()
        xmlCdi.WriteEndDocument() 'Cerrar el Documento XML
        'Impacta el Archivo XML en el Disco Duro
        xmlCdi.Flush()
        Finally
        ' Close releases the file handle. Until then the file stays open.
        xmlCdi.Close()
        End Try
    End Sub

#End Region
#Region " Codigo del Procedimiento para Eliminar los Blancos Intermedios"

    ''' <summary>
    ''' Collapses blank runs in issuer, customer and document fields before they go into the XML,
    ''' and turns the folio into a plain integer.
    ''' </summary>
    Private Sub Eliminar_BlancosIntermedios()
        'Elimina Blancos Intermedios en el Archivo XML'
        strSpa = mFeSer.Trim()
        Sustituir_Blancos()
        mFeSer = strR.Trim()
        strSpa = mFeFol.Trim()
        Sustituir_Blancos()
        strFolio = strR.Trim()
        ' CInt drops leading zeros, so "000123" becomes "123". An empty, non-numeric or
        ' larger-than-Int32 folio throws here.
        mFeFol = CInt(strFolio).ToString().Trim()
        strSpa = mFeFecDoc.Trim()
        Sustituir_Blancos()
        mFeFecDoc = strR.Trim()
        strSpa = mFeNumApr.Trim()
        Sustituir_Blancos()
        mFeNumApr = strR.Trim()
        strSpa = mFeAnoApr.Trim()
        Sustituir_Blancos()
        mFeAnoApr = strR.Trim()
        strSpa = modRfc.Trim()
        Sustituir_Blancos()
        modRfc = strR.Trim()
        'Elimina Espacio en Blanco del Dato para el Archivo XML
        modRfc = modRfc.Replace(" ", "")
        strSpa = modNombreEmpresa.Trim()
        Sustituir_Blancos()
        modNombreEmpresa = strR.Trim()
        strSpa = modDom.Trim()
        Sustituir_Blancos()
        modDom = strR.Trim()
        strSpa = modNum.Trim()
        Sustituir_Blancos()
        modNum = strR.Trim()
        strSpa = modCol.Trim()
        Sustituir_Blancos()
        modCol = strR.Trim()
        strSpa = modCiu.Trim()
        Sustituir_Blancos()
        modCiu = strR.Trim()
        strSpa = modMun.Trim()
        Sustituir_Blancos()
        modMun = strR.Trim()
        strSpa = modEdo.Trim()
        Sustituir_Blancos()
        modEdo = strR.Trim()
        strSpa = modPai.Trim()
        Sustituir_Blancos()
        modPai = strR.Trim()
        strSpa = modCodPos.Trim()
        Sustituir_Blancos()
        modCodPos = strR.Trim()
        strSpa = mCliRfc.Trim()
        Sustituir_Blancos()
        mCliRfc = strR.Trim()
        'Elimina Espacio en Blanco del Dato para el Archivo XML
        mCliRfc = mCliRfc.Replace(" ", "")
        strSpa = mCliNom.Trim()
        Sustituir_Blancos()
        mCliNom = strR.Trim()
        strSpa = mCliDom.Trim()
        Sustituir_Blancos()
        mCliDom = strR.Trim()
        strSpa = mCliNum.Trim()
        Sustituir_Blancos()
        mCliNum = strR.Trim()
        strSpa = mCliCol.Trim()
        Sustituir_Blancos()
        mCliCol = strR.Trim()
        strSpa = mCliCiu.Trim()
        Sustituir_Blancos()
        mCliCiu = strR.Trim()
        strSpa = mCliMun.Trim()
        Sustituir_Blancos()
        mCliMun = strR.Trim()
        strSpa = mCliEdo.Trim()
        Sustituir_Blancos()
        mCliEdo = strR.Trim()
        strSpa = mCliPai.Trim()
        Sustituir_Blancos()
        mCliPai = strR.Trim()
        strSpa = mCliCp.Trim()
        Sustituir_Blancos()
        mCliCp = strR.Trim()

    End Sub

    ''' <summary>
    ''' Shared-field helper: the caller puts the text in strSpa and reads the result from strR. An
    ''' empty strSpa leaves strR as "". Each caller must read strR before the next call overwrites
    ''' it.
    ''' </summary>
    Private Sub Sustituir_Blancos()
        strR = ""

        If Len(strSpa) > 0 Then
            ' A single pass of each Replace, from five blanks down to two, reduces any run of up
            ' to 29 blanks to one. For example, a run of 9 becomes 5, then 2, then 1. strSpa is
            ' also shortened in place.
            strSpa = strSpa.Replace("     ", " ")
            strSpa = strSpa.Replace("    ", " ")
            strSpa = strSpa.Replace("   ", " ")
            strSpa = strSpa.Replace("  ", " ")


            strR = strSpa.Trim()
        End If
    End Sub

#End Region
#Region " Codigo del Procedimiento para Actualizar el Comprobante al Generar la Factura"

    ''' <summary>
    ''' Marks the worksheet modClaveHoj as invoiced by setting PolHse_StaFac to "1".
    ''' </summary>
    Private Sub Actualiza_Pol()

        strFac = "1"

        strHoj = "UPDATE PolHse" & _
            " SET PolHse_StaFac = " & PreparaStr(strFac) & _
            " WHERE PolHse_Cve = " & PreparaStr(modClaveHoj)
        dapHoj.UpdateCommand = New SqlClient.SqlCommand(strHoj, cnnBDPol)
        ' The SQL text reaches Actualiza_datosPol through the shared strDatos field.
        strDatos = strHoj
        Actualiza_datosPol()
        'Termina la actualizacion
    End Sub

    ''' <summary>
    ''' Runs strDatos as a single non-query. Errors are shown to the user and not rethrown, so the
    ''' caller goes on as if the update had worked.
    ''' </summary>
    Private Sub Actualiza_datosPol()

        Try
            ' The connection string is set again before every Open, so each call starts from
            ' modstrcnnBDPol.
            cnnBDPol.ConnectionString = modstrcnnBDPol
            cnnBDPol.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPol)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' cmdDatos is Nothing if opening the connection failed before any command had been
            ' created.
            If cmdDatos IsNot Nothing Then
                cmdDatos.Dispose()
            End If
            cnnBDPol.Close()
            cnnBDPol.Dispose()
        End Try
    End Sub

#End Region
#Region " Codigo del Procedimiento para Limpiar Pantalla despues de Grabar"

    ''' <summary>
    ''' Resets the screen after an invoice is saved and hides the action buttons.
    ''' </summary>
    Private Sub Finalizar_grabar()
        Inicializar_Campos()

        Exhibe_Parametros()

        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False

        ' Saving is enabled only while the view still holds rows after the reset.
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

        ' The grid format is reloaded only when staCnx is "1".
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If

        txtFac.Focus()
    End Sub

#End Region

End Class
