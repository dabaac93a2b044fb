Imports Negocio
Imports Negocio.Entidades

''' <summary>
''' Shift supervisor authorisation for a lane operation. After it closes, _lista holds status ID
''' (1), status text ("OK"), name, user ID, password and profile type of the supervisor, or
''' Nothing when the operator cancelled.
''' </summary>
Public Class frmLogin

    ''' <summary>
    ''' Profiles that may authorise, the same ones frmCorte accepts as shift supervisor. Profile 5
    ''' is the cashier.
    ''' </summary>
    Private Shared ReadOnly _perfilesAutorizados As Integer() = {1, 2, 3, 4}

    Private _mensaje As String
    Private _conexionDatos As ConexionDatos
    Public _lista As ArrayList = Nothing

    ''' <summary>
    ''' mensaje is the reason shown above the fields, e.g. a forced withdrawal. The lane's session
    ''' is passed by the caller; the check itself needs only the Usuario table.
    ''' </summary>
    Public Sub New(ByVal sesion As Sesion, ByVal mensaje As String)
        InitializeComponent()
        _mensaje = mensaje
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _conexionDatos = New ConexionDatos(True, 0)
        lblMensaje.Text = _mensaje
        lblEstatus.Text = String.Empty
        txtUsuario.Focus()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Try
            Dim usuarioID As Long
            If Not Long.TryParse(txtUsuario.Text.Trim, usuarioID) Then
                lblEstatus.Text = "La clave del Jefe de Turno debe ser sólo números."
                txtUsuario.Focus()
                Exit Sub
            End If
            If txtPassword.Text.Length = 0 Then
                lblEstatus.Text = "Password jefe turno, está vacío."
                txtPassword.Focus()
                Exit Sub
            End If

            ' The row is read by its numeric key only; the typed password never goes into the SQL
            ' text and is compared here, ignoring case and surrounding spaces as the database's
            ' comparison in frmCorte does.
            Dim fuenteDatos As DataSet = _conexionDatos.ObtenerFuenteDeDatos("Select * From Usuario where UsuarioID=" & usuarioID)
            If Not _conexionDatos.EsFuenteDatosValido(fuenteDatos) Then
                lblEstatus.Text = "La clave del jefe de turno no es válida. Intente con otra clave."
                Exit Sub
            End If
            Dim fila As DataRow = fuenteDatos.Tables(0).Rows(0)
            Dim password As String = fila("Password").ToString.Trim
            Dim perfil As Integer = CInt(fila("UsuarioTipoID"))

            If Not String.Equals(password, txtPassword.Text.Trim, StringComparison.OrdinalIgnoreCase) _
                OrElse Not String.Equals(fila("Activo").ToString.Trim, "Activo", StringComparison.OrdinalIgnoreCase) _
                OrElse Array.IndexOf(_perfilesAutorizados, perfil) < 0 Then
                lblEstatus.Text = "La clave del jefe de turno no es válida. Intente con otra clave."
                txtPassword.Text = String.Empty
                Exit Sub
            End If

            Dim nombre As String = fila("Nombre").ToString.Trim & Space(1) & fila("ApellidoPaterno").ToString.Trim & Space(1) & fila("ApellidoMaterno").ToString.Trim
            _lista = New ArrayList From {1, "OK", nombre, usuarioID.ToString, password, perfil}
            Close()
        Catch ex As Exception
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _lista = Nothing
        Close()
    End Sub

End Class
