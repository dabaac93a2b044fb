' Shows the rows of the estadodispositivos table in a grid when the form loads and again on each
' Consultar click. Both paths run MostrarDetalleAlarma, which queries through the form-wide _datos
' connection and checks the result with _validacion. The method puts the row count in a label and
' reports any exception in a message box instead of letting it escape.
Imports System.IO.Ports
Imports Negocio
Imports Negocio.Entidades

Public Class frmAlarmaDispositivos

    Dim _excepcion As Exception = Nothing
    Dim _mensaje As String = String.Empty
    Dim _datos As ConexionDatos = New ConexionDatos(True, 0)
    Dim _fuenteDatos As DataSet = New DataSet()
    Dim _consulta As String = String.Empty
    Dim _validacion As New Validaciones()
    Public ImpresoraActiva As Boolean
    Public _marcaImpresora As String
    Dim _cadenaBoleto As String
    Dim _puertoSerial As Integer = 0
    Dim _velocidad As Integer = 0
    Private WithEvents _PuertoImpresora As New SerialPort
    Dim _sesion As Sesion
    ''' <summary>
    ''' Shows the wait cursor for the whole query, reuses the shared _consulta field for the SQL
    ''' text, and binds the first table of the result to dgvLista.
    ''' </summary>
    Private Sub MostrarDetalleAlarma()
        Me.Cursor = Cursors.WaitCursor


        Try
            Dim Origen As New DataSet


            _consulta = "select * from estadodispositivos"


            Origen = _datos.ObtenerFuenteDeDatos(_consulta)


            ' When the dataset fails validation, only a warning appears and the grid and label
            ' keep whatever an earlier call showed.
            If Not _validacion.EsFuenteDatosValido(Origen) Then
                MessageBox.Show("Datos no encontrados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Else

                dgvLista.DataSource = Origen.Tables(0)
                dgvLista.Refresh()
                ' vbNewLine puts the count on a second line, so five grid rows show as Filas: then
                ' 5 below it.
                Me.lblFilasEncontradas.Text = "Filas: " & vbNewLine & dgvLista.Rows.Count

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Placed after the Try block, so the cursor is restored both after success and after a
        ' caught exception.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        MostrarDetalleAlarma()
    End Sub

    Private Sub frmAlarmaDispositivos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fixes the window near the top-left corner before the first query runs.
        Me.Location = New Point(10, 2)
        MostrarDetalleAlarma()
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

End Class
