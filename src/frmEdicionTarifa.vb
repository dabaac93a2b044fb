' Shows a borderless dialog for editing the toll amounts of one payment type and route segment:
' one row per vehicle class, each with a light-axle and a heavy-axle amount. On Load,
' InicializarTarifa zeroes every box and sets which boxes are editable, CrearTablaTarifa builds
' the empty output table, and ObtenerTarifa overwrites the zeros with amounts stored in the Tarifa
' table for this TipoPagoID and TramoID. On Guardar, LlenarTarifa copies the boxes into the public
' dataSetTarifa, one row per vehicle class, and _cancel becomes False before the form closes.
' Cancel leaves _cancel True and replaces dataSetTarifa with an empty DataSet. Vehicle IDs are not
' stored as text but taken from the Name of controls T01M through T09C, so both reading and saving
' depend on those control names.
Option Compare Text
Option Strict On
Option Explicit On

Imports Negocio

Public Class frmEdicionTarifa

    ''' <summary>
    ''' Data access object used only by ObtenerTarifa, through ObtenerFuenteDeDatos and
    ''' EsFuenteDatosValido.
    ''' </summary>
    Dim _datos As New ConexionDatos(True, 0)
    Dim _fuenteDatos As New DataSet
    Dim _dataAdapter As New SqlClient.SqlDataAdapter
    Dim _consulta As String = ""
    ''' <summary>
    ''' Result of the latest DataTable.Select in ObtenerTarifa; it is overwritten for each vehicle
    ''' class and only its first element is read.
    ''' </summary>
    Dim _fila() As DataRow
    'Parametros para mover ventana con el mouse sin tener FormBorderStyle   
    Private Declare Sub ReleaseCapture Lib "user32.DLL" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32.DLL" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    ''' <summary>
    ''' Output of the dialog: after a successful save, table 0 ("Tarifa") holds thirteen rows, one
    ''' per vehicle class. It is public, so the opener can read it after the form closes.
    ''' </summary>
    Public dataSetTarifa As New DataSet
    Public _esSoloNumeros As Boolean
    ''' <summary>
    ''' Last text box that received focus, set by ObtenerFoco. The field is public, and the keypad
    ''' form opened by PictureTeclado_Click is given a reference to this form.
    ''' </summary>
    Public _objetoTextBox As TextBox
    Public _esBotonDelete As Boolean
    ''' <summary>
    ''' Win32 values sent by moverForm so that dragging a panel or the form body moves the window.
    ''' </summary>
    Const WM_SYSCOMMAND As Integer = &H112
    Const MOUSE_MOVE As Integer = &HF012

    ''' <summary>
    ''' Key values for the edit, copied from the constructor. Only _tipoPagoID, _tramoID and _texto
    ''' are read in this form; the query filters on payment type and route segment alone.
    ''' </summary>
    Private _tipoPagoID As String
    Private _tramoID As Integer = 0
    Private _casetaID As Integer
    Private _fechaInicio As String = ""
    ''' <summary>
    ''' Stays True unless btnGuardar_Click completes a save; cancelling and closing the window by
    ''' any other means both leave it True.
    ''' </summary>
    Public _cancel As Boolean = True
    Private _texto As String = ""

    ''' <summary>
    ''' Only stores the arguments. The labels and boxes are filled later, in the Load handler, so
    ''' none of the values show until the form loads.
    ''' </summary>
    Public Sub New(ByVal tipoPagoID As String, ByVal tramoID As Integer, casetaID As Integer, ByVal fechaInicio As String, ByVal texto As String)

        InitializeComponent()

        _tipoPagoID = tipoPagoID
        _tramoID = tramoID
        _casetaID = casetaID
        _fechaInicio = fechaInicio
        _texto = texto

    End Sub

    ''' <summary>
    ''' ReleaseCapture lets go of the mouse capture the control took on MouseDown. WM_SYSCOMMAND
    ''' then hands the drag to Windows, which moves the window with the pointer until the button is
    ''' released.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub

    ''' <summary>
    ''' Resets the form to its blank state and sets the editing layout. Light-axle amounts are
    ''' editable only for M1 and A1, and heavy-axle amounts (the P boxes) only for B2 through C9. It
    ''' also replaces dataSetTarifa, so CrearTablaTarifa has to run after it.
    ''' </summary>
    Private Sub InicializarTarifa()
        lblTipoPagoID.Text = _tipoPagoID
        lblTexto.Text = _texto
        dataSetTarifa = New DataSet
        _cancel = True
        ' Every box starts at "0", so a vehicle class with no stored row is saved as zero rather
        ' than as empty text.
        txtTarifaM1.Text = CStr(0)
        txtTarifaA1.Text = CStr(0)
        txtTarifaB2.Text = CStr(0)
        txtTarifaC2.Text = CStr(0)
        txtTarifaB3.Text = CStr(0)
        txtTarifaC3.Text = CStr(0)
        txtTarifaB4.Text = CStr(0)
        txtTarifaC4.Text = CStr(0)

        txtTarifaC5.Text = CStr(0)
        txtTarifaC6.Text = CStr(0)
        txtTarifaC7.Text = CStr(0)
        txtTarifaC8.Text = CStr(0)
        txtTarifaC9.Text = CStr(0)

        ' Left column: only the two light vehicle classes take a light-axle amount. LlenarTarifa
        ' reads txtTarifaM1 and txtTarifaA1 from this column and ignores the other boxes here.
        txtTarifaM1.Enabled = True
        txtTarifaA1.Enabled = True

        ' Disabled because LlenarTarifa writes 0 as the light-axle amount for these classes,
        ' whatever these boxes contain.
        txtTarifaB2.Enabled = False
        txtTarifaC2.Enabled = False
        txtTarifaB3.Enabled = False
        txtTarifaC3.Enabled = False
        txtTarifaB4.Enabled = False
        txtTarifaC4.Enabled = False

        txtTarifaC5.Enabled = False
        txtTarifaC6.Enabled = False
        txtTarifaC7.Enabled = False
        txtTarifaC8.Enabled = False
        txtTarifaC9.Enabled = False

        ' The right-hand column holds heavy-axle amounts. LlenarTarifa reads only B2P through C9P
        ' from it.
        txtTarifaM1P.Text = CStr(0)
        txtTarifaA1P.Text = CStr(0)
        txtTarifaB2P.Text = CStr(0)
        txtTarifaC2P.Text = CStr(0)
        txtTarifaB3P.Text = CStr(0)
        txtTarifaC3P.Text = CStr(0)
        txtTarifaB4P.Text = CStr(0)
        txtTarifaC4P.Text = CStr(0)

        txtTarifaC5P.Text = CStr(0)
        txtTarifaC6P.Text = CStr(0)
        txtTarifaC7P.Text = CStr(0)
        txtTarifaC8P.Text = CStr(0)
        txtTarifaC9P.Text = CStr(0)

        ' M1P and A1P are disabled because LlenarTarifa saves a heavy-axle amount of 0 for the two
        ' light classes.
        txtTarifaM1P.Enabled = False
        txtTarifaA1P.Enabled = False

        txtTarifaB2P.Enabled = True
        txtTarifaC2P.Enabled = True
        txtTarifaB3P.Enabled = True
        txtTarifaC3P.Enabled = True
        txtTarifaB4P.Enabled = True
        txtTarifaC4P.Enabled = True

        txtTarifaC5P.Enabled = True
        txtTarifaC6P.Enabled = True
        txtTarifaC7P.Enabled = True
        txtTarifaC8P.Enabled = True
        txtTarifaC9P.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads stored amounts into the boxes that LlenarTarifa later reads back: ImporteEjeLigero
    ''' into M1 and A1, and ImporteEjePesado into B2P through C9P. A class with no matching row
    ''' keeps the "0" set by InicializarTarifa. Any exception is shown in a message box and stops
    ''' the loop, so the classes after the failing one keep their zeros.
    ''' </summary>
    Private Sub ObtenerTarifa()
        Try
            _fuenteDatos = New DataSet
            ' Single quotes in the payment type are doubled so the value stays inside the SQL
            ' string literal. TramoID is an Integer and is appended without quotes.
            _consulta = "Select * From Tarifa Where TipoPagoID='" & Replace(_tipoPagoID, "'", "''") & "' and TramoID=" & _tramoID
            _fuenteDatos = _datos.ObtenerFuenteDeDatos(_consulta)


            ' An empty or missing result ends the load quietly, and the dialog opens with all
            ' amounts at 0.
            If Not _datos.EsFuenteDatosValido(_fuenteDatos) Then
                Exit Sub
            End If


            ' Each lookup filters the fetched rows in memory on VehiculoID, which is the Name of a
            ' marker control, and on the same payment type and segment again. If several rows
            ' match, only the first is used. For example, the stored row with the VehiculoID equal
            ' to T01M.Name supplies txtTarifaM1.
            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T01M.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                ' Convert.ToDecimal throws on a DBNull value, and the Catch block then reports it.
                ' CStr formats the decimal with the current culture, and the boxes are parsed back
                ' from this text when the form saves.
                txtTarifaM1.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjeLigero")))
                txtTarifaM1.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T01A.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaA1.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjeLigero")))
                txtTarifaA1.Enabled = True
            End If

            ' From here on, the classes supply only the heavy-axle amount, and each goes into its
            ' P box.
            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T02B.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaB2P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaB2P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T02C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC2P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC2P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T03B.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaB3P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaB3P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T03C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC3P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC3P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T04B.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaB4P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaB4P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T04C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC4P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC4P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T05C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC5P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC5P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T06C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC6P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC6P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T07C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC7P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC7P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T08C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC8P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC8P.Enabled = True
            End If

            _fila = _fuenteDatos.Tables(0).Select("VehiculoID='" & T09C.Name & "'  And TipoPagoID='" & _tipoPagoID & "' And TramoID=" & _tramoID)
            If _fila.Length > 0 Then
                txtTarifaC9P.Text = CStr(Convert.ToDecimal(_fila(0).Item("ImporteEjePesado")))
                txtTarifaC9P.Enabled = True
            End If

        Catch ex As Exception
            ' The error text is shown without a title, and the form stays open with whatever boxes
            ' were filled before the failure.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the output schema as table 0, named "Tarifa". The two amount columns are typed
    ''' Decimal, so LlenarTarifa's text values are converted as each row is filled. LlenarTarifa
    ''' fails if it runs before this method.
    ''' </summary>
    Private Sub CrearTablaTarifa()

        ' Discards any earlier table, so calling this again starts a fresh, empty schema.
        dataSetTarifa = New DataSet
        dataSetTarifa.Tables.Add("Tarifa")

        dataSetTarifa.Tables(0).Columns.Add("TipoPagoID")
        dataSetTarifa.Tables(0).Columns("TipoPagoID").DataType = Type.GetType("System.String")

        dataSetTarifa.Tables(0).Columns.Add("VehiculoID")
        dataSetTarifa.Tables(0).Columns("VehiculoID").DataType = Type.GetType("System.String")

        dataSetTarifa.Tables(0).Columns.Add("ImporteEjeLigero")
        dataSetTarifa.Tables(0).Columns("ImporteEjeLigero").DataType = Type.GetType("System.Decimal")

        dataSetTarifa.Tables(0).Columns.Add("ImporteEjePesado")
        dataSetTarifa.Tables(0).Columns("ImporteEjePesado").DataType = Type.GetType("System.Decimal")

    End Sub

    ''' <summary>
    ''' Turns the boxes into thirteen rows in dataSetTarifa and returns any error as an Exception
    ''' instead of throwing it. Nothing means success. The caller shows the returned message and
    ''' keeps the form open.
    ''' </summary>
    Private Function LlenarTarifa() As Exception
        Try

            ' Clears rows left by an earlier attempt. For example, if a save fails on the fourth
            ' class after three rows were added, the next try starts from zero rows rather than
            ' sixteen.
            If Not dataSetTarifa Is Nothing Then
                If dataSetTarifa.Tables.Count > 0 Then
                    If dataSetTarifa.Tables(0).Rows.Count > 0 Then
                        dataSetTarifa.Clear()
                    End If
                End If
            End If

            ' Each row pairs a vehicle class with one amount and a 0 in the other amount column.
            ' VehiculoID is the control's Name, so renaming T01M through T09C changes the saved
            ' key.
            Dim dataRowTarifa As DataRow = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T01M.Name)
            ' The text is converted to Decimal when it is assigned to the typed column. Text that
            ' does not parse raises an exception, which ends up in the Catch block and is returned
            ' as the error.
            dataRowTarifa("ImporteEjeLigero") = CStr(txtTarifaM1.Text)
            dataRowTarifa("ImporteEjePesado") = 0
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T01A.Name)
            dataRowTarifa("ImporteEjeLigero") = CStr(txtTarifaA1.Text)
            dataRowTarifa("ImporteEjePesado") = 0
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T02B.Name)
            ' From here on, each heavy class saves 0 as its light-axle amount and the P box as its
            ' heavy-axle amount.
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaB2P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T02C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC2P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T03B.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaB3P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T03C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC3P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T04B.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaB4P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T04C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC4P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)


            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T05C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC5P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T06C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC6P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T07C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC7P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T08C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC8P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)


            dataRowTarifa = dataSetTarifa.Tables(0).NewRow
            dataRowTarifa("TipoPagoID") = CStr(lblTipoPagoID.Text)
            dataRowTarifa("VehiculoID") = CStr(T09C.Name)
            dataRowTarifa("ImporteEjeLigero") = 0
            dataRowTarifa("ImporteEjePesado") = CStr(txtTarifaC9P.Text)
            dataSetTarifa.Tables(0).Rows.Add(dataRowTarifa)

            ' The table must end up with at least one row. Otherwise the check fails and produces
            ' a load error message for the caller to show.
            If Not EsFuenteDatosValido(dataSetTarifa) Then
                Throw New Exception("Tarifa Ejes excedentes no cargada")
            End If
            Return Nothing
        Catch ex As Exception
            ' Any failure, including a conversion error in the middle of the rows, comes back
            ' here. Rows added before the failure stay in the table until the next call clears
            ' them.
            Return ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False for Nothing, a DataSet with no tables, or an empty first table. Any exception
    ''' during the checks also gives False rather than propagating.
    ''' </summary>
    Private Function EsFuenteDatosValido(ByVal datSet As DataSet) As Boolean

        Try

            If datSet Is Nothing Then
                Return False
            End If

            If Not datSet.Tables.Count > 0 Then
                Return False
            End If
            If Not datSet.Tables(0).Rows.Count > 0 Then
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enter is marked handled, so the box does not receive it, and a Tab keystroke is sent in its
    ''' place. Focus then moves to the next control in tab order, which fires PerderFoco and
    ''' ObtenerFoco. All other keys pass through untouched.
    ''' </summary>
    Private Sub SimularTab(ByVal e As KeyPressEventArgs)
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Highlights the box that gains focus and records it in _objetoTextBox, so the most recently
    ''' focused box is always available through that field.
    ''' </summary>
    Private Sub ObtenerFoco(sender As Object, e As EventArgs)
        DirectCast(sender, TextBox).BackColor = Color.LightGoldenrodYellow
        _objetoTextBox = DirectCast(sender, TextBox)
    End Sub

    ''' <summary>
    ''' Restores the normal background when a box loses focus.
    ''' </summary>
    Private Sub PerderFoco(sender As Object, e As EventArgs)
        DirectCast(sender, TextBox).BackColor = Color.White
        ' An emptied box is reset to "0" so that LlenarTarifa always finds text it can convert.
        ' For example, clearing txtTarifaC5P and pressing Enter leaves "0" there.
        If DirectCast(sender, TextBox).Text = "" Then
            DirectCast(sender, TextBox).Text = CStr(0)
        End If
    End Sub

    ''' <summary>
    ''' Sets the dialog's outputs to "nothing saved" before closing: _cancel is True and
    ''' dataSetTarifa has no tables.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _cancel = True
        dataSetTarifa = New DataSet
        Close()
    End Sub

    ''' <summary>
    ''' These three MouseDown handlers make the form body and both panels act as drag handles, since
    ''' the form has no title bar. Only the left button starts a move.
    ''' </summary>
    Private Sub frmEdicionTarifa_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub

    Private Sub Panel2_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown
        If e.Button = MouseButtons.Left Then
            moverForm()
        End If
    End Sub

#Region "NO permitir el ingreso manual"

    ''' <summary>
    ''' The KeyPress handlers for both columns do the same thing: Enter moves focus on to the next
    ''' control, as if Tab had been pressed.
    ''' </summary>
    Private Sub txtTarifaM1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaM1.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaA1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaA1.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifa2B_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB2.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC2.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC3.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaB4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB4.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC4.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC5.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC6.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC7.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC8.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC9.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaB3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB3.KeyPress
        SimularTab(e)
    End Sub

#Region "Obtener Foco"

    ''' <summary>
    ''' The GotFocus and LostFocus pairs attach the shared highlight-and-default behaviour to each
    ''' amount box in the left column.
    ''' </summary>
    Private Sub txtTarifaM1_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaM1.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaM1_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaM1.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaA1_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaA1.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaA1_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaA1.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifa2B_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB2.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifa2B_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB2.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC2_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC2.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC2_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC2.LostFocus
        PerderFoco(sender, e)
    End Sub


    Private Sub txtTarifaB3_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB3.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaB3_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB3.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC3_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC3.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC3_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC3.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaB4_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB4.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaB4_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB4.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC4_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC4.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC4_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC4.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC5_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC5.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC5_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC5.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC6_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC6.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC6_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC6.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC7_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC7.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC7_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC7.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC8_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC8.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC8_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC8.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC9_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC9.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC9_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC9.LostFocus
        PerderFoco(sender, e)
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' The order matters. InicializarTarifa replaces dataSetTarifa, CrearTablaTarifa then gives it
    ''' the table that LlenarTarifa needs, and ObtenerTarifa runs last so that stored amounts
    ''' overwrite the zeros.
    ''' </summary>
    Private Sub frmEdicionTarifa_Load(sender As Object, e As EventArgs) Handles Me.Load
        InicializarTarifa()
        CrearTablaTarifa()
        ObtenerTarifa()
    End Sub

    ''' <summary>
    ''' Saves and closes only when LlenarTarifa returns Nothing. Otherwise it shows the message as a
    ''' warning, and the user can correct the boxes and try again.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Dim ex As Exception = Nothing

        ex = LlenarTarifa()
        If Not ex Is Nothing Then
            MessageBox.Show(ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Cleared only here, so a False value means dataSetTarifa holds the rows just built.
            _cancel = False
            Close()
        End If

    End Sub

#Region "NO permitir el ingreso manual"

    ''' <summary>
    ''' The same Enter-to-Tab handling, for the heavy-axle (P) column.
    ''' </summary>
    Private Sub txtTarifaM1P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaM1P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaA1P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaA1P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaB2P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB2P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC2P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC2P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaB3P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB3P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC3P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC3P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaB4P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaB4P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC4P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC4P.KeyPress
        SimularTab(e)
    End Sub

    Private Sub txtTarifaC5P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC5P.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtTarifaC6P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC6P.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtTarifaC7P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC7P.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtTarifaC8P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC8P.KeyPress
        SimularTab(e)
    End Sub
    Private Sub txtTarifaC9P_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTarifaC9P.KeyPress
        SimularTab(e)
    End Sub

#Region "Obtener Foco"

    ''' <summary>
    ''' Highlight-and-default handlers for the boxes in the P column.
    ''' </summary>
    Private Sub txtTarifaM1P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaM1P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaM1P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaM1P.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaA1P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaA1P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaA1P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaA1P.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaB2P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB2P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaB2P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB2P.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC2P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC2P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC2P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC2P.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaB3P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB3P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaB3P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB3P.LostFocus
        PerderFoco(sender, e)
    End Sub

    Private Sub txtTarifaC3P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC3P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC3P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC3P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaB4P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaB4P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaB4P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaB4P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC4P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC4P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC4P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC4P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC5P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC5P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC5P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC5P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC6P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC6P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC6P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC6P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC7P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC7P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC7P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC7P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC8P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC8P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC8P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC8P.LostFocus
        PerderFoco(sender, e)
    End Sub
    Private Sub txtTarifaC9P_GotFocus(sender As Object, e As EventArgs) Handles txtTarifaC9P.GotFocus
        ObtenerFoco(sender, e)
    End Sub

    Private Sub txtTarifaC9P_LostFocus(sender As Object, e As EventArgs) Handles txtTarifaC9P.LostFocus
        PerderFoco(sender, e)
    End Sub


#End Region

#End Region

    ''' <summary>
    ''' Opens the on-screen keypad form without making it modal, so this form stays usable while the
    ''' keypad is shown.
    ''' </summary>
    Private Sub PictureTeclado_Click(sender As Object, e As EventArgs) Handles PictureTeclado.Click
        ' Disabling the picture prevents a second click from opening another keypad. This form
        ' does not re-enable it.
        PictureTeclado.Enabled = False
        ' The keypad receives this form instance, which gives it access to public members such as
        ' _objetoTextBox.
        Dim teclado As frmTecladoEdicionTarifa = New frmTecladoEdicionTarifa(Me)
        teclado.Show()
        ' The position is set after Show, so the keypad is placed at fixed screen coordinates
        ' whatever its start position was.
        teclado.Location = New Point(500, 250)
    End Sub
End Class
