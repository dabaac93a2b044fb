''' <summary>
''' The tariff screen's date picker: the same picker as frmFechaHora, whose result its caller
''' reads as _fecha and whose cancel flag it reads as _cancel.
''' </summary>
Public Class frmFecha
    Inherits frmFechaHora

    Public ReadOnly Property _cancel As Boolean
        Get
            Return _cancelar
        End Get
    End Property

End Class
