Imports System.Drawing
Imports System.Globalization
Imports System.IO

''' <summary>
''' Plate camera that leaves one picture per read in a folder (Fichero), named after the plate it
''' read: "ABC1234.jpg", or "ABC1234-2.jpg" for a further picture of the same plate. Placa and
''' LeerPlacaPost read the plates from the pictures there; MueveArchs moves them to the backup folder
''' once the vehicle has gone. With no camera (no folder, no pictures) there is simply no plate;
''' nothing is thrown.
''' </summary>
Public Class LecturaCamaraOCR

    Private Shared ReadOnly Extensiones As String() = {".jpg", ".jpeg", ".png", ".bmp"}

    ''' <summary>
    ''' The camera's own folder.
    ''' </summary>
    Public Property FicheroPrincipal As String = String.Empty
    ''' <summary>
    ''' Folder the plates are read from.
    ''' </summary>
    Public Property Fichero As String = String.Empty
    Public Property MarcaCamara As String = String.Empty
    ''' <summary>
    ''' 1: backed-up pictures older than TiempoEliminaPlaca days are deleted.
    ''' </summary>
    Public Property EliminarPlacas As Byte
    Public Property TiempoEliminaPlaca As Byte
    ''' <summary>
    ''' Backup folder of the pictures already used.
    ''' </summary>
    Public Property FtpResplaldoPlaca As String = String.Empty

    ''' <summary>
    ''' Deletes the old backed-up pictures when EliminarPlacas is 1.
    ''' </summary>
    Public Sub Initialize()
        If EliminarPlacas <> 1 OrElse Not Directory.Exists(FtpResplaldoPlaca) Then Return
        Dim limite As Date = Now.AddDays(-TiempoEliminaPlaca)
        For Each archivo As FileInfo In Imagenes(FtpResplaldoPlaca)
            Try
                If archivo.LastWriteTime < limite Then archivo.Delete()
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Moves the pictures of the camera folder to the backup folder (a name already there is
    ''' replaced).
    ''' </summary>
    Public Sub MueveArchs()
        If Not Directory.Exists(FtpResplaldoPlaca) Then Return
        For Each archivo As FileInfo In Imagenes(Fichero)
            Try
                Dim destino As String = Path.Combine(FtpResplaldoPlaca, archivo.Name)
                If File.Exists(destino) Then File.Delete(destino)
                archivo.MoveTo(destino)
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The plate of the newest picture, or "" when there is none.
    ''' </summary>
    Public ReadOnly Property LeerPlacaPost As String
        Get
            Dim archivo As FileInfo = Imagenes(Fichero).OrderByDescending(Function(a) a.LastWriteTime).FirstOrDefault()
            Return If(archivo Is Nothing, String.Empty, PlacaDe(archivo))
        End Get
    End Property

    ''' <summary>
    ''' The plates read, one row each, the most read first (columns Placa, Leidas, Modificado, Path,
    ''' PlacaImg with the newest picture of the plate, or imagenDefault when it cannot be loaded).
    ''' The plate of the previous vehicle (ultimaPlaca) is left out. Nothing when the camera gave no
    ''' picture.
    ''' </summary>
    Public Function Placa(ultimaPlaca As String, imagenDefault As String) As DataTable
        Dim archivos As List(Of FileInfo) = Imagenes(Fichero)
        If archivos.Count = 0 Then Return Nothing

        Dim tabla As New DataTable("Placas")
        tabla.Columns.Add("Placa", GetType(String))
        tabla.Columns.Add("Leidas", GetType(Integer))
        tabla.Columns.Add("Modificado", GetType(String))
        tabla.Columns.Add("Path", GetType(String))
        tabla.Columns.Add("PlacaImg", GetType(Image))
        Dim grupos = archivos.GroupBy(Function(a) PlacaDe(a), StringComparer.OrdinalIgnoreCase).
                              Where(Function(g) Not String.Equals(g.Key, If(ultimaPlaca, String.Empty).Trim(), StringComparison.OrdinalIgnoreCase)).
                              OrderByDescending(Function(g) g.Count()).
                              ThenByDescending(Function(g) g.Max(Function(a) a.LastWriteTime))
        For Each grupo In grupos
            Dim ultimo As FileInfo = grupo.OrderByDescending(Function(a) a.LastWriteTime).First()
            tabla.Rows.Add(grupo.Key, grupo.Count(), ultimo.LastWriteTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture),
                           ultimo.FullName, If(CargarImagen(ultimo.FullName), CargarImagen(imagenDefault)))
        Next
        Return tabla
    End Function

    ''' <summary>
    ''' The plate a picture is named after: its name up to the first "-".
    ''' </summary>
    Private Shared Function PlacaDe(archivo As FileInfo) As String
        Dim nombre As String = Path.GetFileNameWithoutExtension(archivo.Name)
        Dim guion As Integer = nombre.IndexOf("-"c)
        Return If(guion > 0, nombre.Substring(0, guion), nombre).Trim()
    End Function

    Private Shared Function Imagenes(carpeta As String) As List(Of FileInfo)
        Try
            If String.IsNullOrEmpty(carpeta) OrElse Not Directory.Exists(carpeta) Then Return New List(Of FileInfo)
            Return New DirectoryInfo(carpeta).GetFiles().
                Where(Function(a) Extensiones.Contains(a.Extension.ToLowerInvariant())).ToList()
        Catch ex As IOException
            Return New List(Of FileInfo)
        Catch ex As UnauthorizedAccessException
            Return New List(Of FileInfo)
        End Try
    End Function

    ''' <summary>
    ''' The picture, read into memory so the file stays free to be moved; Nothing when it cannot be
    ''' read.
    ''' </summary>
    Private Shared Function CargarImagen(ruta As String) As Image
        Try
            Using flujo As New MemoryStream(File.ReadAllBytes(ruta)), imagen As Image = Image.FromStream(flujo)
                Return New Bitmap(imagen)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
