''' <summary>
''' Typed wrapper around the embedded cresumen.rpt layout.
''' </summary>
Public Class cresumen
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Short name of the embedded layout; its setter discards any assigned value, so it always
    ''' reads "cresumen.rpt".
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cresumen.rpt"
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

    ''' <summary>
    ''' Resource name qualified with the Peaje namespace; keep it in step with the short name if the
    ''' layout is renamed, since assignments are ignored.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Peaje.cresumen.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

End Class
