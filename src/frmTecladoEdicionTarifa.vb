''' <summary>
''' The tariff edit dialog's keypad: the numeric keypad, writing into frmEdicionTarifa's current
''' box and enabling its PictureTeclado again on close.
''' </summary>
Public Class frmTecladoEdicionTarifa
    Inherits frmTecladoNumerico

    Public Sub New(ByVal frm As frmEdicionTarifa)
        MyBase.New(Function() frm._objetoTextBox, frm.PictureTeclado)
    End Sub

End Class
