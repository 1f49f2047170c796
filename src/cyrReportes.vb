' Report classes for the embedded layouts (cyrXxx.rpt) that the program creates and the first commit lacks.
' Like the generated cyr*.Designer.vb classes they only name their layout; callers use only what
' ReportClass gives (SetDataSource, SetParameterValue), and ResourceName is taken from the class name.

Public Class cyrAgentes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrAlmacen
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrAuditoriaFacSat
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrBancos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrBancosSat
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCatMon
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCatSat
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCec
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCiudades
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCliPorAge
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCliPorIns
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrClientes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrClientes2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCmsPorAge
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCmsPorAgeRes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCompAnual
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCompAnualGraf
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCtoVenAnual
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCtoVenAnualGpo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCtoVtaAnu
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCtoVtaGraf
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCtoVtaMes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrCuentas3
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrEnvios
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrEstadoCuenta2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnu
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorAgente
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorGrupo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorInsumo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorInsumo2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorProveedor
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacAnualPorTipo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacEnPar
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacNotCred
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorAge
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorAgeRes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorCli
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorCliRes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorDoc
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorDocRes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorFec
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorFecRes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorIva
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacPorTip
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFacSierra
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFeFolios
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrFeInfMes
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrGpoCom
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrGpoIng
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrGrupos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrGruposIns
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrGruposIns2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSer
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSer2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerAse
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerCli
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerDep
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerGpo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerOfi
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerSer
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojSerZon
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrHojaInv
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrIesp
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrInsPorCli
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrInsumos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrInsumos2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrInsumosSolPre
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrInsumosSolPre2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrIvas
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrNotasDeCred
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrOficinas
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrPedimentos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrPrecios
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrPrecios2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrPresupuestos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrProveedores
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrProveedores2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrRecPag
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrRepSeguridad
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrRepUsuarios
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrSelecciones
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrSerie
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrSeriePorCliente
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrSeriePorInsumo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrSeriePorProveedor
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrServicios
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrTabRef
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrTipPol
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrTipos
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class

Public Class cyrZonas
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
