Imports System.Drawing
Imports System.Windows.Forms
Imports Negocio
Imports Negocio.Entidades
Imports Peaje

''' <summary>
''' The small dialogs the lane and its menus open: notice, supervisor authorisation, incident
''' picker, keypads, date pickers, confirmations, photo viewers, TXT screen and bill count.
''' </summary>
Public Class FormulariosTests

    ''' <summary>
    ''' Actualizar returns the exception instead of throwing it, and Nothing means success.
    ''' Rethrowing makes a failed setup or cleanup fail the test.
    ''' </summary>
    Private Shared Sub Ejecutar(sql As String)
        Dim falla As Exception = New ConexionDatos(True, 0).Actualizar(sql)
        If falla IsNot Nothing Then Throw falla
    End Sub

#Region "frmAviso"

    <Fact>
    Public Sub AvisoMuestraLaExcepcionYSeCierraTrasEspera()
        ' The fields are set on the object Instance returns before frmAviso is created, and the
        ' asserts then find them on the form.
        Dim datos As Excepciones = Excepciones.Instance()
        datos.Mensaje = "Favor de cortar la tira de carril"
        datos.TxtBoton = "Enterado"
        datos.ColorF = Color.Yellow
        ' With Espera = 1 the dialog closes on its own. The 0.5-5 second range brackets that one
        ' second loosely.
        datos.Espera = 1
        Using frm As New frmAviso
            Dim inicio As Date = Now
            ' ShowDialog returns only when the form closes, and no button is clicked. Its return
            ' therefore proves the timed close.
            frm.ShowDialog()
            Assert.InRange((Now - inicio).TotalSeconds, 0.5, 5)
            Assert.Equal("Favor de cortar la tira de carril", frm.txtMensaje.Text)
            Assert.Equal("Enterado", frm.btnAceptar.Text)
            Assert.Equal(Color.Yellow.ToArgb, frm.PanelAviso.BackColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub AvisoSinEsperaAguardaElBoton()
        Dim datos As Excepciones = Excepciones.Instance()
        datos.Mensaje = "Favor de abrir nuevo turno."
        ' With Espera = 0 there is no timed close. Espera must be reset here because other tests
        ' set it on the object Instance returns.
        datos.Espera = 0
        Using frm As New frmAviso
            frm.Show()
            ' After the 1500 passed to Carril.Esperar, the form must still be visible.
            Carril.Esperar(1500)
            Assert.True(frm.Visible)
            frm.btnAceptar.PerformClick()
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AvisoConservaElTextoQueEscribeElLlamador()
        Dim datos As Excepciones = Excepciones.Instance()
        datos.Mensaje = "Otro aviso"
        datos.Espera = 0
        Using frm As New frmAviso
            ' The text is set before Show and must still be there after it. Loading the form must
            ' not replace it with the Mensaje set above.
            frm.txtMensaje.Text = "Turno proximo a finalizar, favor de esperar."
            frm.Show()
            Assert.Equal("Turno proximo a finalizar, favor de esperar.", frm.txtMensaje.Text)
        End Using
    End Sub

#End Region

#Region "frmLogin"

    ''' <summary>
    ''' Fixed test IDs are deleted both before the inserts and in Finally, so a row left by an
    ''' aborted run cannot clash with the Insert.
    ''' </summary>
    Private Const JefeID As Integer = 990001
    Private Const CajeroID As Integer = 990002

    ''' <summary>
    ''' The form is shown, filled and submitted, then returned still undisposed so the caller's
    ''' Using can inspect and dispose it.
    ''' </summary>
    Private Shared Function Autorizar(usuario As String, password As String) As frmLogin
        Dim frm As New frmLogin(New Sesion, "Solicitar autorización del Jefe de Turno")
        frm.Show()
        frm.txtUsuario.Text = usuario
        frm.txtPassword.Text = password
        frm.btnAceptar.PerformClick()
        Return frm
    End Function

    <Fact>
    Public Sub LoginAutorizaAlJefeSoloConSuPasswordYPerfil()
        Ejecutar("Delete From Usuario where UsuarioID in (" & JefeID & "," & CajeroID & ")")
        Try
            ' The supervisor gets UsuarioTipoID 3 and the cashier gets 5. Only the first is
            ' expected to pass this authorisation.
            Ejecutar("Insert Into Usuario(UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha) Values (" & JefeID & ", 1, 'Ana', 'Lopez', 'Ruiz', 'clave1', 3, 'Activo', '2024-01-01')")
            Ejecutar("Insert Into Usuario(UsuarioID, CasetaID, Nombre, ApellidoPaterno, ApellidoMaterno, Password, UsuarioTipoID, Activo, Fecha) Values (" & CajeroID & ", 1, 'Luis', 'Perez', 'Diaz', 'clave2', 5, 'Activo', '2024-01-01')")

            ' A wrong password leaves _lista Nothing and keeps the form open for another try.
            Using frm As frmLogin = Autorizar(JefeID.ToString, "otra")
                Assert.Null(frm._lista)
                Assert.True(frm.Visible)
            End Using

            ' The right password with profile 5 is still refused.
            Using frm As frmLogin = Autorizar(CajeroID.ToString, "clave2")
                Assert.Null(frm._lista)
                Assert.True(frm.Visible)
            End Using

            ' On success _lista holds, in order, 1, "OK", the full name joined by spaces, the user
            ' ID as text, the password and the profile. The form hides itself.
            Using frm As frmLogin = Autorizar(JefeID.ToString, "clave1")
                Assert.NotNull(frm._lista)
                Assert.Equal(1, CInt(frm._lista(0)))
                Assert.Equal("OK", CStr(frm._lista(1)))
                Assert.Equal("Ana Lopez Ruiz", CStr(frm._lista(2)))
                Assert.Equal(JefeID.ToString, CStr(frm._lista(3)))
                Assert.Equal("clave1", CStr(frm._lista(4)))
                Assert.Equal(3, CInt(frm._lista(5)))
                Assert.False(frm.Visible)
            End Using
        Finally
            Ejecutar("Delete From Usuario where UsuarioID in (" & JefeID & "," & CajeroID & ")")
        End Try
    End Sub

    <Fact>
    Public Sub LoginCanceladoNoEntregaLista()
        ' Cancel leaves _lista Nothing, which is how a caller tells cancel from a refusal only by
        ' also checking whether the form is still open.
        Using frm As New frmLogin(New Sesion, "")
            frm.Show()
            frm.btnCancelar.PerformClick()
            Assert.Null(frm._lista)
        End Using
    End Sub

#End Region

#Region "frmIncidencias"

    <Fact>
    Public Sub IncidenciasEntregaLaAlarmaElegida()
        ' The alarm row is deleted first, so the Insert cannot hit a leftover row.
        Ejecutar("Delete From Alarma where AlarmaID=99001")
        Try
            Ejecutar("Insert Into Alarma(AlarmaID, TipoID, Descripcion) Values (99001, 1, 'Prueba incidencia')")
            Using frm As New frmIncidencias
                frm.Show()
                ' Each alarm gets a button named after its AlarmaID. First throws if the inserted
                ' row produced no button.
                Dim boton As Button = frm.PanelIncidencias.Controls.OfType(Of Button).First(Function(b) b.Name = "99001")
                boton.PerformClick()
                ' The click copies the alarm's ID and description into the form's fields.
                Assert.Equal(99001, frm._excentoID)
                Assert.Equal("Prueba incidencia", frm._tipoExcento)
            End Using
        Finally
            Ejecutar("Delete From Alarma where AlarmaID=99001")
        End Try
    End Sub

    <Fact>
    Public Sub IncidenciasCanceladaEntregaCero()
        Using frm As New frmIncidencias
            frm.Show()
            frm.btnCancelar.PerformClick()
            ' Cancel leaves the "none chosen" values: 0 and an empty string.
            Assert.Equal(0, frm._excentoID)
            Assert.Equal("", frm._tipoExcento)
        End Using
    End Sub

#End Region

#Region "Teclados y fechas"

    <Fact>
    Public Sub TecladoEscribeEnLaCajaDelFormularioYLaReactivaAlCerrar()
        Using folio As New frmFolio
            ' The keypad is expected to re-enable this picture when it closes, so the picture
            ' starts disabled to make that visible.
            folio.PictureTecladoA.Enabled = False
            ' The keypad writes into whatever TextBox frmFolio holds in _objetoTextBox.
            folio._objetoTextBox = New TextBox
            Using teclado As New frmTecladoFolio(folio)
                teclado.Show()
                teclado.bt_1.PerformClick()
                teclado.bt_2.PerformClick()
                teclado.bt_point.PerformClick()
                teclado.bt_5.PerformClick()
                ' Trace: 1, 2, point and 5 give "12.5", and backspace removes the last character,
                ' leaving "12.".
                teclado.bt_backspace.PerformClick()
                Assert.Equal("12.", folio._objetoTextBox.Text)
                teclado.btnCerrar.PerformClick()
                Assert.True(folio.PictureTecladoA.Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FechaHoraEntregaElFormatoQueLeenLasEtiquetas()
        Using frm As New frmFechaHora
            frm.Show()
            ' The time has single-digit parts so the zero padding of the result is checked.
            frm.dtpFecha.Value = New Date(2024, 3, 7, 9, 5, 1)
            frm.btnAceptar.PerformClick()
            Assert.False(frm._cancelar)
            ' _fecha is "yyyy-MM-dd HH:mm:ss" on a 24-hour clock, and CDate reads it back to the
            ' same value.
            Assert.Equal("2024-03-07 09:05:01", frm._fecha)
            Assert.Equal(New Date(2024, 3, 7, 9, 5, 1), CDate(frm._fecha))
        End Using
    End Sub

    <Fact>
    Public Sub FechaCanceladaLoIndicaEnCancel()
        Using frm As New frmFecha
            frm.Show()
            frm.btnCancelar.PerformClick()
            ' frmFecha reports cancel in _cancel (not _cancelar) and leaves _fecha empty.
            Assert.True(frm._cancel)
            Assert.Equal("", frm._fecha)
        End Using
    End Sub

#End Region

#Region "Confirmaciones"

    <Fact>
    Public Sub ConfirmarDialogSoloAceptarConfirma()
        ' A fresh form is used for each button, so _aceptar is only ever True after Aceptar.
        Using frm As New frmConfirmarDialog("¿Desea continuar?")
            frm.Show()
            Assert.Equal("¿Desea continuar?", frm.lblPregunta.Text)
            frm.btnCancelar.PerformClick()
            Assert.False(frm._aceptar)
        End Using
        Using frm As New frmConfirmarDialog("¿Desea continuar?")
            frm.Show()
            frm.btnAceptar.PerformClick()
            Assert.True(frm._aceptar)
        End Using
    End Sub

    <Fact>
    Public Sub ConfirmacionPagoMuestraLoQuePoneElCarrilYConfirma()
        ' The caller fills the labels before Show. Showing the form must not overwrite them.
        Using frm As New frmConfirmacionPago
            frm.lblPagar.Text = "200"
            frm.lblCobrar.Text = "125"
            frm.lblCambio.Text = "75"
            frm.Show()
            Assert.Equal("75", frm.lblCambio.Text)
            frm.btnAceptar.PerformClick()
            Assert.True(frm._aceptar)
        End Using
    End Sub

#End Region

#Region "Fotos"

    <Fact>
    Public Sub VisorFotosMuestraLaFotoRecibida()
        Dim bytes As Byte()
        ' A 40x30 PNG is built in memory, so the viewer gets real image bytes without any file.
        Using imagen As New Bitmap(40, 30), ms As New IO.MemoryStream
            imagen.Save(ms, Imaging.ImageFormat.Png)
            bytes = ms.ToArray
        End Using
        Using frm As New frmVisorFotos(bytes)
            frm.Show()
            ' The displayed image having the bitmap's size shows that the bytes were decoded as
            ' given.
            Assert.Equal(New Size(40, 30), frm.PictureFoto.Image.Size)
            frm.btnCancelar.PerformClick()
            Assert.True(frm._cancelar)
        End Using
    End Sub

    <Fact>
    Public Sub CapturaFotoSinCamaraSoloCancela()
        ' With CamaraActiva "NA", just showing the form disables capture and already sets
        ' _cancelado, with no click.
        Using frm As New frmCapturaFoto(New Sesion With {.CamaraActiva = "NA"})
            frm.Show()
            Assert.False(frm.btnCapturar.Enabled)
            Assert.True(frm._cancelado)
        End Using
    End Sub

#End Region

#Region "frmPreliquidacion"

    <Fact>
    Public Sub PreliquidacionDevuelveLaSesionDelCarril()
        Ejecutar("Delete From DetalleTurno where TurnoID=9901")
        Try
            ' The inserted shift belongs to another lane, user and cuerpo than the session. The
            ' asserts then catch any session field replaced by what the form reads.
            Ejecutar("Insert Into DetalleTurno(TurnoID, CasetaID, TramoID, CarrilID, Cuerpo, UsuarioID, FechaOperacion, FechaTurno, HoraInicio, FechaFin, HoraFin, Cerrado, Operacion, OperacionID, EncargadoTurnoID) Values (9901, 1, 1, 7, 'A', 77, '2024-01-02', '2024-01-02', '073005', '2024-01-02', '150000', 1, 'EMERGENTE', 1, 77)")
            Dim sesion As New Sesion With {.TurnoID = 3, .CarrilID = 1, .Cuerpo = "B", .UsuarioID = "50", .HoraInicio = "06:00:00", .HoraFin = "", .TipoReporte = "tira", .TipoTXT = "TXT"}
            Using frm As New frmPreliquidacion(sesion, Nothing)
                frm.Show()
                frm.btnGenerar.PerformClick()
                ' Only a non-empty status is required, not a particular outcome.
                Assert.NotEqual("", frm.lblEstatus.Text)
            End Using
            ' The session is checked after the form is disposed, so these are the values it leaves
            ' behind.
            Assert.Equal(3, sesion.TurnoID)
            Assert.Equal(1, sesion.CarrilID)
            Assert.Equal("B", sesion.Cuerpo)
            Assert.Equal("50", sesion.UsuarioID)
            Assert.Equal("06:00:00", sesion.HoraInicio)
            Assert.Equal("tira", sesion.TipoReporte)
        Finally
            Ejecutar("Delete From DetalleTurno where TurnoID=9901")
        End Try
    End Sub

#End Region

    <Fact>
    Public Sub BilleteSumaLosBilletesContados()
        Using frm As New frmBillete
            frm.Show()
            ' No button is pressed, so the total must update as the counters change. Worked: 2 ×
            ' 20 + 1 × 500 = 540.
            frm.nud20.Value = 2
            frm.nud500.Value = 1
            Assert.Equal(540D, Decimal.Parse(frm.lblTotal.Text))
        End Using
    End Sub

End Class
