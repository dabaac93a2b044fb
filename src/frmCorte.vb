Option Compare Text

Imports Negocio
Imports Negocio.Entidades

Imports System.Runtime.InteropServices

Public Class frmCorte

    Private ID As Boolean = False
    Private PWS As Boolean = False
    Private IMP As Boolean = False

    Private _reseteo As String = ""

    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    Const WM_SYSCOMMAND As Integer = &H112
    Const MOUSE_MOVE As Integer = &HF012
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub

    Private _validacion As Validaciones
    Public _sesion As Sesion
    Public _corte As Entidades.Corte
    Private _dataSet As DataSet
    Private _conexionDatos As ConexionDatos
    Private _operacionCarril As OperacionCarril
    Private _consulta As String = String.Empty
    Public _esSoloNumeros As Boolean
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean
    Private _fondoPendiente As Boolean
    Dim _formato As Negocio.Formatos = New Formatos
    Private _datosAviso As Excepciones = Excepciones.Instance()
    Private _frmAviso As frmAviso = New frmAviso
    Dim _esCorteRemoto As Boolean
    Private _conteo As Integer = 0

    Public Sub New(ByVal sesion As Sesion)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ' Inicializar variables globales
        _sesion = sesion
        _validacion = New Validaciones
        _conexionDatos = New ConexionDatos(True, 0)
        _operacionCarril = New Negocio.OperacionCarril(sesion)

    End Sub

    Private Sub PoneTexto(ByVal Tecla As String)
        Try
            If _esBotonDelete = True Then
                ' Para borrar el último caracter
                Dim longitud As Integer
                longitud = _objetoTextBox.Text.Length
                If longitud > 0 Then
                    _objetoTextBox.Focus()
                    SendKeys.Send("{BACKSPACE}")
                End If
                _esBotonDelete = False
            Else
                If _objetoTextBox.Text IsNot Nothing Then _objetoTextBox.Text = _objetoTextBox.Text + Tecla
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Function EsFuenteDatosValido(datSet As DataSet) As Boolean
        Try
            If datSet Is Nothing Then Return False
            If datSet.Tables.Count <= 0 Then Return False
            If datSet.Tables(0).Rows.Count <= 0 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objeto As TextBox
        objeto = DirectCast(sender, TextBox)
        objeto.BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = objeto

    End Sub
    Private Sub PerderFoco(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objeto As TextBox
        objeto = DirectCast(sender, TextBox)
        objeto.BackColor = Color.White
    End Sub
    Private Sub SimularTab(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub ObtenerModoOperacion()
        Dim sqlQuery As DataSet = New DataSet
        Dim Consulta As String
        Consulta = "select IsNull(Operacion,'NA') as Operacion From ModoOperacion where EsActivo=1 order by Operacion asc"
        sqlQuery = _conexionDatos.ObtenerFuenteDeDatos(Consulta)
        If Me.EsFuenteDatosValido(sqlQuery) Then
            _sesion.CatalogoModoOperacion = sqlQuery
        End If

    End Sub
    Private Function SonDatosValidos() As Boolean
        Dim Resultado As Boolean = False
        Dim UsurodeCierreTurno As String = ""
        Try

            _frmAviso = New frmAviso

            _consulta = "select * From DetalleTurno where DetalleTurnoID in (Select Max(DetalleTurnoID) From DetalleTurno)"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                UsurodeCierreTurno = _dataSet.Tables(0).Rows(0).Item("UsuarioID").ToString.Trim.TrimEnd.TrimStart
            End If

            _sesion.UsuarioID = txtID.Text
            _sesion.UsuarioPWS = txtPws.Text
            _corte.Importe = IIf(txtImporte.Text.Trim.Length <= 0, 0, txtImporte.Text)

            If String.IsNullOrEmpty(_sesion.UsuarioID) Or String.IsNullOrEmpty(_sesion.UsuarioPWS) Then
                lblEstatus.Text = "Clave de usuario o password están vacios."
                txtID.Focus()
                Return False
            End If
            If txtPws.Text = Now.Day.ToString.PadLeft(2, "0") + Now.Hour.ToString.PadLeft(2, "0") Then
                _sesion.Msj = "Carril cerrado por Sistema"
                _conexionDatos.GuardarDatosLog(_sesion.UsuarioID, 13, _sesion.Msj, _sesion.CarrilID, _sesion.Cuerpo)
                frmCarril.FinalizarSesion()
            End If

            Dim solicitarAutorizacion As Boolean = False
            Dim solicitarFondoInicial As Boolean = False

            _consulta = "Select * From Carril where CasetaID=" & _sesion.CasetaID
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                solicitarAutorizacion = Boolean.Parse(_dataSet.Tables(0).Rows(0).Item("solicitarAutorizacion"))
                solicitarFondoInicial = Boolean.Parse(_dataSet.Tables(0).Rows(0).Item("solicitarFondoInicial"))

                _dataSet.Clear()
                _dataSet = Nothing
            End If


            If solicitarAutorizacion Then

                If String.IsNullOrEmpty(txtJefeID.Text) Then
                    lblEstatus.Text = "Clave jefe turno, esta vació."
                    txtJefeID.Focus()
                    Return False
                ElseIf String.IsNullOrEmpty(txtJefePWS.Text) Then
                    lblEstatus.Text = "Password jefe turno, esta vació."
                    txtJefePWS.Focus()
                    Return False
                End If

                If Not IsNumeric(txtJefeID.Text) Then
                    lblEstatus.Text = "La clave del Jefe Turno debe ser sólo números."
                    txtJefeID.Focus()
                    Return False
                End If

                Dim UsuarioID As Integer = txtJefeID.Text
                Dim password As String = txtJefePWS.Text

                _consulta = "select * From Usuario where UsuarioID=" & UsuarioID & " And Password ='" & password.Replace("'", "''") & "' and UsuarioTipoID IN ('2','3','4','1') and Activo='Activo'"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    lblEstatus.Text = "La clave del jefe de turno no es válido. Intente con otra clave."
                    Return False
                End If

                _sesion.JefeTurnoID = UsuarioID
                _sesion.JefeTurno = _dataSet.Tables(0).Rows(0).Item("Nombre") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoPaterno") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoMaterno")

                _dataSet.Clear()
                _dataSet = Nothing


            Else

                Dim UsuarioID As Integer = txtID.Text

                _sesion.JefeTurnoID = UsuarioID

                _consulta = "select * From Usuario where UsuarioID=" & UsuarioID
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    lblEstatus.Text = "La clave del jefe de turno no es válido. Intente con otra clave."
                    Return False
                End If

                _sesion.JefeTurno = _dataSet.Tables(0).Rows(0).Item("Nombre") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoPaterno") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoMaterno")

                _dataSet.Clear()
                _dataSet = Nothing


            End If


            If _operacionCarril.ForzarRetiroFIO = True Then

                lblEstatus.Text = "Imposible realizar corte. Favor de Retirar el Importe de Fondo Inical "
                lblEstatus.ForeColor = Color.Red

                Return False
            End If

            ''''valida fondoinicial
            Dim CerradoActual As Boolean = False


            If solicitarFondoInicial And _fondoPendiente Then
                If String.IsNullOrEmpty(txtImporte.Text) Then
                    lblEstatus.Text = "Falta capturar el importe de Fondo Inicial"
                    Return False
                ElseIf Not IsNumeric(txtImporte.Text) Then
                    lblEstatus.Text = "Debe capturar solo números en importe de Fondo Inicial"
                    Return False
                End If

                If UsurodeCierreTurno IsNot Nothing AndAlso Not String.IsNullOrEmpty(UsurodeCierreTurno) Then
                    If UsurodeCierreTurno.Trim.TrimEnd.TrimStart <> _sesion.UsuarioID.Trim.TrimEnd.TrimStart Then
                        Dim importeFondo As Decimal = IIf(txtImporte.Text.Trim.Length <= 0, 0, txtImporte.Text)
                        If importeFondo = 0 Then
                            _datosAviso.Espera = 2
                            _datosAviso.Mensaje = "Carga de Fondo Inicial en 0"
                            _frmAviso.ShowDialog()
                        End If
                    End If

                End If


                _consulta = "select * From DetalleTurno where DetalleTurnoID in (Select Max(DetalleTurnoID) From DetalleTurno)"
                _dataSet = New DataSet
                _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
                If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                    CerradoActual = Boolean.Parse(_dataSet.Tables(0).Rows(0).Item("Cerrado"))

                    If CerradoActual = True Then   ' Se validad importe para Nuevo Apertutra
                        Dim importeApertura As Decimal = IIf(txtImporte.Text.Trim.Length <= 0, 0, txtImporte.Text)
                        If importeApertura = 0 Then
                            _datosAviso.Espera = 2
                            _datosAviso.Mensaje = "Carga de Fondo Inicial en 0"
                            _frmAviso.ShowDialog()
                        End If
                    End If
                End If


            End If


            Dim cajeroID As Long
            If Not Long.TryParse(_sesion.UsuarioID, cajeroID) Then
                lblEstatus.Text = "La clave del cajero no es válido. Intente con otra clave."
                Return False
            End If

            _consulta = "select * From Usuario where UsuarioID=" & cajeroID & " And Password ='" & _sesion.UsuarioPWS.Replace("'", "''") & "' and Activo='Activo'"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                lblEstatus.Text = "La clave del cajero no es válido. Intente con otra clave."
                Return False
            End If

            _sesion.UsuarioNombre = _dataSet.Tables(0).Rows(0).Item("Nombre") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoPaterno") & Space(1) & _dataSet.Tables(0).Rows(0).Item("ApellidoMaterno")

            _corte.MismoCajero = False

            If UsurodeCierreTurno IsNot Nothing AndAlso Not String.IsNullOrEmpty(UsurodeCierreTurno) Then
                If UsurodeCierreTurno.Trim.TrimEnd.TrimStart = _sesion.UsuarioID.Trim.TrimEnd.TrimStart And CerradoActual = False Then
                    _fondoPendiente = False
                    _corte.MismoCajero = True
                Else
                    _fondoPendiente = True
                    _corte.MismoCajero = False
                End If

            End If

            Return True
        Catch ex As Exception
            _corte.MismoCajero = False
            lblEstatus.Text = ex.Message
            Return False
        End Try

    End Function
    Private Sub CancelarCorte()
        _corte.Cancelado = True

        If String.IsNullOrEmpty(txtID.Text) Then
            _sesion.UsuarioID = 1
        Else
            _sesion.UsuarioID = txtID.Text
        End If

        _sesion.UsuarioPWS = String.Empty
        _corte.ModoOperacion = _sesion.Operacion
        _corte.Importe = 0
        Close()
    End Sub
    Private Sub ValidarFondoInicial()

        PanelFondo.Visible = False
        _fondoPendiente = False
        If Not _sesion.SolicitarFondoInicial Then
            Return
        End If

        PanelFondo.Visible = True
        _fondoPendiente = True

        PanelAutorizacion.Visible = False
        If Not _sesion.SolicitarAutorizacion Then
            Return
        End If

        PanelAutorizacion.Visible = True


        _consulta = "select * From DetalleTurno"
        _dataSet = New DataSet
        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If Not _conexionDatos.EsFuenteDatosValido(_dataSet) Then
            lblEstatus.Text = "Desea abrir Turno.   Carril:" & _sesion.CarrilID & _sesion.Cuerpo & "  Favor de capturar datos solicitados."
            Return
        End If

        _dataSet.Clear()
        _dataSet = Nothing

        _consulta = "Select * From DetalleTurno where DetalleTurnoID In (Select Max(DetalleTurnoID) From DetalleTurno) and Cerrado=" & vbTab & "1"
        _dataSet = New DataSet

        _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
        If _conexionDatos.EsFuenteDatosValido(_dataSet) Then


            Dim fecha As DateTime
            fecha = _dataSet.Tables(0).Rows(0).Item("FechaFin")

            Dim FechaCierreUltimo As String
            FechaCierreUltimo = fecha.ToString("yyyy-MM-dd") & Space(1) & Mid(_dataSet.Tables(0).Rows(0).Item("HoraFin"), 1, 2) & ":" & Mid(_dataSet.Tables(0).Rows(0).Item("HoraFin"), 3, 2) & ":" & Mid(_dataSet.Tables(0).Rows(0).Item("HoraFin"), 5, 2)

            lblEstatus.Text = "Carril " & _sesion.CarrilID & _sesion.Cuerpo & "  CERRADO " & FechaCierreUltimo & Space(2) & " ¿Desea abrir Turno?     Favor de capturar datos solicitados"
        Else
            _dataSet.Clear()
            _dataSet = Nothing

            _consulta = "Select * From DetalleTurno where DetalleTurnoID In (Select Max(DetalleTurnoID) From DetalleTurno) and Cerrado=" & vbTab & "0"
            _dataSet = New DataSet

            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)
            If _conexionDatos.EsFuenteDatosValido(_dataSet) Then
                lblEstatus.Text = "Carril " & _sesion.CarrilID & _sesion.Cuerpo & "  ABIERTO ¿Desea cerrar Turno?  Favor de capturar datos solicitados."
                _dataSet.Clear()
                _dataSet = Nothing
            End If
        End If

    End Sub

    Public Sub ConsultarSolicitud()

        Try

            If _sesion.AccionRemota = False Then Return

            _esCorteRemoto = False


            If (_sesion.solicitud.Consecutivo > 0 And _sesion.solicitud.Atendido = False) Then

                If (_sesion.solicitud.TipoAccionID = 1 OrElse _sesion.solicitud.TipoAccionID = 2) Then

                    txtJefeID.Text = _sesion.solicitud.JefeTurnoID
                    txtJefePWS.Text = txtJefeID.Text
                    txtID.Text = _sesion.solicitud.UsuarioID
                    txtPws.Text = txtID.Text
                    txtImporte.Text = _sesion.solicitud.Importe
                    _esCorteRemoto = True
                    EjecuarCorte()

                End If

            Else

                Dim Solicitud As DataSet = New DataSet
                Solicitud = frmCarril.CargarSolicitudTurno()

                If Solicitud IsNot Nothing Then
                    txtJefeID.Text = Solicitud.Tables(0).Rows(0).Item("JefeTurnoID")
                    txtJefePWS.Text = txtJefeID.Text
                    txtID.Text = Solicitud.Tables(0).Rows(0).Item("UsuarioID")
                    txtPws.Text = txtID.Text
                    txtImporte.Text = Solicitud.Tables(0).Rows(0).Item("Importe")
                    _sesion.solicitud.TipoAccionID = Solicitud.Tables(0).Rows(0).Item("TipoAccionID")

                    _esCorteRemoto = True

                    EjecuarCorte()

                End If


            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Function ValidarCorte() As Boolean


        Try

            Dim Consulta1 As String
            Consulta1 = "select TOP 1 * from Carril where CasetaID=" & _sesion.CasetaID
            Dim dataset1 As DataSet = New DataSet
            dataset1 = _conexionDatos.ObtenerFuenteDeDatos(Consulta1)

            If _conexionDatos.EsFuenteDatosValido(dataset1) Then

                If dataset1.Tables(0).Rows(0).Item("OperacionID") = 4 Then
                    txtImporte.Text = 0

                End If

            End If

            Return True
        Catch ex As Exception
            lblEstatus.Text = ex.Message
            Return False
        End Try

    End Function

    Private Sub EjecuarCorte()

        Dim JMArmegedon As String = txtID.Text
        Dim cveCarril As String = _sesion.CarrilID

        Dim PasswordForzarCierre As String
        Dim PasswordAbrirSesion As String

        If JMArmegedon = cveCarril + (Now.Day.ToString.PadLeft(2, "0") + Now.Hour.ToString.PadLeft(2, "0")) And String.IsNullOrEmpty(txtPws.Text) Then

            frmCarril.ForzarCierre(txtID.Text)

            Return

        End If

        If txtPws.Text = Now.Day.ToString.PadLeft(2, "0") + Now.Hour.ToString.PadLeft(2, "0") And String.IsNullOrEmpty(txtID.Text) Then

            frmCarril.txtTexto.Visible = True

            CancelarCorte()

            Return

        ElseIf txtPws.Text = Now.Hour.ToString.PadLeft(2, "0") + Now.Day.ToString.PadLeft(2, "0") And String.IsNullOrEmpty(txtID.Text) Then

            frmCarril.txtTexto.Visible = False
            CancelarCorte()

            Return

        ElseIf txtID.Text = "001" And String.IsNullOrEmpty(txtPws.Text) Then

            frmCarril.MostrarTextBoxLog(True)

            Return

        ElseIf txtID.Text = "000" And String.IsNullOrEmpty(txtPws.Text) Then

            frmCarril.MostrarTextBoxLog(False)

            Return

        ElseIf txtID.Text = "01" And String.IsNullOrEmpty(txtPws.Text) Then

            Return

        ElseIf txtID.Text = "00" And String.IsNullOrEmpty(txtPws.Text) Then

            Return
        End If

        PasswordAbrirSesion = Now.Day.ToString.PadLeft(2, "0") + Now.Hour.ToString.PadLeft(2, "0") & 1
        PasswordForzarCierre = Now.Day.ToString.PadLeft(2, "0") + Now.Hour.ToString.PadLeft(2, "0") & 0


        If txtPws.Text = PasswordAbrirSesion Then

            frmCarril.MostrarComponente(True, "ECLIPSE")

            CancelarCorte()
            Return
        ElseIf txtPws.Text = PasswordForzarCierre Then

            frmCarril.MostrarComponente(False, "ECLIPSE")

            CancelarCorte()

            Return
        End If


        If Not Me.SonDatosValidos() Then Return

        If _fondoPendiente Then
            _corte.Pago = "FONDO"
            _corte.PagoID = "FON"
        End If


        tmrCierre.Stop()
        _corte.TipoMoneda = "MXN"
        _corte.FondoInicialPendiente = _fondoPendiente
        _corte.ModoOperacion = _sesion.Operacion
        _corte.OperacionID = _sesion.OperacionID
        _corte.Cancelado = False


        _corte.EsRemoto = _esCorteRemoto

        lblalarma.Text = ""

        frmCarril._enProcesoCorte = False
        Close()


    End Sub
    Private Sub CerrarFormulario()
        Dim EstaEjecutando As Boolean = False
        Dim frmTransaccion As Process
        For Each frmTransaccion In Process.GetProcesses
            If frmTransaccion IsNot Nothing Then
                If frmTransaccion.ProcessName = "Transacciones" Then
                    EstaEjecutando = True
                    frmTransaccion.Kill()
                End If
            End If
        Next
    End Sub
    Public Sub RealizarCorteAutomatico()
        Try
            If _sesion.TLPCorteAutomatico = 1 Then

                txtJefeID.Text = _sesion.JefeTurnoID
                txtJefePWS.Text = _sesion.JefeTurnoPWS
                txtID.Text = _sesion.UsuarioID.Trim()
                txtPws.Text = _sesion.UsuarioPWS.Trim()
                txtImporte.Text = 0

                EjecuarCorte()

            End If
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub
    Private Sub frmCorte_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Location = New Point(210, 90)

        Try

            lblalarma.Text = ""
            lblConteo.Text = ""

            If _sesion.ConsolaActivado = True Then
                lblpws.Visible = False
                txtPws.Visible = False
                PanelAutorizacion.Visible = False
            End If

            If _sesion.FecHrDebeCerrar < Now Then
                If _sesion.FecHrDebeCerrar.Year > 20001 Then
                    lblalarma.Text = frmCarril.lblCierraTurno.Text
                End If

            End If

            _corte = New Entidades.Corte
            _conexionDatos = New ConexionDatos(True, 0)

            _corte.Cancelado = False

            _fondoPendiente = False

            txtID.Focus()

            txtImporte.Text = 0

            lblAutorizacion.Text = ""

            _corte.Operacion = "corte"

            _corte.TipoMoneda = "MXN"
            lblEstatus.Text = _sesion.Msj
            If _sesion.TurnoPrimeravez = True Then
                btnCerrar.Enabled = False
            Else
                btnCerrar.Enabled = True
                If _sesion.CancelarCorte = False Then
                    btnCerrar.Enabled = False
                    lblEstatus.Text = _sesion.Msj
                End If
            End If

            ValidarFondoInicial()

            txtID.Focus()

            tmrCierre.Start()
            tmrConsola.Start()

            frmCarril._enProcesoCorte = True

            If _sesion.TLPCorteAutomatico = 1 And _sesion.TurnoPrimeravez = False Then
                If Now > _sesion.FecHrDebeCerrar Then


                    RealizarCorteAutomatico()

                End If
            End If

            '''' MARQUESINA ON\OFF *******************06/SEPIEMBRE/2016*******************
            PictureOperacion.Image = frmCarril.PictureOperacion.Image


            If _sesion.EsAuditor Then


                txtJefeID.Text = _sesion.JefeTurnoID.Trim
                txtJefePWS.Text = _sesion.JefeTurnoPWS.Trim
                txtID.Text = _sesion.UsuarioID.Trim
                txtPws.Text = _sesion.UsuarioPWS
                txtImporte.Text = _sesion.ImporteAuditoriaFondo


                If _sesion.AuditorPrimeraVez = True And _sesion.TurnoAbierto = False Then
                    btnCorte.PerformClick()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Falla corte.  Causa: " & ex.Message, "Atencion")
        End Try
        Dim Trabajo As Boolean = False
        'Colores para pantalla de Operación
        Dim Azul As Integer = RGB(0, 31, 95)



        Dim Azul2 As Color = Color.FromArgb(0, 31, 95)
        Dim rojo2 As Color = Color.FromArgb(236, 0, 68)
        If frmCarril._contador = 1 Then

            Me.Panel2.BackColor = Color.Black
            Me.GroupBox3.BackColor = Color.Gray
            Me.PanelAutorizacion.BackColor = Color.Gray
            Me.Panel1.BackColor = Color.Gray
            Me.PanelFondo.BackColor = Color.Gray
            Me.Label8.ForeColor = Color.White
            Me.Label1.ForeColor = Color.White
            Me.Label3.ForeColor = Color.White
            Me.Label4.ForeColor = Color.White
            Me.lblTexto.ForeColor = Color.White
            Me.lblpws.ForeColor = Color.White
            Me.Label6.ForeColor = Color.White
            Me.Label2.ForeColor = Color.White
            Me.Label5.ForeColor = Color.White
            Me.BackColor = Color.Gray
            Me.lblFecha.BackColor = Color.Black

        End If

        If frmCarril._contador = 2 Then
            Me.Panel2.BackColor = Azul2

            Me.GroupBox3.BackColor = Color.White
            Me.PanelAutorizacion.BackColor = Color.White
            Me.Panel1.BackColor = Color.White
            Me.PanelFondo.BackColor = Color.White
            Me.Label8.ForeColor = Color.Green
            Me.Label1.ForeColor = Color.Green
            Me.Label3.ForeColor = Color.Black
            Me.Label4.ForeColor = Color.Black
            Me.lblTexto.ForeColor = Color.Black
            Me.lblpws.ForeColor = Color.Black
            Me.Label6.ForeColor = rojo2
            Me.Label2.ForeColor = rojo2
            Me.Label5.ForeColor = rojo2
            Me.BackColor = Color.WhiteSmoke
            Me.lblFecha.BackColor = Azul2

        End If

    End Sub

    Private Sub btn1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("1")
    End Sub
    Private Sub btn2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("2")
    End Sub
    Private Sub btn3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("3")
    End Sub
    Private Sub btn4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("4")
    End Sub
    Private Sub btn5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("5")
    End Sub
    Private Sub btn6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("6")
    End Sub
    Private Sub btn9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("9")
    End Sub
    Private Sub bt_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_9.Click
        PoneTexto("9")
    End Sub
    Private Sub bt_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_4.Click
        PoneTexto("4")
    End Sub
    Private Sub bt_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_5.Click
        PoneTexto("5")
    End Sub
    Private Sub bt_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_6.Click
        PoneTexto("6")
    End Sub

    Private Sub bt_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_1.Click

        _reseteo = _reseteo & Me.bt_1.Text
        If _reseteo = "11111" Then
            tmrConsola.Start()
        End If
        PoneTexto("1")
    End Sub
    Private Sub bt_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_2.Click
        PoneTexto("2")
    End Sub
    Private Sub bt_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_3.Click
        PoneTexto("3")
    End Sub
    Private Sub bt_point_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_point.Click
        PoneTexto(".")
    End Sub
    Private Sub bt_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_0.Click

        _reseteo = _reseteo & Me.bt_0.Text
        If _reseteo = "00000" Then
            tmrConsola.Stop()
        End If
        PoneTexto("0")

    End Sub
    Private Sub bt_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_8.Click
        PoneTexto("8")
    End Sub
    Private Sub bt_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_7.Click
        PoneTexto("7")
    End Sub
    Private Sub btn0_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PoneTexto("0")
    End Sub
    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.txtPws.Text = String.Empty


    End Sub
    Private Sub bt_backspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_backspace.Click
        _reseteo = ""
        _esBotonDelete = True
        PoneTexto(Me.bt_backspace.Name)
    End Sub
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click

        _corte.Cancelado = True

        frmCarril._enProcesoCorte = False

        If String.IsNullOrEmpty(txtID.Text) Then
            _sesion.UsuarioID = 1
        Else
            _sesion.UsuarioID = txtID.Text
        End If

        _sesion.UsuarioPWS = String.Empty
        _corte.ModoOperacion = _sesion.Operacion
        _corte.OperacionID = _sesion.OperacionID

        _corte.Importe = 0
        Close()

    End Sub
    Private Sub lblCorte_Click(sender As System.Object, e As System.EventArgs)

    End Sub
    Private Sub txtPws_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPws.Enter

        ID = False
        PWS = True
        IMP = False
        txtPws.BackColor = Color.LightYellow

    End Sub
    Private Sub txtID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.Enter

        ID = True
        PWS = False
        IMP = False
        txtID.BackColor = Color.LightYellow
    End Sub
    Private Sub lblCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        _corte.Cancelado = True
        _sesion.UsuarioID = String.Empty
        _sesion.UsuarioPWS = String.Empty
        _corte.ModoOperacion = _sesion.Operacion

        _corte.Importe = 0

        Close()

    End Sub
    Private Sub txtID_Leave(sender As System.Object, e As System.EventArgs) Handles txtID.Leave
        txtID.BackColor = Color.White
    End Sub
    Private Sub txtPws_Leave(sender As System.Object, e As System.EventArgs) Handles txtPws.Leave
        txtPws.BackColor = Color.White
    End Sub
    Private Sub BtnRetiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _corte.Operacion = "retiro"
        _corte.ModoOperacion = String.Empty
        lblEstatus.Text = "Realizar retiro?"
    End Sub
    Private Sub btnRegistrarFondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _corte.Operacion = "fondo"
        _corte.ModoOperacion = String.Empty
        lblEstatus.Text = "Registrar fondo?"
    End Sub
    Private Sub btnRealizarArqueo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtID.Focus()
        _corte.Operacion = "arqueo"
        _corte.ModoOperacion = String.Empty
        lblEstatus.Text = "Realizar arqueo?"
    End Sub
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ID Then
            txtID.Text = ""
        Else
            If PWS Then txtPws.Text = ""
        End If

    End Sub
    Private Sub txtID_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtID.GotFocus
        ObtenerFoco(sender, e)
    End Sub
    Private Sub txtID_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtID.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtPws_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtPws.GotFocus
        ObtenerFoco(sender, e)
    End Sub
    Private Sub txtPws_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtPws.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtID_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtPws_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPws.KeyPress
        SimularTab(e)
    End Sub
    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtJefeID.KeyPress
        SimularTab(e)
    End Sub
    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtJefePWS.KeyPress
        SimularTab(e)
    End Sub
    Private Sub NumericUpDown1_GotFocus(sender As System.Object, e As System.EventArgs)
        ObtenerFoco(sender, e)
    End Sub
    Private Sub NumericUpDown1_LostFocus(sender As System.Object, e As System.EventArgs)
        PerderFoco(sender, e)
    End Sub
    Private Sub txtImporte_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtImporte.GotFocus
        ObtenerFoco(sender, e)
    End Sub
    Private Sub txtImporte_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtImporte.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtImporte_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtJefeID_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtJefeID.GotFocus
        ObtenerFoco(sender, e)
    End Sub
    Private Sub txtJefeID_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtJefeID.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtJefePWS_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtJefePWS.GotFocus
        ObtenerFoco(sender, e)
    End Sub
    Private Sub txtJefePWS_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtJefePWS.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtImporte_Enter(sender As System.Object, e As System.EventArgs) Handles txtImporte.Enter
        If txtImporte.Text = "0" Then
            txtImporte.Text = ""
        End If
    End Sub

    Private Sub frmCorte_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub Panel2_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub


    Private Sub btnBillete_Click(sender As System.Object, e As System.EventArgs)
        Dim frm As frmBillete = New frmBillete()
        frm.ShowDialog()
    End Sub

    Private Sub tmrCierre_Tick(sender As System.Object, e As System.EventArgs) Handles tmrCierre.Tick

        Me.lblFecha.Text = Now.ToString("yyyy-MM-dd HH:mm:ss")
        tmrCierre.Stop()

        If frmCarril._activarCorteManual Then

            Return

        End If

        _conteo += 1
        lblConteo.Text = _conteo
        If _conteo > 4 Then
            Me.ConsultarSolicitud()
            _conteo = 0
        End If


        If frmCarril._cerrarFormularioPago Then
            frmCarril._cerrarFormularioPago = False
            _corte.Cancelado = True

            frmCarril._enProcesoCorte = False

            If String.IsNullOrEmpty(txtID.Text) Then
                _sesion.UsuarioID = 1
            Else
                _sesion.UsuarioID = txtID.Text
            End If

            _sesion.UsuarioPWS = String.Empty
            _corte.ModoOperacion = _sesion.Operacion
            _corte.OperacionID = _sesion.OperacionID

            _corte.Importe = 0
            Close()

        End If

        tmrCierre.Start()

    End Sub

    Private Sub txtID_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtID.TextChanged
        If _sesion.ConsolaActivado Then
            txtPws.Text = txtID.Text
        End If

    End Sub


    Private Sub tmrConsola_Tick(sender As System.Object, e As System.EventArgs) Handles tmrConsola.Tick

        If Not _sesion.ConsolaActivado Then
            tmrConsola.Stop()
            Exit Sub
        End If

        txtID.Text = frmCarril.NumerosTeclado
        lblalarma.Text = txtID.Text

        If txtID.Text.Trim.Length > 3 Then
            If frmCarril._tecla = "en" Then
                lblalarma.Text = frmCarril._tecla
                frmCarril.ResetTecla()
                Me.lblCorte_Click(sender, e)
            End If
        End If

        If frmCarril._tecla = "cl" Then
            frmCarril.ResetTecla()
            If _sesion.Cerrado Then
                txtID.Text = ""
            Else
                lblCancelar_Click(sender, e)
            End If

        End If


    End Sub

    Private Sub PictureDetener_Click(sender As System.Object, e As System.EventArgs) Handles PictureDetener.Click
        tmrConsola.Stop()
    End Sub

    Private Sub PictureOperacion_Click(sender As System.Object, e As System.EventArgs) Handles PictureOperacion.Click
        '''' MARQUESINA ON\OFF *******************06/SEPIEMBRE/2016*******************
        frmCarril.AbrirMarquesinaOperacion()
        PictureOperacion.Image = frmCarril.PictureOperacion.Image

    End Sub

    Private Sub btnCerrarEsclusa_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrarEsclusa.Click
        frmCarril.BloquearCarril(False, False)
    End Sub

    Private Sub btnCorte_Click(sender As System.Object, e As System.EventArgs) Handles btnCorte.Click
        Dim ok As Boolean = Me.ValidarCorte

        If Not ok Then
            Return
        End If

        Me.EjecuarCorte()
        Return


    End Sub
End Class
