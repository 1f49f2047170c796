Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents RepClientesPorInsumoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepInsumosPorClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepConsFacturasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepConsPresupuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManPeríodoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManCuentasParaAplicaciónContableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManALtaDeZonasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AplicaciónContableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManDefinirTablaParaAplicaciónContableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AsignarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManGrupoAInsumosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManSeleccionesAInsumosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManAsignarGrupoAInsumosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManCancelarFacturasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManConsultarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManBorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AuditoriaErpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManAuditoríaFacCxCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManAuditoríaFACCNTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ACercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeríodoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculadoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeoperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeactualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltAgentesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepAgentesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepPorAgenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepAnuPorAgenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepClientesPorAgenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepCostoDeVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepServiciosToolStripMenuItem, ManAltaTablaXmlToolStripMenuItem, ManCostoDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
