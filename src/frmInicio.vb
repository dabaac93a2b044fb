Option Compare Text

Imports Negocio
Imports Negocio.Entidades

Public Class frmInicio

    ''' <summary>
    ''' True after txtUsr gets focus and false after txtPws does. PoneTexto and btnX_Click use it to
    ''' decide which box the on-screen keypad writes to or clears.
    ''' </summary>
    Dim EnClave As Boolean

    Private _rutaAdministracion As String

    Private _sesion As Negocio.Entidades.Sesion

    ''' <summary>
    ''' Filled only by a login that passes every check, just before the form closes, so whoever
    ''' opened the form can read it afterwards. It holds seven entries: caseta, carril, cajero, that
    ''' cajero's stored password, the typed user ID, the typed password, and a trailing 0.
    ''' </summary>
    Public _lista As New ArrayList

    Private _conexion As ConexionDatos
    ''' <summary>
    ''' Set to True only after the login checks and all three Carril/Caseta updates succeed. Any
    ''' other way of leaving the form keeps False, so a caller can tell a completed login from an
    ''' abandoned one.
    ''' </summary>
    Public _procesar As Boolean = False

    Private Sub tmIniciar_Tick(sender As Object, e As EventArgs) Handles tmIniciar.Tick
        ' Called on each tmIniciar tick, so the label shows the long date and the current time and
        ' stays current while the form is open.
        lblFechaSistema.Text = Now.ToLongDateString & Space(2) & Now.ToString("HH:mm:ssss")
    End Sub

    Private Sub frmInicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtEstatus.Text = ""
        ' Created before anything else, because every loader and validator in the form queries
        ' through this connection.
        _conexion = New ConexionDatos(True, 0)
        ' Casetas must be bound first: the carril and cajero queries both filter on
        ' cboCaseta.SelectedValue. A result of 0 (no rows) or -1 (exception) skips them and leaves
        ' both combos empty.
        Dim Resultado As Integer = CargarCasetas()

        If Resultado > 0 Then
            CargarCarriles()
            CargarCajeros()
        End If

        ' Here the open-shift report is only displayed and does not block login. In btnEn_Click it
        ' is shown again, but only ValidarUsarioTurno can stop the login.
        Dim Valida As String = ObtenerEstatusTurno()
        If Valida <> "OK" Then
            txtValidación.Text = Valida
        End If

        ' The image comes from the application folder and is only made visible by the battery
        ' readout while the machine is charging.
        PictureBateria.Image = Image.FromFile(Application.StartupPath & "\1.GIF")
        ' The timers start last, so the clock and battery readouts begin only after the combos and
        ' shift status have loaded.
        tmIniciar.Start()
        tmrBateria.Start()

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
       Handles LinkLabel1.LinkClicked
        ' If the link cannot be opened, the exception is swallowed so the form stays usable.
        Try
            Process.Start("http://www.evvavel.example/evvavel/")
        Catch ex As Exception
        End Try
    End Sub



    Private Sub btnCorregir_Click(sender As Object, e As EventArgs)
        txtUsr.Text = ""
        txtPws.Text = ""
        txtUsr.Focus()
        txtUsr.BackColor = Color.Beige
    End Sub

    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        PoneTexto("1")
    End Sub

    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        PoneTexto("2")
    End Sub

    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        PoneTexto("3")
    End Sub

    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        PoneTexto("4")
    End Sub

    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        PoneTexto("5")
    End Sub

    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        PoneTexto("6")
    End Sub

    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        PoneTexto("7")
    End Sub

    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        PoneTexto("8")
    End Sub

    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click
        PoneTexto("9")
    End Sub

    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btn0.Click
        PoneTexto("0")
    End Sub

    Private Sub btnX_Click(sender As Object, e As EventArgs) Handles btnX.Click
        ' Clears only the box that currently receives keypad digits, following the same EnClave
        ' rule as PoneTexto.
        If EnClave Then
            txtUsr.Text = ""
        Else
            txtPws.Text = ""
        End If
    End Sub

    Private Sub btnEn_Click(sender As Object, e As EventArgs) Handles btnEn.Click
        Try
            txtEstatus.Text = String.Empty
            Dim esAdmin As Boolean
            esAdmin = True

            Dim Condicion As String

            Condicion = txtUsr.Text

            ' The typed user ID is compared with the four-digit year, two-digit day of month,
            ' two-digit hour and a final "1", a nine-character string. On a match the whole
            ' application ends at once, before any validation runs.
            If Condicion = Now.Year.ToString.PadLeft(4, "0") & Now.Date.Day.ToString.PadLeft(2, "0") & Now.Hour.ToString.PadLeft(2, "0") & 1 Then
                End

            End If


            ' The checks run in a fixed order: empty user, empty password, non-digit user,
            ' non-digit password. Only the first failure is reported, and its message goes to
            ' txtEstatus.
            If txtUsr.Text.Length = 0 Then
                txtEstatus.Text = "campo vació."
                txtUsr.Focus()
                Exit Sub
            End If

            If txtPws.Text.Length = 0 Then
                txtEstatus.Text = "campo vació."
                txtPws.Focus()
                Exit Sub
            End If

            ' The later SQL puts txtUsr.Text in unquoted, and ValidarUsarioTurno converts it with
            ' CDbl, so it must be digits only by this point.
            If Not EsSoloDigitos(txtUsr.Text) Then
                txtEstatus.Text = "Debe capturar sólo números."
                txtPws.Focus()
                Exit Sub
            End If

            If Not EsSoloDigitos(txtPws.Text) Then
                txtEstatus.Text = "Debe capturar sólo números."
                txtPws.Focus()
                Exit Sub
            End If

            '********************* AUTORIZACIÓN DE ACCESO ************************
            Dim Valida As String = ObtenerEstatusTurno()
            If Valida <> "OK" Then
                txtValidación.Text = Valida
            End If

            ' This check blocks login when an open shift exists and its caseta, carril, cajero or
            ' auditor does not match what was selected and typed.
            Dim ValidaTurnoUsuario As String = ValidarUsarioTurno()
            If ValidaTurnoUsuario <> "OK" Then
                txtEstatus.Text = ValidaTurnoUsuario
                Exit Sub
            End If

            ''******************************************************************


            Dim listaDatos As New DataSet
            Dim UsuarioIDI As Integer = 0
            Dim UsuarioTipoIDI As Integer = 0
            Dim sql As String = ""
            Dim PasswordI As String = ""
            ' Finds the person signing in by caseta, numeric ID and password. Anyone not stored
            ' under the selected caseta is rejected with "Usuario no encontrado."
            sql = "Select * from Usuario Where CasetaID=" & cboCaseta.SelectedValue & " And UsuarioID=" & txtUsr.Text & " And Password='" & txtPws.Text & "';"
            listaDatos = _conexion.ObtenerFuenteDeDatos(sql)
            If Not _conexion.EsFuenteDatosValido(listaDatos) Then
                txtEstatus.Text = "Usuario no encontrado."
                Exit Sub
            End If
            esAdmin = False
            ' The variable holds the user type, not the user ID. Only types 1, 3 and 4 may
            ' authorize opening the carril; any other type gets "Usuario no Autorizado."
            UsuarioIDI = CInt(listaDatos.Tables(0).Rows(0).Item("UsuarioTipoID"))

            If UsuarioIDI = 1 Or UsuarioIDI = 3 Or UsuarioIDI = 4 Then
                esAdmin = True
            End If


            If Not esAdmin Then
                txtEstatus.Text = "Usuario no Autorizado."
                Exit Sub
            End If

            ' A second lookup, this time for the cashier picked in cboCajero, so that cashier's
            ' stored password can be handed back through _lista.
            sql = "Select * from Usuario Where CasetaID=" & cboCaseta.SelectedValue & " And UsuarioID=" & cboCajero.SelectedValue
            listaDatos = _conexion.ObtenerFuenteDeDatos(sql)
            If Not _conexion.EsFuenteDatosValido(listaDatos) Then
                txtEstatus.Text = "Usuario no encontrado."
                Exit Sub
            End If

            PasswordI = listaDatos.Tables(0).Rows(0).Item("Password")

            ' A new list replaces any earlier one, so a repeated login never carries stale entries
            ' forward.
            _lista = New ArrayList

            '-               0                1              2               3                 4                 5            6         
            _lista.Add(cboCaseta.SelectedValue)
            _lista.Add(cboCarril.SelectedValue)
            _lista.Add(cboCajero.SelectedValue)
            _lista.Add(PasswordI)
            _lista.Add(txtUsr.Text)
            _lista.Add(txtPws.Text)
            _lista.Add(0)

            'Marcando la Tabla Caseta a Actual

            txtEstatus.Text = ""
            ' The credential boxes are cleared before the database updates. If an update then
            ' fails, the operator must type them again.
            txtUsr.Text = ""
            txtPws.Text = ""

            ' Every carril and caseta is first marked inactive so that, once the next two updates
            ' run, only the selected pair is flagged active. If a later update fails, the reset
            ' stays in place and the form remains open showing the error.
            sql = "Update Carril Set Activo=0;" & vbNewLine & "Update Caseta Set EsActivo=0;"
            Dim Resultado As Exception = _conexion.Actualizar(sql)
            If Not Resultado Is Nothing Then
                txtEstatus.Text = Resultado.Message
                Exit Sub
            End If

            sql = "Update Carril set Activo=1 where CarrilID=" & cboCarril.SelectedValue & " And CasetaID=" & cboCaseta.SelectedValue
            Resultado = _conexion.Actualizar(sql)
            If Not Resultado Is Nothing Then
                txtEstatus.Text = Resultado.Message
                Exit Sub
            End If

            sql = "Update Caseta set EsActivo=1 where CasetaID=" & cboCaseta.SelectedValue
            Resultado = _conexion.Actualizar(sql)
            If Not Resultado Is Nothing Then
                txtEstatus.Text = Resultado.Message
                Exit Sub
            End If

            ' This line is reached only after all three updates succeed.
            _procesar = True
            Me.Close()


        Catch ex As Exception
            ' Any unexpected error, such as a null combo value during string building or a missing
            ' column, ends the attempt with its message and leaves _procesar False.
            txtEstatus.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Both the digit buttons and EnClave feed this routine. Each press appends one character to
    ''' whichever box last received focus; for example, pressing 4 then 2 in the password box gives
    ''' "42".
    ''' </summary>
    Private Sub PoneTexto(Tecla As String)

        If EnClave Then
            txtUsr.Text = txtUsr.Text & Tecla
        Else
            txtPws.Text = txtPws.Text & Tecla
        End If

    End Sub

    ''' <summary>
    ''' Null or empty input counts as not numeric.
    ''' </summary>
    Private Function EsSoloDigitos(Texto As String) As Boolean
        If String.IsNullOrEmpty(Texto) Then
            Return False
        End If
        For Each c As Char In Texto
            ' 48 to 57 are the character codes for "0" through "9", so only ASCII digits pass. For
            ' example, "12a" fails at 'a', and a space or sign also fails.
            If AscW(c) < 48 OrElse AscW(c) > 57 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Entering a box makes it the keypad target and highlights it.
    ''' </summary>
    Private Sub txtPws_Enter(sender As Object, e As EventArgs) Handles txtPws.Enter
        EnClave = False
        txtPws.BackColor = Color.LightYellow

    End Sub

    Private Sub txtUsr_Enter(sender As Object, e As EventArgs) Handles txtUsr.Enter
        EnClave = True
        txtUsr.BackColor = Color.LightYellow

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Clears both credential boxes.
        txtPws.Text = ""
        txtUsr.Text = ""

        If txtUsr.Text = CStr(Now.Year) & Now.Hour.ToString.PadLeft(2, "0") Then
            _procesar = False
            End
        End If


    End Sub

    Private Function CargarCasetas() As Integer
        Dim Resultado As Integer = 0
        Try
            ' Only casetas whose autopista is active are listed, each shown as "ID-Descripcion"
            ' and sorted by description.
            Dim Sql As String = "select Ca.CasetaID,(Convert(Varchar(10),Ca.CasetaID) + '-'+ Ca.Descripcion) as Descripcion from Caseta Ca
                                        INNER JOIN Autopista Au
                                        ON Ca.AutopistaID=Au.AutopistaID
                                        Where Au.Activo=1
                                        order by Ca.Descripcion;"
            Dim ListaDatos As New DataSet
            ListaDatos = _conexion.ObtenerFuenteDeDatos(Sql)
            If _conexion.EsFuenteDatosValido(ListaDatos) Then
                cboCaseta.DataSource = ListaDatos.Tables(0)
                cboCaseta.ValueMember = "CasetaID"
                cboCaseta.DisplayMember = "Descripcion"
            End If

            ' The returned row count tells frmInicio_Load whether dependent combos can be loaded.
            ' The Catch returns -1 for any failure, including a missing table.
            Resultado = ListaDatos.Tables(0).Rows.Count

            Return Resultado
        Catch ex As Exception

            txtEstatus.Text = ex.Message
            Return -1

        End Try

    End Function

    Private Sub CargarCarriles()

        Try
            ' Nothing is loaded without a selected caseta, because the query is filtered by its
            ' value.
            If cboCaseta.SelectedIndex < 0 Then
                Exit Sub
            End If

            ' Lanes are shown as national lane number and body joined by a dash; for example, lane
            ' 3 with body "A" displays "3-A".
            Dim Sql As String = "select CarrilID, CONVERT(varchar(10),CarrilNacional) +'-'+ Cuerpo as Carril from Carril where CasetaID=" & cboCaseta.SelectedValue & " order by CarrilNacional"
            Dim listaDatos As New DataSet
            listaDatos = _conexion.ObtenerFuenteDeDatos(Sql)
            If _conexion.EsFuenteDatosValido(listaDatos) Then
                cboCarril.DataSource = listaDatos.Tables(0)
                cboCarril.ValueMember = "CarrilID"
                cboCarril.DisplayMember = "Carril"
            Else
                ' The returned table is still bound when it is not considered valid, which
                ' replaces the previous caseta's lanes instead of leaving them in the list.
                cboCarril.DataSource = listaDatos.Tables(0)
                cboCarril.Refresh()
            End If
        Catch ex As Exception
            txtEstatus.Text = ex.Message
            Exit Sub
        End Try

    End Sub


    Private Sub CargarCajeros()

        Try

            If cboCaseta.SelectedIndex < 0 Then
                Exit Sub
            End If

            ' Only users of type 5 at the selected caseta are offered as cashiers, ordered by
            ' paternal surname and shown as "Nombre-ApellidoPaterno-ApellidoMaterno".
            Dim Sql As String = "select UsuarioID,Nombre+'-'+ApellidoPaterno + '-'+ ApellidoMaterno as Cajero from Usuario where CasetaID=" & cboCaseta.SelectedValue & "  and UsuarioTipoID=5 order by ApellidoPaterno"
            Dim listaDatos As New DataSet
            listaDatos = _conexion.ObtenerFuenteDeDatos(Sql)
            If _conexion.EsFuenteDatosValido(listaDatos) Then
                cboCajero.DataSource = listaDatos.Tables(0)
                cboCajero.ValueMember = "UsuarioID"
                cboCajero.DisplayMember = "Cajero"
            Else
                ' Rebinding when the result is not valid clears cashiers left over from the
                ' previous caseta.
                cboCajero.DataSource = listaDatos.Tables(0)
                cboCajero.Refresh()
            End If
        Catch ex As Exception
            txtEstatus.Text = ex.Message
            Exit Sub
        End Try
    End Sub

    Private Function ValidarUsarioTurno() As String

        ' "OK" is returned when no open shift exists, so a fresh shift passes. Because the file
        ' compares text case-insensitively, callers' tests against "OK" ignore letter case.
        Dim Resultado As String = "OK"
        Try

            Dim listaDatos As New DataSet
            Dim sql As String = "select Top 1 * from DetalleTurno where Cerrado=0;"

            listaDatos = _conexion.ObtenerFuenteDeDatos(sql)

            If Not _conexion.EsFuenteDatosValido(listaDatos) Then
                Return Resultado
            End If

            ' Only the first open DetalleTurno row is compared, whichever caseta it belongs to.
            Dim TurnoUsuarioTerminal As Integer = CInt(listaDatos.Tables(0).Rows(0).Item("UsuarioID"))
            Dim TurnoEncargadoTerminal As Integer = CInt(listaDatos.Tables(0).Rows(0).Item("EncargadoTurnoID"))
            Dim TurnoCasetaTerminal As Integer = CInt(listaDatos.Tables(0).Rows(0).Item("CasetaID"))
            Dim TurnoCarrilTerminal As Integer = CInt(listaDatos.Tables(0).Rows(0).Item("CarrilID"))


            ' The combo values are compared with the integer columns through late binding. A null
            ' SelectedValue or non-numeric data throws, and the Catch returns the exception text
            ' as a blocking message.
            If cboCaseta.SelectedValue <> TurnoCasetaTerminal Then
                Return "Los datos de la caseta seleccionado no coinciden."
            End If
            If cboCajero.SelectedValue <> TurnoUsuarioTerminal Then
                Return "Los datos del cajero eccionado no coinciden."
            End If

            If cboCarril.SelectedValue <> TurnoCarrilTerminal Then
                Return "Los datos del carril seleccionado no coinciden."
            End If

            ' The typed ID must equal the EncargadoTurnoID of the open shift, so only the auditor
            ' who opened that shift can reopen it.
            If CDbl(txtUsr.Text) <> TurnoEncargadoTerminal Then
                Return "Los datos capturados del auditor no coinciden."
            End If

            Return "OK"

        Catch ex As Exception
            Resultado = ex.Message
            Return Resultado

        End Try
    End Function

    Private Function ObtenerEstatusTurno() As String
        ' Returns "OK" when no shift is open; otherwise it returns a multi-line description of the
        ' open shift for display.
        Dim Resultado As String = "OK"
        Try

            Dim listaDatos As New DataSet
            Dim sql As String = "select Top 1 * from DetalleTurno where Cerrado=0;"

            listaDatos = _conexion.ObtenerFuenteDeDatos(sql)

            If Not _conexion.EsFuenteDatosValido(listaDatos) Then
                Return "OK"
            End If

            ' The caseta of the first open row limits the detailed query to that caseta.
            Dim CasetaTurnoAbierto As Integer = CInt(listaDatos.Tables(0).Rows(0).Item("CasetaID"))

            ' Usuario is joined on DT.UsuarioID, so both the Cajero and Auditor columns here carry
            ' the cashier's name. That is why the auditor's name is fetched separately below.
            sql = "select DT.TurnoID,DT.CasetaID,Cast(DT.CasetaID as Varchar(10)) + '-'+  CA.Descripcion as Descripcion,DT.TramoID,DT.CarrilID,DT.Cuerpo,US.Nombre + SPACE(1) + ApellidoPaterno + SPACE(1) + ApellidoMaterno AS Cajero,
DT.EncargadoTurnoID,US.Nombre + SPACE(1) + ApellidoPaterno + SPACE(1) + ApellidoMaterno AS Auditor
from DetalleTurno DT 
INNER JOIN Caseta CA
ON DT.CasetaID=CA.CasetaID
INNER JOIN Usuario US
ON DT.UsuarioID=US.UsuarioID
where DT.Cerrado=0 And DT.CasetaID=" & CasetaTurnoAbierto
            listaDatos = New DataSet
            listaDatos = _conexion.ObtenerFuenteDeDatos(sql)

            If _conexion.EsFuenteDatosValido(listaDatos) Then

                sql = "select US.Nombre + SPACE(1) + US.ApellidoPaterno + SPACE(1) + US.ApellidoMaterno AS Auditor
                                               from Usuario US where US.UsuarioID=" & listaDatos.Tables(0).Rows(0).Item("EncargadoTurnoID")

                Dim NombreAduitor As String = ""
                Dim listaU As New DataSet
                listaU = _conexion.ObtenerFuenteDeDatos(sql)
                ' If the auditor lookup finds nothing, the message is still built, with a blank
                ' auditor name.
                If _conexion.EsFuenteDatosValido(listaU) Then
                    NombreAduitor = CStr(listaU.Tables(0).Rows(0).Item("Auditor"))
                End If


                ' The carril ID and cuerpo are concatenated with no separator; for example, carril
                ' 7 with cuerpo "B" prints "7B".
                Resultado = "Ya existe un Turno abierto para:" & vbNewLine &
                            "CasetaID=" & listaDatos.Tables(0).Rows(0).Item("Descripcion") & vbNewLine &
                            " CarrilID=" & listaDatos.Tables(0).Rows(0).Item("CarrilID") &
                            listaDatos.Tables(0).Rows(0).Item("Cuerpo") & vbNewLine &
                            "Por Cajero:" & listaDatos.Tables(0).Rows(0).Item("Cajero") & vbNewLine &
                            "Autorizado por el Auditor: " & NombreAduitor & vbNewLine &
                            "*********************************************************" & vbNewLine &
                            "Favor de Abrir el Turno con las mismas Credenciales."

                Return Resultado

            End If
            Return "OK"
        Catch ex As Exception
            Resultado = ex.Message
            Return Resultado
        End Try
    End Function

    Private Sub cboCaseta_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCaseta.SelectedValueChanged
        ' Changing caseta reloads both lanes and cashiers, because both lists depend on it.
        If cboCaseta.SelectedIndex < 0 Then
            Exit Sub
        End If
        CargarCarriles()
        CargarCajeros()
    End Sub

    Private Sub cboCarril_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCarril.SelectedValueChanged
        If cboCaseta.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' A lane change reloads only the cashiers, and only when both a caseta and a lane are
        ' selected.
        If cboCarril.SelectedIndex < 0 Then
            Exit Sub
        End If
        CargarCajeros()

    End Sub

    ''' <summary>
    ''' Gives the same readout as tmrBateria_Tick, but without that handler's opening availability
    ''' check.
    ''' </summary>
    Public Sub BATERIA()
        Dim tp As Type = GetType(System.Windows.Forms.PowerStatus)
        Dim MiInfo() As System.Reflection.PropertyInfo = tp.GetProperties

        '************************** PORCENTAJE DE BATERIA *************************************
        Dim PoBat As System.Reflection.PropertyInfo = MiInfo(3)
        Dim PorBat As Object
        ' The property is taken by its position in the reflected list and read from the live
        ' PowerStatus object.
        PorBat = PoBat.GetValue(SystemInformation.PowerStatus, Nothing)

        ' The value is treated as a fraction. For example, 0.85 shows "85 %", and the bar value is
        ' capped at the control's Maximum.
        lblPorcentajeBateria.Text = PorBat * 100 & " %" 'PORCENTAJE DE LA BATERIA QUE AUN NOS QUEDA
        progressBarBateria.Value = Math.Min(PorBat * 100, progressBarBateria.Maximum) 'PORCENTAJE PARA LA BARRA DE PROGRESO

        '************************** ESTATUS DE LA CARGA ***************************************

        Dim mEnergia As System.Reflection.PropertyInfo = MiInfo(0)
        Dim Carga As Object 'CUANDO ESTA CARGANDO LA BATERIA REGRESA UN 1

        Carga = mEnergia.GetValue(SystemInformation.PowerStatus, Nothing)

        ' The GIF appears only while charging; otherwise the remaining-minutes label is shown in
        ' its place.
        If Carga = 1 Then
            lblEstatusCarga.Text = "CARGANDO"
            PictureBateria.Visible = True
            lblMinutos.Visible = False
        Else
            lblEstatusCarga.Text = "NO CARGANDO"
            PictureBateria.Visible = False
            lblMinutos.Visible = True
        End If

        '************************** ESTIMACION DEL TIEMPO DE VIDA DE LA BTERIA ******************

        Dim RestaSegundos As System.Reflection.PropertyInfo = MiInfo(4)
        Dim Tiempo As Object
        Tiempo = RestaSegundos.GetValue(SystemInformation.PowerStatus, Nothing)

        ' Seconds are converted to whole minutes with CInt rounding. For example, 5400 gives "90
        ' minutos", and 90 seconds (1.5) rounds to "2 minutos".
        lblMinutos.Text = CInt(Tiempo / 60) & " minutos"

    End Sub


    Private Sub frmInicio_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped on close so its Tick no longer updates this form's controls.
        tmrBateria.Stop()
    End Sub

    Private Sub tmrBateria_Tick(sender As Object, e As EventArgs) Handles tmrBateria.Tick
        ' A host with no battery reading (Mono implements no PowerStatus) leaves the readout as it is.
        Try
            Dim lectura As PowerStatus = SystemInformation.PowerStatus
        Catch ex As NotImplementedException
            ' Stopping the timer keeps the unsupported call from repeating on every later tick.
            tmrBateria.Stop()
            Exit Sub
        End Try
        Dim tp As Type = GetType(System.Windows.Forms.PowerStatus)
        Dim MiInfo() As System.Reflection.PropertyInfo = tp.GetProperties

        '************************** PORCENTAJE DE BATERIA *************************************
        Dim PoBat As System.Reflection.PropertyInfo = MiInfo(3)
        Dim PorBat As Object
        ' Same reading as in BATERIA: the value is a fraction scaled by 100, so 0.5 displays "50
        ' %".
        PorBat = PoBat.GetValue(SystemInformation.PowerStatus, Nothing)

        lblPorcentajeBateria.Text = PorBat * 100 & " %" 'PORCENTAJE DE LA BATERIA QUE AUN NOS QUEDA
        progressBarBateria.Value = Math.Min(PorBat * 100, progressBarBateria.Maximum) 'PORCENTAJE PARA LA BARRA DE PROGRESO

        '************************** ESTATUS DE LA CARGA ***************************************

        Dim mEnergia As System.Reflection.PropertyInfo = MiInfo(0)
        Dim Carga As Object 'CUANDO ESTA CARGANDO LA BATERIA REGRESA UN 1

        Carga = mEnergia.GetValue(SystemInformation.PowerStatus, Nothing)

        ' When not charging, the picture is hidden and the minutes estimate becomes visible.
        If Carga = 1 Then
            lblEstatusCarga.Text = "CARGANDO"
            PictureBateria.Visible = True
            lblMinutos.Visible = False
        Else
            lblEstatusCarga.Text = "NO CARGANDO"
            PictureBateria.Visible = False
            lblMinutos.Visible = True
        End If

        '************************** ESTIMACION DEL TIEMPO DE VIDA DE LA BTERIA ******************

        Dim RestaSegundos As System.Reflection.PropertyInfo = MiInfo(4)
        Dim Tiempo As Object
        Tiempo = RestaSegundos.GetValue(SystemInformation.PowerStatus, Nothing)

        ' The same rounding applies: 3600 seconds shows "60 minutos".
        lblMinutos.Text = CInt(Tiempo / 60) & " minutos"
    End Sub
End Class
