' Presents the supervisor's main menu, where each button opens another form modally and passes on
' the session and, for printing forms, the serial printer port received from the caller. On load,
' MostrarPermisos shows buttons according to the session's profile, and the lane state read from
' frmCarril decides which of the two mode buttons can be used. Every dialog handler overwrites the
' _realizoCambio flag, so when the exit button is pressed only the last dialog opened decides
' whether the pending-changes notice appears. Several handlers close the menu directly after their
' dialog and never reach that notice.
Imports System.IO.Ports

Imports Negocio.Entidades
Imports Negocio

Public Class frmPrincipal
#Region "Atributos"
    ''' <summary>
    ''' Supplied by the constructor; its TipoPerfil drives button visibility, and its JefeTurnoID
    ''' and CasetaID are handed to child forms.
    ''' </summary>
    Private _sesion As Sesion
    Private _dataSet As DataSet
    Private _conexionDatos As ConexionDatos
    Private _consulta As String = String.Empty
    ''' <summary>
    ''' Declared WithEvents and created with New, but the constructor replaces it with the caller's
    ''' port, which is then shared with frmTira, frmReImpresionFondo and frmPreliquidacion.
    ''' </summary>
    Private WithEvents _PuertoImpresora As New SerialPort
    ''' <summary>
    ''' True when the last dialog opened was one whose handler sets it (user, rate, lane data,
    ''' folios, event log); only the exit handler reads it.
    ''' </summary>
    Private _realizoCambio As Boolean
    Private _frmAviso As New frmAviso
    ''' <summary>
    ''' Shared instance; the exit handler writes the wait time and message into it before showing
    ''' frmAviso.
    ''' </summary>
    Private _datosAviso As Excepciones = Excepciones.Instance()
    Public _listaAlarma As New ArrayList

#End Region

#Region "Constructores"

    ''' <summary>
    ''' The session must be non-null before Load runs, because MostrarPermisos reads TipoPerfil from
    ''' it.
    ''' </summary>
    Sub New(ByVal sesion As Sesion, ByVal PuertoImpresora As SerialPort)
        InitializeComponent()
        Me._sesion = sesion
        Me._PuertoImpresora = PuertoImpresora
    End Sub

#End Region

#Region "Metodos"

    Private Sub btnUsuario_Click(sender As Object, e As EventArgs) Handles btnUsuario.Click
        Dim FormularioCambioUsuario As New frmUsuario(Me._sesion)
        FormularioCambioUsuario.ShowDialog()
        _realizoCambio = True
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        ' The notice appears only if the last handler run set the flag; handlers that close the
        ' menu themselves never reach this code.
        If Me._realizoCambio Then

            _datosAviso.Espera = 5
            _datosAviso.Mensaje = "Los cambios realizados, serán aplicados después de realizar el corte del turno actual"
            ' A fresh frmAviso is created each time rather than reusing the one built with the
            ' field.
            Me._frmAviso = New frmAviso
            _frmAviso.ShowDialog()
        End If
        Me.Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me._conexionDatos = New ConexionDatos(True, 0)
        Me._realizoCambio = False
        ' Runs after the constructor, so _sesion is already set.
        Me.MostrarPermisos()

        ' Both mode buttons start disabled; at most one is enabled below, and any code other than
        ' 27 or 28 leaves both off.
        Me.btnModoMantenimiento.Enabled = False
        Me.btnNormal.Enabled = False

        ' Example: if Activar returns 27, only btnModoMantenimiento is enabled, and its handler
        ' records 28; with 28, only btnNormal is enabled and it records 27, so each button
        ' switches the lane to the other state.
        Dim codigo As Byte = frmCarril.Activar()
        If codigo = 27 Then   ' 27 ---- Accion del carril
            Me.btnModoMantenimiento.Enabled = True
        ElseIf codigo = 28 Then
            Me.btnNormal.Enabled = True
        End If

    End Sub

    Private Sub btnTarifa_Click(sender As Object, e As EventArgs) Handles btnTarifa.Click
        ' CInt throws if JefeTurnoID cannot be converted to an Integer.
        Dim frmTarifa As New frmTarifa(CInt(Me._sesion.JefeTurnoID), Me._sesion.CasetaID)
        frmTarifa.ShowDialog()
        _realizoCambio = True

    End Sub

    Private Sub btnTiraCarril_Click(sender As Object, e As EventArgs) Handles btnTiraCarril.Click

        Dim frmTira As New frmTira(Me._sesion, _PuertoImpresora)
        frmTira.ShowDialog()
        ' Viewing and printing dialogs clear the flag, so opening one after a change means the
        ' exit notice will not appear.
        _realizoCambio = False
    End Sub


    Private Sub btnCarril_Click(sender As Object, e As EventArgs) Handles btnCarril.Click
        Dim frmDatosCarril As New frmDatosCarril(Me._sesion)
        frmDatosCarril.ShowDialog()
        _realizoCambio = True
    End Sub

    Private Sub btnLog_Click(sender As Object, e As EventArgs) Handles btnLog.Click
        Dim frmVisor As New frmVisor(Me._sesion)
        frmVisor.ShowDialog()
        _realizoCambio = False
    End Sub

    Private Sub btnFolios_Click(sender As Object, e As EventArgs) Handles btnFolios.Click
        Dim frmFolios As New frmFolio()
        frmFolios.ShowDialog()
        _realizoCambio = True
    End Sub

    ''' <summary>
    ''' Hides every profile-dependent button first, then shows them again: profiles 1 and 3 see all
    ''' of them, profile 4 sees only the lane tape and user buttons, and any other profile sees
    ''' none. Buttons not listed here keep their designer visibility.
    ''' </summary>
    Private Sub MostrarPermisos()
        'Ocultamos los botones segurndo el tipo de perfil
        Me.btnCarril.Visible = False
        Me.btnTiraCarril.Visible = False
        Me.btnUsuario.Visible = False
        Me.btnCarril.Visible = False
        Me.btnFolios.Visible = False
        Me.btnLog.Visible = False
        Me.btnAlarmas.Visible = False
        btnEstadosDispositovos.Visible = False
        Select Case Me._sesion.TipoPerfil
            Case 1
                Me.btnCarril.Visible = True
                Me.btnTiraCarril.Visible = True
                Me.btnUsuario.Visible = True
                Me.btnCarril.Visible = True
                Me.btnFolios.Visible = True
                Me.btnLog.Visible = True
                btnAlarmas.Visible = True
                btnEstadosDispositovos.Visible = True

            Case 3
                Me.btnCarril.Visible = True
                Me.btnTiraCarril.Visible = True
                Me.btnUsuario.Visible = True
                Me.btnCarril.Visible = True
                Me.btnFolios.Visible = True
                Me.btnLog.Visible = True
                btnAlarmas.Visible = True
                btnEstadosDispositovos.Visible = True
            Case 4
                Me.btnTiraCarril.Visible = True
                Me.btnUsuario.Visible = True
        End Select
    End Sub

    Private Sub btnRempresionFondo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRempresionFondo.Click
        Dim frmReImpresionFondo As New frmReImpresionFondo(Me._sesion, Me._PuertoImpresora)
        frmReImpresionFondo.ShowDialog()
        _realizoCambio = False
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs)
        Dim frmImpresionFondo As New frmPreliquidacion(Me._sesion, Me._PuertoImpresora)
        frmImpresionFondo.ShowDialog()
        _realizoCambio = False
    End Sub

    Private Sub btnBitacora_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBitacora.Click
        Dim frmBitacoraEventosA As New frmBitacoraEventos()
        frmBitacoraEventosA.ShowDialog()
        _realizoCambio = True
    End Sub

    Private Sub btnTXT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTXT.Click
        Dim frmImpresionFondoa As New frmPreliquidacion(Me._sesion, Me._PuertoImpresora)
        frmImpresionFondoa.ShowDialog()
        _realizoCambio = False
    End Sub

    Private Sub btnModoMantenimiento_Click(sender As Object, e As EventArgs) Handles btnModoMantenimiento.Click
        ' Records the alarm before updating the lane action, both with code 28, the button's
        ' caption and the shift supervisor ID; the menu then closes without the exit notice.
        frmCarril.GuardarAlarma(28, btnModoMantenimiento.Text, CInt(Me._sesion.JefeTurnoID))
        frmCarril.ActualizarAccionCarril(28, btnModoMantenimiento.Text, CInt(Me._sesion.JefeTurnoID))
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnModoCaseta_Click(sender As Object, e As EventArgs) Handles btnModoCaseta.Click
        ' The button is disabled before the dialog opens, and the menu closes afterwards, so it is
        ' never enabled again on this instance.
        btnModoCaseta.Enabled = False
        Dim frmEstatusCaseta As New frmEstatusTransacciones()
        frmEstatusCaseta.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnNormal_Click(sender As Object, e As EventArgs) Handles btnNormal.Click
        ' Mirrors the maintenance handler, using code 27.
        frmCarril.GuardarAlarma(27, btnNormal.Text, CInt(Me._sesion.JefeTurnoID))
        frmCarril.ActualizarAccionCarril(27, btnNormal.Text, CInt(Me._sesion.JefeTurnoID))
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnAlarmas_Click(sender As Object, e As EventArgs) Handles btnAlarmas.Click
        btnAlarmas.Enabled = False
        Dim frmEstatusCaseta As New frmDetalleAlarmas()
        frmEstatusCaseta.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnEstadosDispositovos_Click(sender As Object, e As EventArgs) Handles btnEstadosDispositovos.Click
        btnAlarmas.Enabled = False
        Dim frmEstatusCaseta As New frmAlarmaDispositivos()
        frmEstatusCaseta.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnTarifaServidor_Click(sender As Object, e As EventArgs) Handles btnTarifaServidor.Click
        ' Each server option follows the same pattern: disable its button, show the remote form
        ' modally, clear the flag and close the menu.
        btnTarifaServidor.Enabled = False
        Dim formularioTarifaRemoto As New frmTarifaRemoto
        formularioTarifaRemoto.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub
    Private Sub btnAforoServidor_Click(sender As Object, e As EventArgs) Handles btnAforoServidor.Click
        btnAforoServidor.Enabled = False
        Dim formulario As New frmAforo
        formulario.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub
    Private Sub btnDetalleAlarmaServidor_Click(sender As Object, e As EventArgs) Handles btnDetalleAlarmaServidor.Click
        btnDetalleAlarmaServidor.Enabled = False
        Dim formulario As New frmDetalleAlarmaRemoto
        formulario.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnDetalleTurnoServidor_Click(sender As Object, e As EventArgs) Handles btnDetalleTurnoServidor.Click
        btnDetalleTurnoServidor.Enabled = False
        Dim formulario As New frmDetalleTurnoRemoto
        formulario.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub

    Private Sub btnOperacionServidor_Click(sender As Object, e As EventArgs) Handles btnOperacionServidor.Click
        btnOperacionServidor.Enabled = False
        Dim formulario As New frmOperacionRemoto
        formulario.ShowDialog()
        _realizoCambio = False
        Me.Close()
    End Sub
#End Region

End Class
