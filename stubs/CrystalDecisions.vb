' Stand-in for the CrystalDecisions report runtime (CrystalReports.Engine, ReportSource, Shared and
' Windows.Forms), which cannot be had here. It lays out nothing: a report keeps the parameter values
' it is given, and the viewer lists them.
Imports System.Collections.Specialized
Imports System.ComponentModel

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report. It keeps the parameter values set on it, by name, in the order they were first set.
    ''' </summary>
    Public Class ReportDocument
        Inherits Component

        Private ReadOnly _parametros As New OrderedDictionary(StringComparer.Ordinal)

        ''' <summary>
        ''' Sets a parameter's value. Setting the same name again replaces the value and keeps its place.
        ''' </summary>
        Public Sub SetParameterValue(ByVal nombre As String, ByVal valor As Object)
            _parametros(nombre) = valor
        End Sub

        ''' <summary>
        ''' The parameter values set so far, for the viewer.
        ''' </summary>
        Friend ReadOnly Property Parametros As OrderedDictionary
            Get
                Return _parametros
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base of a typed report class. No layout is loaded, so the report definition has no sections.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Sub New()
        End Sub

        Public Overridable Property ResourceName As String

        Public Overridable Property NewGenerator As Boolean

        Public Overridable Property FullResourceName As String

        Public ReadOnly Property ReportDefinition As New ReportDefinition
    End Class

    ''' <summary>
    ''' The sections of a report's layout.
    ''' </summary>
    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    ''' <summary>
    ''' One section of a report's layout.
    ''' </summary>
    Public Class Section
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    ''' <summary>
    ''' A report source that can be kept in a cache.
    ''' </summary>
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        ''' <summary>
        ''' How long a cached report is kept unless its source says otherwise.
        ''' </summary>
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace

Namespace CrystalDecisions.[Shared]

    ''' <summary>
    ''' Export settings of a report (the program names the type only in a toolbox attribute).
    ''' </summary>
    Public Class ExportOptions
    End Class

    ''' <summary>
    ''' The request a cached report is asked for.
    ''' </summary>
    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Report viewer. It draws no layout: it lists the parameter values of the report it is given,
    ''' one "name: value" line each, in a read-only text box that fills the control.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.Control

        Private ReadOnly _texto As New Global.System.Windows.Forms.TextBox
        Private _reportSource As Object

        Public Sub New()
            _texto.Multiline = True
            _texto.ReadOnly = True
            _texto.ScrollBars = Global.System.Windows.Forms.ScrollBars.Vertical
            _texto.Dock = Global.System.Windows.Forms.DockStyle.Fill
            Controls.Add(_texto)
        End Sub

        Public Property ActiveViewIndex As Integer

        Public Property BorderStyle As Global.System.Windows.Forms.BorderStyle
            Get
                Return _texto.BorderStyle
            End Get
            Set(ByVal value As Global.System.Windows.Forms.BorderStyle)
                _texto.BorderStyle = value
            End Set
        End Property

        ''' <summary>
        ''' The report shown. Its parameter values are listed as they are when it is assigned.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                Dim lineas As New List(Of String)
                Dim reporte = TryCast(value, CrystalReports.Engine.ReportDocument)
                If reporte IsNot Nothing Then
                    For Each parametro As DictionaryEntry In reporte.Parametros
                        lineas.Add(parametro.Key & ": " & Convert.ToString(parametro.Value))
                    Next
                End If
                _texto.Text = String.Join(vbCrLf, lineas)
            End Set
        End Property
    End Class

End Namespace
