''' <summary>
''' Pop-up numeric keypad. Each key writes into the text box that last had focus on the form that
''' opened it (that form's public _objetoTextBox); Cerrar closes it and enables the opener's
''' keypad picture again, which the opener disabled when it showed the keypad.
''' </summary>
Public Class frmTecladoNumerico

    Private _cajaDestino As Func(Of TextBox)
    Private _botonTeclado As Control

    Public Sub New(ByVal frm As frmTarifa)
        Me.New(Function() frm._objetoTextBox, frm.PictureTeclado)
    End Sub

    ''' <summary>
    ''' cajaDestino answers the opener's current text box at the moment a key is pressed, so the
    ''' keypad follows the focus on the opener while it stays open.
    ''' </summary>
    Protected Sub New(ByVal cajaDestino As Func(Of TextBox), ByVal botonTeclado As Control)
        InitializeComponent()
        _cajaDestino = cajaDestino
        _botonTeclado = botonTeclado
    End Sub

    ''' <summary>
    ''' Appends the key's text at the end of the box. Before any box on the opener had focus there
    ''' is none, and the key does nothing.
    ''' </summary>
    Private Sub Escribir(ByVal texto As String)
        Dim caja As TextBox = _cajaDestino()
        If caja Is Nothing Then Exit Sub
        caja.Text = caja.Text & texto
    End Sub

    Private Sub Numero_Click(sender As Object, e As EventArgs) Handles bt_0.Click, bt_1.Click, bt_2.Click, bt_3.Click, bt_4.Click, bt_5.Click, bt_6.Click, bt_7.Click, bt_8.Click, bt_9.Click, bt_point.Click
        Escribir(DirectCast(sender, Button).Text)
    End Sub

    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        Dim caja As TextBox = _cajaDestino()
        If caja Is Nothing OrElse caja.Text.Length = 0 Then Exit Sub
        caja.Text = caja.Text.Substring(0, caja.Text.Length - 1)
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        _botonTeclado.Enabled = True
        Close()
    End Sub

End Class
