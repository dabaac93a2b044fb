Namespace Entidades

    ''' <summary>
    ''' The lane's ticket counters for the current operation: the folio and the sequence number.
    ''' </summary>
    Public Class Folio
        Public Property Folio As Integer
        Public Property Secuencial As Integer
        ''' <summary>
        ''' True when the counters were read from the Folio table and may be edited there.
        ''' </summary>
        Public Property edicion As Boolean
    End Class

End Namespace
