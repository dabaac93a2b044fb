Imports System.IO.Ports
Imports Negocio
Imports Negocio.Entidades

''' <summary>
''' The "TXT" screen of the configuration menu: lists the last closed shifts and writes the TXT
''' report (Carril.TipoTXT layout) of the chosen one through OperacionCarril.GenerarTXT, as the
''' lane does after a cut when GenerarTXT is set.
''' </summary>
Public Class frmPreliquidacion

    Private _sesion As Sesion
    Private _datos As ConexionDatos

    ''' <summary>
    ''' The printer port is passed by the menu as to its other report screens; the TXT report goes
    ''' to a file and does not print.
    ''' </summary>
    Public Sub New(ByVal sesion As Sesion, ByVal puertoImpresora As SerialPort)
        InitializeComponent()
        _sesion = sesion
    End Sub

    Private Sub frmPreliquidacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _datos = New ConexionDatos(True, 0)
        MostrarTurnosCerrados()
    End Sub

    Private Sub MostrarTurnosCerrados()
        Dim fuenteDatos As DataSet = _datos.ObtenerFuenteDeDatos("select Top 7 DetalleTurnoID as ID,TurnoID,CarrilID,Cuerpo,UsuarioID,FechaOperacion as FechaInicio,HoraInicio,FechaFin,HoraFin,Operacion From DetalleTurno where Cerrado=1 order by DetalleTurnoID desc")
        If Not _datos.EsFuenteDatosValido(fuenteDatos) Then
            lblEstatus.Text = "No se generó el TXT . Causa: No existen eventos."
            btnGenerar.Enabled = False
            Exit Sub
        End If
        dgvLista.DataSource = fuenteDatos.Tables(0)
    End Sub

    ''' <summary>
    ''' A stored time may come as "07:30:05" or as the digits "073005"; both give "07:30:05".
    ''' </summary>
    Private Shared Function FormatearHora(ByVal valor As Object) As String
        Dim digitos As String = valor.ToString.Trim.Replace(":", "").PadLeft(6, "0"c)
        Return digitos.Substring(0, 2) & ":" & digitos.Substring(2, 2) & ":" & digitos.Substring(4, 2)
    End Function

    ''' <summary>
    ''' GenerarTXT reads the shift from the session, so the chosen shift is put there for the call
    ''' and the lane's own values are put back afterwards.
    ''' </summary>
    Private Sub btnGenerar_Click(sender As Object, e As EventArgs) Handles btnGenerar.Click
        If dgvLista.CurrentRow Is Nothing Then
            lblEstatus.Text = "Seleccione un turno."
            Exit Sub
        End If
        Dim fila As DataRowView = DirectCast(dgvLista.CurrentRow.DataBoundItem, DataRowView)

        Dim turnoID = _sesion.TurnoID, carrilID = _sesion.CarrilID, cuerpo = _sesion.Cuerpo
        Dim usuarioID = _sesion.UsuarioID, fechaOperacion = _sesion.FechaOperacion, horaInicio = _sesion.HoraInicio
        Dim fechaFin = _sesion.FechaFin, horaFin = _sesion.HoraFin, tipoReporte = _sesion.TipoReporte
        Cursor = Cursors.WaitCursor
        Try
            _sesion.TurnoID = fila("TurnoID")
            _sesion.CarrilID = fila("CarrilID")
            _sesion.Cuerpo = fila("Cuerpo").ToString.Trim
            _sesion.UsuarioID = fila("UsuarioID").ToString.Trim
            _sesion.FechaOperacion = CDate(fila("FechaInicio"))
            _sesion.HoraInicio = FormatearHora(fila("HoraInicio"))
            _sesion.FechaFin = CDate(fila("FechaFin"))
            _sesion.HoraFin = FormatearHora(fila("HoraFin"))
            _sesion.TipoReporte = _sesion.TipoTXT

            Dim operacion As New OperacionCarril(_sesion)
            If String.IsNullOrEmpty(operacion.GenerarTXT()) Then
                lblEstatus.Text = "Falla al generar TXT Causa: " & operacion._estatusTexto
            Else
                lblEstatus.Text = "TXT generado del turno " & fila("TurnoID").ToString & "."
            End If
        Catch ex As Exception
            lblEstatus.Text = "No se generó el TXT. Causa: " & ex.Message
        Finally
            _sesion.TurnoID = turnoID
            _sesion.CarrilID = carrilID
            _sesion.Cuerpo = cuerpo
            _sesion.UsuarioID = usuarioID
            _sesion.FechaOperacion = fechaOperacion
            _sesion.HoraInicio = horaInicio
            _sesion.FechaFin = fechaFin
            _sesion.HoraFin = horaFin
            _sesion.TipoReporte = tipoReporte
            Cursor = Cursors.Default
        End Try
        _datos.GuardarDatosLog(_sesion.UsuarioID, 13, "Genera TXT: " & lblEstatus.Text, _sesion.CarrilID, _sesion.Cuerpo)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
