' A dialog that reads this booth's active exempt entries that have an image and shows each one as
' a button, laid out five to a row. The constructor stores whether plates must be entered, the
' form position and the booth ID, and Load then builds the buttons. A click may first open
' frmPlacas to collect plates, then writes the chosen entry to the public fields and closes the
' form. The caller reads _excentoID afterwards: -1 after the close button, otherwise the chosen ID
' or the 0 set on load.
Imports System.Data.SqlClient
Imports Negocio
Imports Ensamblado
Public Class frmExcentos

    Dim _dataSet As DataSet
    Dim _conexionDatos As ConexionDatos
    Dim _consulta As String = String.Empty
    Dim _resultado As String = String.Empty
    Dim _controlCountTipos As Integer = 0
    ''' <summary>
    ''' Top-left of the current button row; only Y changes, moving down 78 pixels for each new row.
    ''' </summary>
    Dim _controlLocationImageTipos As New Point(5, 15)
    Dim _espaciadoTipos As Integer = 0
    Dim _conteoTipos As Integer = 0
    ''' <summary>
    ''' Result fields for the caller, filled only by a button click or the close button.
    ''' </summary>
    Public _excentoID As Integer = 0
    Public _placas As String = String.Empty
    Public _tipoExcento As String = String.Empty
    Dim _solicitarPlacas As Boolean
    Dim _posicionX As Integer
    Dim _posicionY As Integer
    Dim _casetaID As Integer = 0
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const MOUSE_MOVE As Integer = &HF012

    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)

    ''' <summary>
    ''' Releases the mouse capture and then sends the window a system command, so the form can be
    ''' dragged while the left button is held.
    ''' </summary>
    Private Sub moverForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, MOUSE_MOVE, 0)
    End Sub

    Sub New(solicitarPlacas As Boolean, posicionX As Integer, posicionY As Integer, casetaID As Integer)
        InitializeComponent()
        _solicitarPlacas = solicitarPlacas
        _posicionX = posicionX
        _posicionY = posicionY
        _casetaID = casetaID
    End Sub

    Private Sub MostrarImagenTipos()
        Try
            Dim myPaneTipos As New Panel
            myPaneTipos.Location = New System.Drawing.Point(5, 30)
            myPaneTipos.Name = "PanelTipos"
            myPaneTipos.Size = New System.Drawing.Size(900, 1000)
            myPaneTipos.TabIndex = 10
            Controls.Add(myPaneTipos)
            ' The booth ID is joined into the SQL text, and ordering by Dependencia sets the
            ' button order.
            _consulta = "select ExcentoID,IsNull(Dependencia,'NoAsigando') as Dependencia,IsNull(Imagen,'') As Imagen From Excentos where CasetaID=" & _casetaID & " And EsActivo=1 and Imagen Is not Null  " & _
                " order by Dependencia"
            _dataSet = New DataSet
            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)


            If Not _dataSet Is Nothing Then
                If _dataSet.Tables.Count > 0 Then
                    If _dataSet.Tables(0).Rows.Count > 0 Then
                        For Each row As DataRow In _dataSet.Tables(0).Rows
                            ' After five buttons the column and spacing reset. Example: buttons
                            ' one to five sit at X 5, 155, 305, 455 and 605 with Y 15, and the
                            ' sixth goes to (5, 93). These counters are fields, so a second call
                            ' would carry on from where the last one stopped.
                            If _conteoTipos = 5 Then
                                _conteoTipos = 0
                                _controlLocationImageTipos.Y += 78
                                _espaciadoTipos = 0
                            End If
                            'Creando botones
                            Dim btnTipo As New Button()
                            ' The button's Name holds ExcentoID, which the click handler turns
                            ' back into a number with CInt.
                            btnTipo.Name = row("ExcentoID").ToString
                            btnTipo.Location = New Point(_controlLocationImageTipos.X + _espaciadoTipos, _controlLocationImageTipos.Y)
                            btnTipo.Text = row("Dependencia").ToString
                            btnTipo.Size = New Size(140, 70)
                            btnTipo.BackColor = Color.SteelBlue
                            btnTipo.ForeColor = Color.White
                            btnTipo.FlatStyle = FlatStyle.Flat
                            btnTipo.FlatAppearance.BorderSize = 0
                            btnTipo.Font = New System.Drawing.Font("Sofia Pro Light", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                            myPaneTipos.Controls.Add(btnTipo)
                            AddHandler btnTipo.Click, AddressOf enlaceTipo_Click
                            _conteoTipos += 1
                            _espaciadoTipos += 150
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub enlaceTipo_Click(sender As System.Object, e As System.EventArgs)
        If TypeOf sender Is Button Then
            _placas = String.Empty
            If _solicitarPlacas Then
                Dim formPlacas As New frmPlacas
                formPlacas.ShowDialog()
                _placas = formPlacas.txtObservaciones.Text
                formPlacas.Dispose()
            End If
            ' When plates are required but none were entered, the form stays open, shows a message
            ' and leaves the result fields unchanged.
            If _solicitarPlacas And _placas.Trim.Length <= 0 Then
                lblEstatus.Text = "FAVOR DE SELECCIONAR NUEVAMENTE UNA DEPENDENCIA"
                Exit Sub
            End If
            _excentoID = CInt(DirectCast(sender, Button).Name)
            _tipoExcento = DirectCast(sender, Button).Text
            Me.Close()
        End If
    End Sub

    Private Sub frmCatalogoExcentos_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Location = New Point(_posicionX, _posicionY)
        ' Clears any earlier choice before the buttons are built.
        _excentoID = 0
        _tipoExcento = String.Empty
        _conexionDatos = New ConexionDatos(True, 0)
        MostrarImagenTipos()
    End Sub


    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' -1 marks a cancel, which differs from the 0 left when the form closes in any other way.
        _excentoID = -1
        _tipoExcento = String.Empty
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pressing the left button on the form or on Panel1 both start a drag.
    ''' </summary>
    Private Sub frmExcentos_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If (e.Button = MouseButtons.Left) Then
            moverForm()
        End If
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown
        If (e.Button = MouseButtons.Left) Then
            moverForm()
        End If
    End Sub
End Class
