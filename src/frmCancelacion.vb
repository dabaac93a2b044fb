''' <summary>
''' Collects up to eleven folio numbers, typed through an on-screen keypad into the txtFolio boxes,
''' and passes each one to frmCarril.CancelarCruce when accepted. Each box's GotFocus handler
''' records it in _objetoTextBox and tints it, and every keypad button then writes into that box
''' through Escribir. A keypad press before any box has had focus is swallowed by Escribir's Catch.
''' Each picture box clears its matching folio box through Cancaler. btnAceptar_Click gathers the
''' non-empty boxes in order from 1 to 11, checks them all, sends them and closes the form.
''' </summary>
Public Class frmCancelacion
    Private _incidencia As String
    Private _esSoloNumeros As Boolean
    Private _esBotonDelete As Boolean
    Private _tipoAcceso As String
    Private _idBitacoraAcceso As Integer = 0
    Public _objetoTextBox As TextBox
    Private _observacion As String

    Public ReadOnly Property Observacion As String
        Get
            Return _observacion
        End Get
    End Property
    ''' <summary>
    ''' Swaps the ten digit keys between symbols and digits and flips the caller's flag through
    ''' ByRef, so one call per shift press keeps the labels and the flag in step. For example,
    ''' passing False makes bt_1 show "!" and sets the flag to True, and a second call restores "1"
    ''' and sets it back to False.
    ''' </summary>
    Private Sub updateButtonsSpecial(ByRef estaActivoShift As Boolean)
        If Not estaActivoShift Then
            bt_1.Text = "!"
            ' Chr(34) is the double-quote character, which avoids escaping a quote inside a string
            ' literal.
            bt_2.Text = Chr(34)
            bt_3.Text = "#"
            bt_4.Text = "$"
            bt_5.Text = "%"
            bt_6.Text = "+"
            bt_7.Text = "¡"
            bt_8.Text = "{"
            bt_9.Text = "}"
            bt_0.Text = "¿"
            estaActivoShift = True
        Else
            bt_1.Text = "1"
            bt_2.Text = "2"
            bt_3.Text = "3"
            bt_4.Text = "4"
            bt_5.Text = "5"
            bt_6.Text = "6"
            bt_7.Text = "7"
            bt_8.Text = "8"
            bt_9.Text = "9"
            bt_0.Text = "0"
            estaActivoShift = False
        End If

    End Sub

    ''' <summary>
    ''' Single write path for the keypad. When _esBotonDelete was set just before the call,
    ''' cadenaTexto is ignored and one character is deleted instead of appending.
    ''' </summary>
    Private Sub Escribir(ByVal cadenaTexto As String)
        Try
            If _esBotonDelete Then
                Dim logitud As Integer = _objetoTextBox.Text.Length

                If logitud > 0 Then
                    ' SendKeys delivers to the focused control, and clicking a keypad button takes
                    ' focus, so the target box must regain focus for the backspace to land in it.
                    _objetoTextBox.Focus()
                    SendKeys.Send("{BACKSPACE}")
                End If
                ' Cleared after every delete so the next key press appends again instead of
                ' deleting.
                _esBotonDelete = False
            Else
                _objetoTextBox.Text = _objetoTextBox.Text & cadenaTexto
                ' Moves the caret to the end so that a later backspace removes the character just
                ' appended rather than one at an earlier caret position.
                _objetoTextBox.SelectionStart = _objetoTextBox.Text.Length
            End If

        Catch ex As Exception
            ' Also cleared on failure so that a failed delete does not turn the next key press
            ' into another delete.
            _esBotonDelete = False
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all eleven GotFocus handlers. The box that most recently gained focus becomes the
    ''' keypad target.
    ''' </summary>
    Private Sub ObtenerFoco(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = CType(sender, TextBox)
    End Sub

    Private Sub PerderFoco(sender As Object, e As EventArgs)
        ' Only the colour is restored. _objetoTextBox is left pointing at this box, which lets the
        ' keypad keep writing to it after focus moves to a button.
        CType(sender, TextBox).BackColor = Color.LightCyan
    End Sub

    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        Escribir(bt_7.Text)
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        Escribir(bt_8.Text)
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        Escribir(bt_9.Text)
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs) Handles bt_4.Click
        Escribir(bt_4.Text)
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs) Handles bt_5.Click
        Escribir(bt_5.Text)
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs) Handles bt_6.Click
        Escribir(bt_6.Text)
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        Escribir(bt_1.Text)
    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        Escribir(bt_2.Text)
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        Escribir(bt_3.Text)
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        Escribir(bt_0.Text)
    End Sub

    Private Sub bt_point_Click(sender As Object, e As EventArgs) Handles bt_point.Click
        Escribir(bt_point.Text)
    End Sub

    Private Sub bt_backspace_Click(sender As Object, e As EventArgs) Handles bt_backspace.Click
        _esBotonDelete = True
        ' The button's name only fills the parameter, because the delete branch of Escribir never
        ' reads it.
        Escribir(bt_backspace.Name)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtFolio1_GotFocus(sender As Object, e As EventArgs) Handles txtFolio1.GotFocus
        ObtenerFoco(sender, e)
    End Sub


    Private Sub txtFolio2_GotFocus(sender As Object, e As EventArgs) Handles txtFolio2.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio3_GotFocus(sender As Object, e As EventArgs) Handles txtFolio3.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio4_GotFocus(sender As Object, e As EventArgs) Handles txtFolio4.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio5_GotFocus(sender As Object, e As EventArgs) Handles txtFolio5.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio6_GotFocus(sender As Object, e As EventArgs) Handles txtFolio6.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio7_GotFocus(sender As Object, e As EventArgs) Handles txtFolio7.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio8_GotFocus(sender As Object, e As EventArgs) Handles txtFolio8.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio9_GotFocus(sender As Object, e As EventArgs) Handles txtFolio9.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio10_GotFocus(sender As Object, e As EventArgs) Handles txtFolio10.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtFolio11_GotFocus(sender As Object, e As EventArgs) Handles txtFolio11.GotFocus
        ObtenerFoco(sender, e)
    End Sub


    ''' <summary>
    ''' Clears folio box n. Values outside 1 to 11 match no case, so nothing happens.
    ''' </summary>
    Private Sub Cancaler(ByVal n As Integer)

        Try
            Select Case n


                Case 1
                    txtFolio1.Text = ""
                Case 2
                    txtFolio2.Text = ""
                Case 3
                    txtFolio3.Text = ""
                Case 4
                    txtFolio4.Text = ""
                Case 5
                    txtFolio5.Text = ""
                Case 6
                    txtFolio6.Text = ""
                Case 7
                    txtFolio7.Text = ""
                Case 8
                    txtFolio8.Text = ""
                Case 9
                    txtFolio9.Text = ""
                Case 10
                    txtFolio10.Text = ""
                Case 11
                    txtFolio11.Text = ""
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Pict1_Click(sender As Object, e As EventArgs) Handles Pict1.Click
        Cancaler(1)
    End Sub

    Private Sub pic2_Click(sender As Object, e As EventArgs) Handles pic2.Click
        Cancaler(2)
    End Sub

    Private Sub pic3_Click(sender As Object, e As EventArgs) Handles pic3.Click
        Cancaler(3)
    End Sub

    Private Sub pic4_Click(sender As Object, e As EventArgs) Handles pic4.Click
        Cancaler(4)
    End Sub

    Private Sub pic5_Click(sender As Object, e As EventArgs) Handles pic5.Click
        Cancaler(5)
    End Sub

    Private Sub pic6_Click(sender As Object, e As EventArgs) Handles pic6.Click
        Cancaler(6)
    End Sub

    Private Sub pic7_Click(sender As Object, e As EventArgs) Handles pic7.Click
        Cancaler(7)
    End Sub

    Private Sub pic8_Click(sender As Object, e As EventArgs) Handles pic8.Click
        Cancaler(8)
    End Sub

    Private Sub pic9_Click(sender As Object, e As EventArgs) Handles pic9.Click
        Cancaler(9)
    End Sub

    Private Sub pic10_Click(sender As Object, e As EventArgs) Handles pic10.Click
        Cancaler(10)
    End Sub

    Private Sub pic11_Click(sender As Object, e As EventArgs) Handles pic11.Click
        Cancaler(11)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Folios keeps box order, so the cancellations are sent in order from box 1 to box 11,
        ' skipping blank boxes.
        Dim Folios As New ArrayList

        ' Only empty boxes are skipped. A box holding just spaces is not empty, so it is added and
        ' then fails the integer check below, which stops the whole batch.
        If Not String.IsNullOrEmpty(txtFolio1.Text) Then
            Folios.Add(txtFolio1.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio2.Text) Then
            Folios.Add(txtFolio2.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio3.Text) Then
            Folios.Add(txtFolio3.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio4.Text) Then
            Folios.Add(txtFolio4.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio5.Text) Then
            Folios.Add(txtFolio5.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio6.Text) Then
            Folios.Add(txtFolio6.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio7.Text) Then
            Folios.Add(txtFolio7.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio8.Text) Then
            Folios.Add(txtFolio8.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio9.Text) Then
            Folios.Add(txtFolio9.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio10.Text) Then
            Folios.Add(txtFolio10.Text)
        End If

        If Not String.IsNullOrEmpty(txtFolio11.Text) Then
            Folios.Add(txtFolio11.Text)
        End If
        ' Every folio must be a whole number before any is sent. If one is not, such as "." or
        ' "12.5", nothing is sent and the form stays open.
        For Each item As String In Folios
            Dim numero As Integer
            If Not Integer.TryParse(item, numero) Then
                Return
            End If
        Next
        ' Duplicates are not filtered, so the same number typed into two boxes is passed to
        ' CancelarCruce twice.
        For Each item As String In Folios
            ' Integer.Parse succeeds here because every item has already passed TryParse in the
            ' loop above.
            My.Forms.frmCarril.CancelarCruce(Integer.Parse(item))
        Next
        ' Reached only after every folio has been passed on. A rejected batch returns earlier and
        ' leaves the form open with the boxes unchanged.
        Me.Close()
    End Sub
End Class
