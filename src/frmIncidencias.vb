Imports Negocio

''' <summary>
''' Incident picker: one button per row of the Alarma catalogue. After it closes the caller reads
''' _excentoID (the chosen AlarmaID, 0 when nothing was chosen) and _tipoExcento (its
''' description).
''' </summary>
Public Class frmIncidencias

    Private _conexionDatos As ConexionDatos
    ''' <summary>
    ''' Zero means nothing was chosen; Load resets both results, so a reused instance never returns
    ''' an earlier pick.
    ''' </summary>
    Public _excentoID As Integer = 0
    Public _tipoExcento As String = String.Empty

    Private Sub frmIncidencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _excentoID = 0
        _tipoExcento = String.Empty
        _conexionDatos = New ConexionDatos(True, 0)
        MostrarIncidencias()
    End Sub

    Private Sub MostrarIncidencias()
        Try
            ' Sorted by description, so the buttons are added to PanelIncidencias in alphabetical
            ' order.
            Dim fuenteDatos As DataSet = _conexionDatos.ObtenerFuenteDeDatos("Select AlarmaID, Descripcion From Alarma order by Descripcion")
            ' With no rows no buttons are made, and only Cancelar or closing the window remains,
            ' both leaving _excentoID at 0.
            If Not _conexionDatos.EsFuenteDatosValido(fuenteDatos) Then
                lblEstatus.Text = "No existen incidencias en el catálogo."
                Exit Sub
            End If
            For Each fila As DataRow In fuenteDatos.Tables(0).Rows
                Dim btnIncidencia As New Button()
                ' The AlarmaID travels in the button's Name so Incidencia_Click can read it back
                ' with CInt; the trimmed description in Text becomes _tipoExcento.
                btnIncidencia.Name = fila("AlarmaID").ToString
                btnIncidencia.Text = fila("Descripcion").ToString.Trim
                btnIncidencia.Size = New Size(180, 70)
                btnIncidencia.BackColor = Color.SteelBlue
                btnIncidencia.ForeColor = Color.White
                btnIncidencia.FlatStyle = FlatStyle.Flat
                AddHandler btnIncidencia.Click, AddressOf Incidencia_Click
                PanelIncidencias.Controls.Add(btnIncidencia)
            Next
        Catch ex As Exception
            ' An error mid-loop shows its message here, and buttons already added stay usable.
            lblEstatus.Text = ex.Message
        End Try
    End Sub

    Private Sub Incidencia_Click(sender As Object, e As EventArgs)
        Dim boton As Button = DirectCast(sender, Button)
        ' Every catalogue button shares this handler, so the sender identifies the row: a button
        ' named "3" sets _excentoID to 3.
        _excentoID = CInt(boton.Name)
        _tipoExcento = boton.Text
        Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        _excentoID = 0
        _tipoExcento = String.Empty
        Close()
    End Sub

End Class
