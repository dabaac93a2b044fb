''' <summary>
''' The folio screen's keypad: the numeric keypad, writing into frmFolio's current box and
''' enabling its PictureTecladoA again on close.
''' </summary>
Public Class frmTecladoFolio
    Inherits frmTecladoNumerico

    Public Sub New(ByVal frm As frmFolio)
        MyBase.New(Function() frm._objetoTextBox, frm.PictureTecladoA)
    End Sub

End Class
