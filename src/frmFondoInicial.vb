' Collects an amount typed with on-screen digit buttons into txtImporte and, when the cut label is
' clicked, checks it and either closes the form or shows the reason for rejection in txtEstatus.
' Each digit and point button appends one character through PoneTexto, while the backspace button
' empties the whole field. RealizarRetiro saves a withdrawal built from the session fields and the
' current date and time. It logs any returned error and shows it in frmAviso, and it clears
' Hilos.MostrarLogin for a fondo operation. Option Compare Text makes string comparisons in this
' file case-insensitive.
Option Compare Text
Imports Negocio.Entidades
Public Class frmFondoInicial

    Dim EnClave As Boolean
    Dim _importe As Boolean
    Dim _usuario As Boolean
    Dim _pws As Boolean
    Public _sesion As Negocio.Entidades.Sesion
    Private _dataSet As DataSet
    Private _conexionDatos As Negocio.ConexionDatos
    Dim _consulta As String = String.Empty
    Dim _excepcion As Exception = Nothing
    Dim _formato As New Negocio.Formatos
    Dim _frmAviso As New frmAviso
    Dim _datosAviso As Negocio.Excepciones = Negocio.Excepciones.Instance()
    Dim _ticktes As Tickets
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    Dim _cadenaBoleto As String
    Dim _puertoSerial As Integer = 0
    Dim _velocidad As Integer = 0

    Public Sub New(sesion As Sesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _sesion = sesion
        ' One data connection is created per form and reused by both the save call and the log
        ' call in RealizarRetiro.
        _conexionDatos = New Negocio.ConexionDatos(True, 0)

    End Sub

    Private Sub PoneTexto(ByVal Tecla As String)

        ' Appends with no checks, so text like "1.2.3" can be built; lblCorte_Click's IsNumeric
        ' test rejects it later.
        txtImporte.Text += Tecla
    End Sub

    Private Sub bt_7_Click(sender As Object, e As EventArgs)
        PoneTexto("7")
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs)
        PoneTexto("8")
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs)
        PoneTexto("9")
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs)
        PoneTexto("4")
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs)
        PoneTexto("5")
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs)
        PoneTexto("6")
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs)
        PoneTexto("1")

    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs)
        PoneTexto("2")
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs)
        PoneTexto("3")
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs)
        PoneTexto("0")
    End Sub

    Private Sub bt_point_Click(sender As Object, e As EventArgs)
        PoneTexto(".")
    End Sub


    ''' <summary>
    ''' The checks run in order and each failure overwrites _mensaje, so the last failing check
    ''' wins. For example, an empty field fails the first check and also IsNumeric, so the "no es
    ''' númerico" text is shown.
    ''' </summary>
    Private Sub lblCorte_Click(sender As Object, e As EventArgs) Handles lblCorte.Click

        Dim _mensaje As String = ""

        If txtImporte.Text.Length > 0 Then
        Else
            _mensaje = "Campo importe está vació."
            txtImporte.Focus()
        End If

        If IsNumeric(txtImporte.Text) Then
            ' CDbl is reached only after IsNumeric passed. "0.00" passes IsNumeric but converts to
            ' 0, so the greater-than-zero message is set.
            If CDbl(txtImporte.Text) > 0 Then
            Else
                _mensaje = "Campo importe debe ser mayor a 0."
                txtImporte.Focus()
            End If
        Else
            _mensaje = "Campo importe no es númerico."
            txtImporte.Focus()
        End If

        ' Only a fully valid amount closes the form; otherwise it stays open with focus already
        ' sent to txtImporte.
        If Not String.IsNullOrEmpty(_mensaje) Then
            txtEstatus.Text = _mensaje
        Else
            Me.Close()
        End If

    End Sub

    Private Sub RealizarRetiro(importe As Decimal, tipoMoneda As String, tipoOperacion As String, pagoID As String, esDeOrigenArqueo As Boolean, esFondoInicial As Boolean)

        Try
            Dim fechaOperacion As String = ""
            Dim horaOperacion As String = ""
            'Se obtiene la fecha e la operación.
            _formato.FormatearFecha(Now)
            fechaOperacion = _formato.FechaSQLLongIso
            horaOperacion = _formato.HoraSQL

            ' GuardarRetiro reports failure by returning an Exception, so success means a Nothing
            ' result. The last argument is a path under the session's USB unit, named from
            ' FolioApertura plus "_OP".
            Dim Errores As Exception = _conexionDatos.GuardarRetiro(_sesion.CasetaID, _sesion.TramoID, _sesion.UsuarioID, _sesion.CarrilID, _sesion.Cuerpo, _sesion.CarrilNacional, _sesion.TurnoID, _sesion.FechaOperacion, _sesion.FechaTurno, _sesion.HoraInicio, importe, tipoMoneda, tipoOperacion, fechaOperacion, esDeOrigenArqueo, _sesion.OperacionID, IO.Path.Combine(_sesion.UnidadUSB, _sesion.FolioApertura & "_OP"))

            If Errores IsNot Nothing Then
                Dim Mensaje As String = "Falla al realizar el " & tipoOperacion & " .Causa :  " & Errores.Message
                _sesion.Msj = Mensaje
                _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, Negocio.eTipoBitacora.Error, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)


                ' The text is placed in the Excepciones instance before a new frmAviso is shown
                ' modally.
                _datosAviso.Mensaje = _sesion.Msj
                _frmAviso = New frmAviso
                _frmAviso.ShowDialog()

                Exit Sub
            Else
                ' Upper-casing matches "fondo" in any case; Option Compare Text would already
                ' ignore case in this comparison.
                If tipoOperacion.ToUpper = "FONDO" Then
                    'AQUI SE INICIA EL HILO DEL LOGIN INICIAL
                    Hilos.MostrarLogin = False
                    'AQUI SE TERMINA EL HILO DEL LOGIN INICIAL

                End If
                ' The form closes only after a successful save; after an error it stays open once
                ' the aviso is dismissed.
                Me.Close()
            End If

        Catch ex As Exception
            ' Exceptions that are thrown rather than returned reset the cursor and appear in a
            ' message box, and the form stays open.
            Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show("Falla al realizar el retiro, causa: " & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)


        End Try

    End Sub
    ''' <summary>
    ''' Marks the amount field as the current input target; the keypad handlers shown here always
    ''' write to txtImporte.
    ''' </summary>
    Private Sub txtImporte_MouseEnter(sender As Object, e As EventArgs) Handles txtImporte.MouseEnter
        _importe = True
        _usuario = False
        _pws = False
    End Sub

    Private Sub bt_backspace_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub txtID_MouseEnter(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtID_MouseLeave(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtPws_MouseEnter(sender As Object, e As EventArgs)

    End Sub

    Private Sub bt_7_Click_1(sender As Object, e As EventArgs) Handles bt_7.Click
        PoneTexto("7")
    End Sub

    Private Sub bt_8_Click_1(sender As Object, e As EventArgs) Handles bt_8.Click
        PoneTexto("8")
    End Sub

    Private Sub bt_9_Click_1(sender As Object, e As EventArgs) Handles bt_9.Click
        PoneTexto("9")
    End Sub

    Private Sub bt_4_Click_1(sender As Object, e As EventArgs) Handles bt_4.Click
        PoneTexto("4")
    End Sub

    Private Sub bt_5_Click_1(sender As Object, e As EventArgs) Handles bt_5.Click
        PoneTexto("5")
    End Sub

    Private Sub bt_6_Click_1(sender As Object, e As EventArgs) Handles bt_6.Click
        PoneTexto("6")
    End Sub

    Private Sub bt_1_Click_1(sender As Object, e As EventArgs) Handles bt_1.Click
        PoneTexto("1")
    End Sub

    Private Sub bt_2_Click_1(sender As Object, e As EventArgs) Handles bt_2.Click
        PoneTexto("2")
    End Sub

    Private Sub bt_3_Click_1(sender As Object, e As EventArgs) Handles bt_3.Click
        PoneTexto("3")
    End Sub

    Private Sub bt_0_Click_1(sender As Object, e As EventArgs) Handles bt_0.Click
        PoneTexto("0")
    End Sub

    Private Sub bt_point_Click_1(sender As Object, e As EventArgs) Handles bt_point.Click
        PoneTexto(".")

    End Sub

    ''' <summary>
    ''' Clears the entire amount, not only the last character.
    ''' </summary>
    Private Sub bt_backspace_Click_1(sender As Object, e As EventArgs) Handles bt_backspace.Click
        txtImporte.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the status on each load so no earlier message carries over.
    ''' </summary>
    Private Sub frmFondoInicial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtEstatus.Text = ""
        txtEstatus.Focus()

    End Sub
End Class
