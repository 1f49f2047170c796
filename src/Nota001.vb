' Gives typed access to the Crystal Reports layout embedded as Nota001.rpt, together with a
' component that supplies fresh Nota001 objects when the report cache asks for one. The report
' class declares no fields. Its properties resolve sections and parameter fields by fixed
' zero-based index against the definitions the ReportClass base loads from that resource, so those
' definitions must exist before the properties are read. CachedNota001 ties the two together: the
' cache calls CreateReport for new instances and reads the constant settings to decide whether and
' how long to keep them. Assigning to any of the fixed properties in either class has no effect.
Option Explicit On
Option Strict On
Imports System
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

''' <summary>
''' Everything beyond the resource names and index shortcuts is inherited from ReportClass; the
''' empty constructor sets nothing up.
''' </summary>
Public Class Nota001
Inherits ReportClass

    Public Sub New()
    End Sub

    ''' <summary>
    ''' File name of the embedded layout. Assigned values are dropped, so this stays constant.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Nota001.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Full resource path the layout is embedded under. It has to be kept in step with the .rpt's
    ''' location and name in the project.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "LorvaTo.Nota001.rpt"
        End Get
        Set(ByVal value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Not shown in the property grid and not serialized by designers. Section1 is Sections(0), and
    ''' the pattern continues so that Section3 is Sections(2).
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property


    ''' <summary>
    ''' The highest section index used is 4, so these properties rely on the layout having five
    ''' sections in its current order.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Each parameter property returns the field at a fixed position, from 0 for
    ''' Parameter_NombreEmpresa to 11 for Parameter_NomUsu. Reordering parameters in the .rpt would
    ''' silently attach these names to different fields.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ImporteTexto() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property


    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Pagos() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Cambio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NumUsu() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    ''' <summary>
    ''' Twelfth and last parameter. A parameter added to the layout would need a new property using
    ''' index 12.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NomUsu() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

End Class



'''<summary>
'''The CachedReport class is used to cache the Report to avoid loading the Engine each time a report is run
'''Warning: Do not modify the content of this class.
'''</summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedNota001
Inherits Component
Implements ICachedReport
 
    ''' <summary>
    ''' Returns True for every request and ignores assignments, allowing the cache to hold on to
    ''' created reports.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable 
        Get
            Return True
        End Get
        Set(value As Boolean)
                       
        End Set
    End Property


    ''' <summary>
    ''' Fixed at False regardless of assignment, so cached instances are not marked to share
    ''' database logon information.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
            
        End Set
    End Property

    ''' <summary>
    ''' Uses the library-wide default lifetime from CachedReportConstants; the setter stores
    ''' nothing, so it cannot be changed per instance.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
            
        End Set
    End Property
    ''' <summary>
    ''' Builds a brand-new Nota001 on every call, so no two callers receive the same object from
    ''' this method.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Nota001 = New Nota001
        ' The unqualified Site is the Site this component inherits from Component, the same value
        ' that Me.Site would give. It is Nothing when the component lives outside a container.
        rpt.Site = Site
        
        Return rpt
    End Function
    
     ''' <summary>
     ''' Because the default key covers each parameter value, a request changing only, for example,
     ''' Parameter_Pagos is cached apart from one that leaves it unchanged.
     ''' </summary>
     Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
                
        'The following is the definition of the default cache key
        'Key = ReportName + "|" + ReportConnections + ParameterName[i] + ":" + ParmeterValue[i] + ...

        'you can add your own customized lines here to customized the key,
        'but remember to add the prefix: ReportName + "|"

        'key = nothing for default behavior
        Return key
    End Function
End Class
