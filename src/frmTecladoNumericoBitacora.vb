''' <summary>
''' The event log screen's keypad: the numeric keypad, writing into frmBitacoraEventos' search box
''' and enabling its PictureTeclado again on close.
''' </summary>
Public Class frmTecladoNumericoBitacora
    Inherits frmTecladoNumerico

    Public Sub New(ByVal frm As frmBitacoraEventos)
        MyBase.New(Function() frm._objetoTextBox, frm.PictureTeclado)
    End Sub

End Class
