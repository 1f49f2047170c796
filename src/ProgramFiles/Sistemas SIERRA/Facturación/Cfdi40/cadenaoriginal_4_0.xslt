<?xml version="1.0" encoding="UTF-8"?>
<!-- Cadena original del CFDI 4.0 (Anexo 20 del SAT) con los complementos Pagos 2.0 y Carta Porte 3.1: "||", los valores
     separados por "|" en el orden del estándar (opcionales solo si están presentes, espacios normalizados) y "||". -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform" xmlns:cfdi="http://www.sat.gob.mx/cfd/4" xmlns:pago20="http://www.sat.gob.mx/Pagos20" xmlns:cartaporte31="http://www.sat.gob.mx/CartaPorte31">
  <xsl:output method="text" version="1.0" encoding="UTF-8" indent="no"/>
  <xsl:template name="Requerido"><xsl:param name="valor"/>|<xsl:value-of select="normalize-space($valor)"/></xsl:template>
  <xsl:template name="Opcional"><xsl:param name="valor"/><xsl:if test="$valor">|<xsl:value-of select="normalize-space($valor)"/></xsl:if></xsl:template>
  <xsl:template match="/">|<xsl:apply-templates select="/cfdi:Comprobante"/>||</xsl:template>
  <xsl:template match="cfdi:Comprobante">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Version"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Serie"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Folio"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Fecha"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FormaPago"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NoCertificado"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CondicionesDePago"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@SubTotal"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Descuento"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Moneda"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TipoCambio"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Total"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoDeComprobante"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Exportacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@MetodoPago"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@LugarExpedicion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Confirmacion"/></xsl:call-template>
    <xsl:apply-templates select="cfdi:InformacionGlobal"/>
    <xsl:apply-templates select="cfdi:CfdiRelacionados"/>
    <xsl:apply-templates select="cfdi:Emisor"/>
    <xsl:apply-templates select="cfdi:Receptor"/>
    <xsl:apply-templates select="cfdi:Conceptos/cfdi:Concepto"/>
    <xsl:apply-templates select="cfdi:Impuestos"/>
    <xsl:apply-templates select="cfdi:Complemento/*"/>
  </xsl:template>
  <xsl:template match="cfdi:InformacionGlobal">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Periodicidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Meses"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Año"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:CfdiRelacionados">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoRelacion"/></xsl:call-template>
    <xsl:apply-templates select="cfdi:CfdiRelacionado"/>
  </xsl:template>
  <xsl:template match="cfdi:CfdiRelacionado">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@UUID"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Emisor">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Rfc"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Nombre"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RegimenFiscal"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FacAtrAdquirente"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Receptor">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Rfc"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Nombre"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@DomicilioFiscalReceptor"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ResidenciaFiscal"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumRegIdTrib"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RegimenFiscalReceptor"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@UsoCFDI"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Concepto">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ClaveProdServ"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NoIdentificacion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Cantidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ClaveUnidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Unidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Descripcion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ValorUnitario"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Importe"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Descuento"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ObjetoImp"/></xsl:call-template>
    <xsl:apply-templates select="cfdi:Impuestos/cfdi:Traslados/cfdi:Traslado"/>
    <xsl:apply-templates select="cfdi:Impuestos/cfdi:Retenciones/cfdi:Retencion"/>
    <xsl:apply-templates select="cfdi:ACuentaTerceros"/>
    <xsl:apply-templates select="cfdi:InformacionAduanera"/>
    <xsl:apply-templates select="cfdi:CuentaPredial"/>
    <xsl:apply-templates select="cfdi:ComplementoConcepto/*"/>
    <xsl:apply-templates select="cfdi:Parte"/>
  </xsl:template>
  <xsl:template match="cfdi:Traslado">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Base"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Impuesto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFactor"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TasaOCuota"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Importe"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Concepto/cfdi:Impuestos/cfdi:Retenciones/cfdi:Retencion">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Base"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Impuesto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFactor"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TasaOCuota"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Importe"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:ACuentaTerceros">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RfcACuentaTerceros"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NombreACuentaTerceros"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RegimenFiscalACuentaTerceros"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@DomicilioFiscalACuentaTerceros"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:InformacionAduanera">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NumeroPedimento"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:CuentaPredial">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Numero"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Parte">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ClaveProdServ"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NoIdentificacion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Cantidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Unidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Descripcion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ValorUnitario"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Importe"/></xsl:call-template>
    <xsl:apply-templates select="cfdi:InformacionAduanera"/>
  </xsl:template>
  <xsl:template match="cfdi:Comprobante/cfdi:Impuestos">
    <xsl:apply-templates select="cfdi:Retenciones/cfdi:Retencion"/>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalImpuestosRetenidos"/></xsl:call-template>
    <xsl:apply-templates select="cfdi:Traslados/cfdi:Traslado"/>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalImpuestosTrasladados"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cfdi:Comprobante/cfdi:Impuestos/cfdi:Retenciones/cfdi:Retencion">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Impuesto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Importe"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="pago20:Pagos">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Version"/></xsl:call-template>
    <xsl:apply-templates select="pago20:Totales"/>
    <xsl:apply-templates select="pago20:Pago"/>
  </xsl:template>
  <xsl:template match="pago20:Totales">
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalRetencionesIVA"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalRetencionesISR"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalRetencionesIEPS"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosBaseIVA16"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosImpuestoIVA16"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosBaseIVA8"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosImpuestoIVA8"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosBaseIVA0"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosImpuestoIVA0"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalTrasladosBaseIVAExento"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@MontoTotalPagos"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="pago20:Pago">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@FechaPago"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@FormaDePagoP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@MonedaP"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TipoCambioP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Monto"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumOperacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RfcEmisorCtaOrd"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NomBancoOrdExt"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CtaOrdenante"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RfcEmisorCtaBen"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CtaBeneficiario"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TipoCadPago"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CertPago"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CadPago"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@SelloPago"/></xsl:call-template>
    <xsl:apply-templates select="pago20:DoctoRelacionado"/>
    <xsl:apply-templates select="pago20:ImpuestosP/pago20:RetencionesP/pago20:RetencionP"/>
    <xsl:apply-templates select="pago20:ImpuestosP/pago20:TrasladosP/pago20:TrasladoP"/>
  </xsl:template>
  <xsl:template match="pago20:DoctoRelacionado">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@IdDocumento"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Serie"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Folio"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@MonedaDR"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@EquivalenciaDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NumParcialidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpSaldoAnt"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpPagado"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpSaldoInsoluto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ObjetoImpDR"/></xsl:call-template>
    <xsl:apply-templates select="pago20:ImpuestosDR/pago20:RetencionesDR/pago20:RetencionDR"/>
    <xsl:apply-templates select="pago20:ImpuestosDR/pago20:TrasladosDR/pago20:TrasladoDR"/>
  </xsl:template>
  <xsl:template match="pago20:RetencionDR">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@BaseDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpuestoDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFactorDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TasaOCuotaDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImporteDR"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="pago20:TrasladoDR">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@BaseDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpuestoDR"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFactorDR"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TasaOCuotaDR"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ImporteDR"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="pago20:RetencionP">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpuestoP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImporteP"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="pago20:TrasladoP">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@BaseP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ImpuestoP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFactorP"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TasaOCuotaP"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ImporteP"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:CartaPorte">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Version"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@IdCCP"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TranspInternac"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@EntradaSalidaMerc"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PaisOrigenDestino"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ViaEntradaSalida"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TotalDistRec"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RegistroISTMO"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@UbicacionPoloOrigen"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@UbicacionPoloDestino"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:RegimenesAduaneros/cartaporte31:RegimenAduaneroCCP"/>
    <xsl:apply-templates select="cartaporte31:Ubicaciones/cartaporte31:Ubicacion"/>
    <xsl:apply-templates select="cartaporte31:Mercancias"/>
    <xsl:apply-templates select="cartaporte31:FiguraTransporte/cartaporte31:TiposFigura"/>
  </xsl:template>
  <xsl:template match="cartaporte31:RegimenAduaneroCCP">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RegimenAduanero"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:Ubicacion">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoUbicacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@IDUbicacion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@RFCRemitenteDestinatario"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NombreRemitenteDestinatario"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumRegIdTrib"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ResidenciaFiscal"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumEstacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NombreEstacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NavegacionTrafico"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@FechaHoraSalidaLlegada"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TipoEstacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DistanciaRecorrida"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:Domicilio"/>
  </xsl:template>
  <xsl:template match="cartaporte31:Domicilio">
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Calle"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumeroExterior"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumeroInterior"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Colonia"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Localidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Referencia"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Municipio"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Estado"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Pais"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@CodigoPostal"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:Mercancias">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoBrutoTotal"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@UnidadPeso"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PesoNetoTotal"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NumTotalMercancias"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CargoPorTasacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@LogisticaInversaRecoleccionDevolucion"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:Mercancia"/>
    <xsl:apply-templates select="cartaporte31:Autotransporte"/>
  </xsl:template>
  <xsl:template match="cartaporte31:Mercancia">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@BienesTransp"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ClaveSTCC"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Descripcion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Cantidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ClaveUnidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Unidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Dimensiones"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@MaterialPeligroso"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CveMaterialPeligroso"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Embalaje"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DescripEmbalaje"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@SectorCOFEPRIS"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NombreIngredienteActivo"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NomQuimico"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DenominacionGenericaProd"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DenominacionDistintivaProd"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Fabricante"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FechaCaducidad"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@LoteMedicamento"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FormaFarmaceutica"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CondicionesEspTransp"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RegistroSanitarioFolioAutorizacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PermisoImportacion"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FolioImpoVUCEM"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumCAS"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RazonSocialEmpImp"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumRegSanPlagCOFEPRIS"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DatosFabricante"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DatosFormulador"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DatosMaquilador"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@UsoAutorizado"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoEnKg"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ValorMercancia"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@Moneda"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@FraccionArancelaria"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@UUIDComercioExt"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@TipoMateria"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@DescripcionMateria"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:DocumentacionAduanera"/>
    <xsl:apply-templates select="cartaporte31:GuiasIdentificacion"/>
    <xsl:apply-templates select="cartaporte31:CantidadTransporta"/>
    <xsl:apply-templates select="cartaporte31:DetalleMercancia"/>
  </xsl:template>
  <xsl:template match="cartaporte31:DocumentacionAduanera">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoDocumento"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumPedimento"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@IdentDocAduanero"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RFCImpo"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:GuiasIdentificacion">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NumeroGuiaIdentificacion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@DescripGuiaIdentificacion"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoGuiaIdentificacion"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:CantidadTransporta">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Cantidad"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@IDOrigen"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@IDDestino"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@CvesTransporte"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:DetalleMercancia">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@UnidadPesoMerc"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoBruto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoNeto"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoTara"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumPiezas"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:Autotransporte">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PermSCT"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NumPermisoSCT"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:IdentificacionVehicular"/>
    <xsl:apply-templates select="cartaporte31:Seguros"/>
    <xsl:apply-templates select="cartaporte31:Remolques/cartaporte31:Remolque"/>
  </xsl:template>
  <xsl:template match="cartaporte31:IdentificacionVehicular">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ConfigVehicular"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PesoBrutoVehicular"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PlacaVM"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@AnioModeloVM"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:Seguros">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@AseguraRespCivil"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@PolizaRespCivil"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@AseguraMedAmbiente"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PolizaMedAmbiente"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@AseguraCarga"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PolizaCarga"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@PrimaSeguro"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:Remolque">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@SubTipoRem"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@Placa"/></xsl:call-template>
  </xsl:template>
  <xsl:template match="cartaporte31:TiposFigura">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@TipoFigura"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@RFCFigura"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumLicencia"/></xsl:call-template>
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@NombreFigura"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@NumRegIdTribFigura"/></xsl:call-template>
    <xsl:call-template name="Opcional"><xsl:with-param name="valor" select="@ResidenciaFiscalFigura"/></xsl:call-template>
    <xsl:apply-templates select="cartaporte31:PartesTransporte"/>
    <xsl:apply-templates select="cartaporte31:Domicilio"/>
  </xsl:template>
  <xsl:template match="cartaporte31:PartesTransporte">
    <xsl:call-template name="Requerido"><xsl:with-param name="valor" select="@ParteTransporte"/></xsl:call-template>
  </xsl:template>
</xsl:stylesheet>
