Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Peaje

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The lane screen as the program builds it, started behind the licence check: the test shows
''' frmCarril without its Load handler (which begins with the licence) and then runs the steps
''' that Load runs after it. Modal dialogs the lane opens are answered by the test's own handlers
''' or closed, and every notice is recorded in Avisos.
''' </summary>
Friend NotInheritable Class Carril
    Implements IDisposable

    Private Const Miembros As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public ReadOnly Forma As frmCarril
    ''' <summary>Text of every dialog the lane opened (notices, message boxes), in order.</summary>
    Public ReadOnly Avisos As New List(Of String)
    Private ReadOnly _respuestas As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly _atendidos As New HashSet(Of Form)
    Private WithEvents _reloj As New Timer With {.Interval = 30}

    Shared Sub New()
        Dim carpeta = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim raiz = GetType(Carril).Assembly.GetCustomAttributes(Of AssemblyMetadataAttribute)().First(Function(a) a.Key = "Raiz").Value
        Dim preparar = Path.Combine(raiz, "src", "Datos", "preparar.sh")
        Using p = Process.Start(New ProcessStartInfo("bash", """" & preparar & """ """ & carpeta & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Environment.CurrentDirectory = carpeta
        ' The culture the program sets at its start (My Project/ApplicationEvents.vb).
        Dim cultura = CType(Globalization.CultureInfo.CurrentCulture.Clone(), Globalization.CultureInfo)
        cultura.NumberFormat.CurrencySymbol = "$"
        Globalization.CultureInfo.DefaultThreadCurrentCulture = cultura
        Threading.Thread.CurrentThread.CurrentCulture = cultura
    End Sub

    ''' <summary>A lane screen that is not started: only its dialogs are answered.</summary>
    Public Sub New(forma As frmCarril)
        _reloj.Start()
        Me.Forma = forma
    End Sub

    ''' <summary>Answers the shift dialog with the seed's cashier 1001/1234 and supervisor 2001/4321.</summary>
    Public Shared Sub AbrirTurno(corte As Form)
        Dim dialogo = DirectCast(corte, frmCorte)
        dialogo.txtID.Text = "1001"
        dialogo.txtPws.Text = "1234"
        dialogo.txtJefeID.Text = "2001"
        dialogo.txtJefePWS.Text = "4321"
        dialogo.btnCorte.PerformClick()
    End Sub

    ''' <summary>Answers the supervisor's authorisation (frmLogin) with the seed's supervisor 2001/4321.</summary>
    Public Shared Sub AutorizarJefe(login As Form)
        Dim dialogo = DirectCast(login, frmLogin)
        dialogo.txtUsuario.Text = "2001"
        dialogo.txtPassword.Text = "4321"
        dialogo.btnAceptar.PerformClick()
    End Sub

    ''' <summary>Runs SQL straight on the lane's database (setting up or reading back a case).</summary>
    Public Shared Function Ejecutar(sql As String) As DataTable
        Dim conexion As New Negocio.ConexionDatos(True, 0)
        Dim datos = conexion.ObtenerFuenteDeDatos(sql)
        Return If(datos IsNot Nothing AndAlso datos.Tables.Count > 0, datos.Tables(0), New DataTable)
    End Function

    ''' <summary>
    ''' Starts the lane with its last shift closed, so it asks for a cashier at once (frmCorte); the
    ''' seed's cashier and supervisor open the shift unless the test answers frmCorte itself.
    ''' </summary>
    Public Sub New(Optional conTurno As Boolean = True)
        Ejecutar("Update DetalleTurno Set Cerrado=1")
        TurnosLejosDelCierre()
        If conTurno Then AlAbrir("frmCorte", AddressOf AbrirTurno)
        _reloj.Start()
        Forma = New frmCarril()
        Mostrar()
        ' Load starts the relay board's listener before the licence check.
        Forma.tmrEscuchaTarjeta.Start()
        Iniciar()
        ' The shift's opening checks the payment terminal on a thread of its own (EsLoginValido),
        ' which logs the terminal's state and sets the notice text: it ends before the test goes on.
        Dim pinpad = TryCast(Campo("_pinpadHilo"), Threading.Thread)
        If pinpad IsNot Nothing Then EsperarHasta(Function() Not pinpad.IsAlive)
    End Sub

    ''' <summary>
    ''' What Load runs before the licence check: the lane becomes the program's default frmCarril, is
    ''' shown without its Load handler and loads its configuration.
    ''' </summary>
    Public Sub Mostrar()
        HacerPrincipal(Forma)
        GetType(Form).GetEvent("Load").RemoveEventHandler(Forma, [Delegate].CreateDelegate(GetType(EventHandler), Forma, "frmCarril_Load"))
        Forma.Show()
        Llamar("CargarConfiguracion")
    End Sub

    ''' <summary>What Load runs after the licence check: the lane's databases, its start and its payment buttons.</summary>
    Public Sub Iniciar()
        Fijar("_conexionDatos", New Negocio.ConexionDatos(True, 0))
        Fijar("_conexionTLP", New Negocio.ConexionDatos(True, 1))
        Fijar("_conexionResidente", New Negocio.ConexionDatos(True, 2))
        Llamar("inicializar")
        Llamar("CrearBotonesPago")
        Fijar("_cargado", True)
    End Sub

    ''' <summary>While a dialog of the given form type is open, the test's handler answers it.</summary>
    Public Sub AlAbrir(nombreForma As String, respuesta As Action(Of Form))
        _respuestas(nombreForma) = respuesta
    End Sub

    ''' <summary>
    ''' The lane opens no shift in its last minutes (Tolerancia): while a test runs, the three shifts
    ''' are moved so that now is two hours into the first one; Dispose puts the seed's back.
    ''' </summary>
    Private Shared Sub TurnosLejosDelCierre()
        Dim inicio = (Now.Hour + 22) Mod 24
        For turno = 0 To 2
            Dim desde = (inicio + 8 * turno) Mod 24
            Ejecutar("Update Turno Set HoraInicio='" & desde.ToString("00") & "0000', HoraFinal='" & ((desde + 7) Mod 24).ToString("00") & "5959' Where TurnoID=" & turno + 1)
        Next
    End Sub

    Private Shared Sub TurnosDeLaSemilla()
        Ejecutar("Update Turno Set HoraInicio='060000', HoraFinal='135959' Where TurnoID=1")
        Ejecutar("Update Turno Set HoraInicio='140000', HoraFinal='215959' Where TurnoID=2")
        Ejecutar("Update Turno Set HoraInicio='220000', HoraFinal='055959' Where TurnoID=3")
    End Sub

    ''' <summary>
    ''' Makes the lane the program's default frmCarril, as OnCreateMainForm does when the program
    ''' starts it, so that the forms which call frmCarril.X reach it.
    ''' </summary>
    Private Shared Sub HacerPrincipal(forma As frmCarril)
        Dim proyecto = GetType(frmCarril).Assembly.GetType("Peaje.My.MyProject")
        Dim formas = proyecto.GetProperty("Forms", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
        formas.GetType().GetField("m_frmCarril", Miembros).SetValue(formas, forma)
    End Sub

    Public Function Llamar(nombre As String, ParamArray argumentos() As Object) As Object
        Dim metodo = GetType(frmCarril).GetMethods(Miembros).First(Function(m) m.Name = nombre AndAlso m.GetParameters().Length = argumentos.Length)
        Try
            Return metodo.Invoke(Forma, argumentos)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function Campo(nombre As String) As Object
        Return ObtenerCampo(nombre).GetValue(Forma)
    End Function

    Public Sub Fijar(nombre As String, valor As Object)
        ObtenerCampo(nombre).SetValue(Forma, valor)
    End Sub

    Public Function Control(nombre As String) As Control
        Return DirectCast(Campo("_" & nombre), Control)
    End Function

    Private Shared Function ObtenerCampo(nombre As String) As FieldInfo
        Dim tipo As Type = GetType(frmCarril)
        Do
            Dim campo = tipo.GetField(nombre, Miembros Or BindingFlags.DeclaredOnly)
            If campo IsNot Nothing Then Return campo
            tipo = tipo.BaseType
        Loop While tipo IsNot Nothing
        Throw New MissingFieldException(nombre)
    End Function

    ''' <summary>Runs the message loop for a while, so timers and posted work run.</summary>
    Public Shared Sub Esperar(milisegundos As Integer)
        Dim fin = Now.AddMilliseconds(milisegundos)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Sub _reloj_Tick(sender As Object, e As EventArgs) Handles _reloj.Tick
        ' A dialog object shown again later (a default instance) is answered again.
        _atendidos.RemoveWhere(Function(f) Not f.Visible)
        For Each abierta As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If abierta Is Forma OrElse Not abierta.Visible OrElse Not abierta.Modal OrElse _atendidos.Contains(abierta) Then Continue For
            _atendidos.Add(abierta)
            Avisos.Add(abierta.GetType().Name & ": " & TextoDe(abierta))
            Dim respuesta As Action(Of Form) = Nothing
            If _respuestas.TryGetValue(abierta.GetType().Name, respuesta) Then
                ' Posted, not run inside the tick: Mono does not tick a timer again while its
                ' handler runs, and the answer may open further dialogs.
                abierta.BeginInvoke(New Action(Sub()
                                                       Try
                                                           respuesta(abierta)
                                                       Catch ex As Exception
                                                           Avisos.Add("Error: " & ex.ToString())
                                                           Cerrar(abierta)
                                                       End Try
                                                   End Sub))
            Else
                Cerrar(abierta)
            End If
        Next
    End Sub

    Private Shared Sub Cerrar(dialogo As Form)
        ' A dialog that refuses to close (frmVigencia) ends its modal loop when hidden.
        dialogo.Close()
        If dialogo.Visible Then dialogo.Hide()
    End Sub

    Private Shared Function TextoDe(forma As Form) As String
        Dim aviso = TryCast(forma, frmAviso)
        If aviso IsNot Nothing Then Return aviso.txtMensaje.Text
        ' Mono's MessageBox form draws its text itself and keeps it in a private field.
        Dim textos = forma.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(c) c.FieldType Is GetType(String) AndAlso c.DeclaringType Is forma.GetType()).Select(Function(c) CStr(c.GetValue(forma)))
        Return String.Join(" ", textos.Concat(forma.Controls.Cast(Of Control)().Select(Function(c) c.Text)).Where(Function(t) Not String.IsNullOrWhiteSpace(t)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _reloj.Stop()
        Forma.Hide()
        Forma.Dispose()
        HacerPrincipal(Nothing)
        TurnosDeLaSemilla()
    End Sub
End Class
