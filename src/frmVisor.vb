Imports System.IO
Imports Negocio.Entidades

''' <summary>
''' The "Log" screen of the configuration menu: lists the log files the lane writes in its program
''' folder (the LogTxt day files and the *.txt/*.dat logs), newest first, and shows the chosen one.
''' </summary>
Public Class frmVisor

    ''' <summary>
    ''' The menu passes the lane's session; the viewer only reads files.
    ''' </summary>
    Public Sub New(ByVal sesion As Sesion)
        InitializeComponent()
    End Sub

    Private Sub frmVisor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim extensiones As String() = {"", ".txt", ".dat", ".log"}
        Dim archivos = New DirectoryInfo(Application.StartupPath).GetFiles() _
            .Where(Function(f) extensiones.Contains(f.Extension.ToLowerInvariant())) _
            .OrderByDescending(Function(f) f.LastWriteTime)
        For Each archivo As FileInfo In archivos
            lstArchivos.Items.Add(archivo.Name)
        Next
        If lstArchivos.Items.Count = 0 Then
            txtContenido.Text = "No existen archivos de log."
        End If
    End Sub

    ''' <summary>
    ''' The lane may be appending to the file, so it is opened for reading with writers allowed.
    ''' </summary>
    Private Sub lstArchivos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstArchivos.SelectedIndexChanged
        If lstArchivos.SelectedItem Is Nothing Then Exit Sub
        Try
            Dim ruta As String = Path.Combine(Application.StartupPath, lstArchivos.SelectedItem.ToString)
            Using lector As New StreamReader(New FileStream(ruta, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                txtContenido.Text = lector.ReadToEnd()
            End Using
        Catch ex As Exception
            txtContenido.Text = "No se pudo leer el archivo. Causa: " & ex.Message
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
