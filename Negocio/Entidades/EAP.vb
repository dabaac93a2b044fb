Namespace Entidades

    ''' <summary>
    ''' The last vehicle class read by the detector after the booth (EAP).
    ''' </summary>
    Public Class EAP
        Private _codEAP As String
        Private _fecHora As Date

        ''' <summary>
        ''' Class code of the reading. Setting it records a new reading, so <see cref="FecHora"/>
        ''' takes the current time.
        ''' </summary>
        Public Property CodEAP As String
            Get
                Return _codEAP
            End Get
            Set(value As String)
                _codEAP = value
                _fecHora = Now
            End Set
        End Property

        ''' <summary>
        ''' Vehicle type letter of the reading, added after <see cref="CodEAP"/>.
        ''' </summary>
        Public Property tpo_veh_eap As String

        ''' <summary>
        ''' When the current reading was taken; Date.MinValue while there has been none. The
        ''' caption code merges a reading only when this differs from the last one it captioned.
        ''' </summary>
        Public ReadOnly Property FecHora As Date
            Get
                Return _fecHora
            End Get
        End Property
    End Class

End Namespace
