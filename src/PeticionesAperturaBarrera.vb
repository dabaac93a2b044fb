''' <summary>
''' Holds four values: an integer identifier, a timestamp, a string payment-type identifier and an
''' integer status identifier, each kept in a private field behind a property of its own. All four
''' properties are declared Private, so code outside this class can neither read nor set any of
''' them.
''' </summary>
Public Class PeticionesAperturaBarrera
    Private _peticionID As Integer
    Private _fecha As DateTime
    Private _tipoPagoID As String
    Private _estatusID As Integer

    Private Property PeticionID As Integer
        Get
            Return _peticionID
        End Get
        Set(value As Integer)
            _peticionID = value
        End Set
    End Property

    Private Property Fecha As DateTime
        Get
            Return _fecha
        End Get
        Set(value As DateTime)
            _fecha = value
        End Set
    End Property

    Private Property TipoPagoID As String
        Get
            Return _tipoPagoID
        End Get
        Set(value As String)
            _tipoPagoID = value
        End Set
    End Property

    Private Property EstatusID As Integer
        Get
            Return _estatusID
        End Get
        Set(value As Integer)
            _estatusID = value
        End Set
    End Property
End Class
