' Ties a Crystal Reports layout embedded in the assembly to a typed class. The resource properties
' tell the ReportClass base which embedded report file to load, and the section properties return
' the first five sections of that report definition by position. Every setter throws its value
' away, so the resource locations cannot be changed. The section properties are hidden from the
' designer's property grid and from serialization.
Imports System.ComponentModel

Public Class rptAforoResumen
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' No extra setup happens here; the base constructor does all the work, and the report file is
    ''' found later through the resource properties.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Because the setter ignores the value, callers cannot point this class at another report
    ''' file.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rptAforoResumen.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            ' Do Nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' The name is qualified with the Peaje root namespace and must match the embedded
            ' resource's manifest name exactly, or the report cannot be loaded.
            Return "Peaje.rptAforoResumen.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are read by zero-based position, so index 0 is the first section; each
            ' higher index expects the report to have at least that many sections.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the highest index exposed, so any section after the fifth can only be
            ' reached through ReportDefinition.Sections directly.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

End Class
