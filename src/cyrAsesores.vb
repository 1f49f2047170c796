Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' Typed wrapper over the embedded cyrAsesores.rpt report. The layout, sections and parameters come
''' from that file, and this class only exposes them by position.
''' </summary>
Public Class cyrAsesores
    Inherits ReportClass

    ' Properties
    Public Overrides Property ResourceName() As String
        Get
            ' The setter discards any value, so the resource name stays fixed at this string.
            Return "cyrAsesores.rpt"
        End Get
        Set(ByVal Value As String)
            ' Do nothing
        End Set
    End Property


    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' Do nothing
        End Set
    End Property


    Public Overrides Property FullResourceName() As String
        Get
            ' The embedded report is found by this name, so it must match the namespace and file
            ' name of the compiled resource.
            Return "LorvaTo.cyrAsesores.rpt"
        End Get
        Set(ByVal Value As String)
            ' Do nothing
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section1() As Section
        Get
            ' Sections are fetched by index, so this assumes the report keeps at least five
            ' sections in this order. A missing index throws.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property



    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property Parameter_NombreEmpresa() As IParameterField
        Get
            ' Position 0 must stay the NombreEmpresa parameter. Reordering the report's parameters
            ' would silently rebind this property.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

End Class
