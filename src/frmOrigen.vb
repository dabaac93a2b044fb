' Lets the user pick a tramo of the active caseta, using buttons built from the database. On load
' it opens a ConexionDatos, reads the lowest active caseta ID, then queries the tramos of an
' active caseta and lays out one button per tramo inside a new panel. Clicking a button stores
' that tramo's ID and description in public fields and closes the form. Cancel clears those fields
' and sets _cancelar. Callers read _tramoID, _tramo and _cancelar after the form closes, and the
' connection must be created before either query runs.
Imports Negocio

Public Class frmOrigen
    '--- Atributos ---
    Private _dataSet As DataSet
    Private _conexionDatos As ConexionDatos
    Private _consulta As String = String.Empty
    Private _resultado As String = String.Empty
    Private _controlCountTipos As Integer = 0
    ''' <summary>
    ''' Layout state for the tramo buttons: this point is the origin of the current row,
    ''' _espaciadoTipos is the X offset within the row, and _conteoTipos counts the buttons already
    ''' placed in it.
    ''' </summary>
    Private _controlLocationImageTipos As New Point(5, 20)
    Private _espaciadoTipos As Integer = 0
    Private _conteoTipos As Integer = 0
    Public _tramoID As Integer = 0
    Public _placas As String = String.Empty
    Public _tramo As String = String.Empty
    Private _solicitarPlacas As Boolean
    Private _tramoCasetaID As Int16 = 0
    Public _cancelar As Boolean = False ' 19/01/2026: Se bandera para cancelar la apertura del acceso.


    Private Sub CargarTramoCaseta()

        ' Reset first, so that an empty result or a swallowed exception leaves the ID at 0 rather
        ' than a previous value.
        _tramoCasetaID = 0
        Try

            _consulta = "Select IsNull(CasetaID,0) As CasetaID from Caseta WHERE EsActivo=1 order by CasetaID;"
            _dataSet = New DataSet

            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If _dataSet Is Nothing Then
                Exit Sub
            Else
                If _dataSet.Tables.Count < 1 Then
                    Exit Sub
                Else
                    If _dataSet.Tables(0).Rows.Count < 1 Then
                        Exit Sub
                    End If
                End If

            End If

            ' Only the first row is used; with the ORDER BY this is the lowest active CasetaID,
            ' and IsNull turns a null ID into 0.
            _tramoCasetaID = CShort(_dataSet.Tables(0).Rows(0)("CasetaID"))

        Catch ex As Exception

        End Try

    End Sub

    Private Sub MostrarImagenTipos()
        '--- Se procede a buscar los tipos de vehiculos ---
        Try

            Dim pCaptura As New Panel
            pCaptura.Location = New Point(5, 20)
            pCaptura.Name = "PanelTipos"
            pCaptura.Size = New Size(1300, 1100)
            pCaptura.TabIndex = 10

            Me.Controls.Add(pCaptura)

            ' The join supplies the Descripcion shown on each button, and the subquery restricts
            ' the rows to a single active caseta.
            _consulta = "select CT.CasetaID,CT.TramoID,T.Descripcion from CasetaTramo CT " & vbCrLf &
                        "                        INNER JOIN Tramo T On CT.TramoID=T.TramoID" & vbCrLf &
                        "                        where CT.CasetaID In (Select Top 1 CasetaID From Caseta where EsActivo=1)"
            _dataSet = New DataSet

            _dataSet = _conexionDatos.ObtenerFuenteDeDatos(_consulta)

            If _dataSet Is Nothing Then
                Exit Sub
            Else
                If _dataSet.Tables.Count < 1 Then
                    Exit Sub
                Else
                    If _dataSet.Tables(0).Rows.Count < 1 Then
                        Exit Sub
                    End If
                End If

            End If

            '--- Se crean los controles (enlaces) referentes a los tipos de vehiculos obtenidos ---
            For Each r As DataRow In _dataSet.Tables(0).Rows
                ' Wraps after four buttons per row. For the fifth button the count resets, Y goes
                ' from 20 to 130 and the X offset goes back to 0. Buttons are 150 wide on a 160
                ' step and 94 tall on a 110 step, leaving 10-pixel and 16-pixel gaps.
                If _conteoTipos = 4 Then
                    _conteoTipos = 0
                    _controlLocationImageTipos.Y += 110
                    _espaciadoTipos = 0
                End If
                Dim link As New Button
                ' The button Name carries the TramoID so the click handler can convert it back
                ' with CInt.
                link.Name = r("TramoID").ToString
                link.Location = New Point(_controlLocationImageTipos.X + _espaciadoTipos, _controlLocationImageTipos.Y)
                link.Text = r("Descripcion").ToString
                link.Size = New Size(150, 94)
                link.BackColor = Color.SteelBlue
                link.FlatStyle = FlatStyle.Flat
                link.FlatAppearance.BorderSize = 0
                link.Font = New Font("Sofia Pro Light", 16, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                link.ForeColor = Color.White
                pCaptura.Controls.Add(link)
                AddHandler link.Click, AddressOf enlaceTipo_Click
                _conteoTipos += 1
                _espaciadoTipos += 160
            Next

        Catch ex As Exception
            ' Unlike CargarTramoCaseta, errors here are shown to the user.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub enlaceTipo_Click(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is Button Then
            ' Depends on the Name set in MostrarImagenTipos holding the numeric TramoID text.
            _tramoID = CInt(CType(sender, Button).Name)
            _tramo = CType(sender, Button).Text
            _cancelar = False
            Me.Close()
        End If
    End Sub

    Private Sub frmOrigen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        _conexionDatos = New ConexionDatos(True, 0)
        CargarTramoCaseta()
        MostrarImagenTipos()
        ' Set after the buttons are built, so closing the form without a button leaves _cancelar
        ' False.
        _cancelar = False

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Clears the selection, so a caller cannot act on a tramo chosen earlier.
        _tramoID = 0
        _tramo = ""
        _cancelar = True ' 19/01/2026: Se bandera para cancelar la apertura del acceso.
        Me.Close()

    End Sub
End Class
