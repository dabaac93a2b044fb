Imports System.IO

''' <summary>
''' Checks and texts the lane screens share: whether a device is active, whether a query returned
''' rows, and the description and picture of a vehicle classification. A classification is a class
''' key ("T01A", "T02B") or a class with extra axles: type, axle type, two-digit extra-axle count
''' and class letter ("T01L03A", "T09P05C").
''' </summary>
Public Class Validaciones

    ''' <summary>
    ''' Folder the lane loads its vehicle pictures from.
    ''' </summary>
    Private Const CarpetaImagenes As String = "../../Resources/"

    ''' <summary>
    ''' True when the devices of the plaza (Dispositivo rows) hold an active one of that kind
    ''' (column Dispositivo, e.g. "DISPLAY", "IMPRESORA").
    ''' </summary>
    Public Function Activo(dispositivo As String, dispositivos As DataSet) As Boolean
        If Not EsFuenteDatosValido(dispositivos) Then Return False
        For Each fila As DataRow In dispositivos.Tables(0).Rows
            If String.Equals(Convert.ToString(fila("Dispositivo")).Trim(), dispositivo, StringComparison.OrdinalIgnoreCase) AndAlso
               Not IsDBNull(fila("Activo")) AndAlso Convert.ToBoolean(fila("Activo")) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the first table of the DataSet has rows.
    ''' </summary>
    Public Function EsFuenteDatosValido(fuente As DataSet) As Boolean
        Return fuente IsNot Nothing AndAlso fuente.Tables.Count > 0 AndAlso fuente.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' What the vehicle is, as the lane shows it: "Auto", "Moto", "Bus 3 Ejes", "Carga 5 Ejes",
    ''' "Auto + 2 Ejes", "Carga 14 Ejes". An unknown classification gives itself back.
    ''' </summary>
    Public Function ObtenerDescripcion(vehiculo As String) As String
        Dim partes As String() = ObtenerDescripcionClase(vehiculo).Split("-"c)
        If partes.Length < 2 OrElse Not partes(1).StartsWith("+") Then Return partes(0)
        Return partes(0) & " + " & partes(1).Substring(1)
    End Function

    ''' <summary>
    ''' The description in two parts joined by "-", for the three-line display: the class and then
    ''' either its letter ("Auto-A") or its extra axles ("Auto-+2 Ejes"); trucks and buses with extra
    ''' axles count them in the class ("Carga 14 Ejes-C"). An unknown classification gives itself
    ''' back in the first part and nothing in the second.
    ''' </summary>
    Public Function ObtenerDescripcionClase(vehiculo As String) As String
        Dim tipo As String = String.Empty, letra As String = String.Empty
        Dim ejesEE As Integer
        If Not Descomponer(vehiculo, tipo, letra, ejesEE) Then Return If(vehiculo, String.Empty).Trim() & "-"
        Dim ejes As Integer = CInt(tipo.Substring(1)) + ejesEE
        Select Case letra
            Case "A"
                Return "Auto-" & If(ejesEE > 0, "+" & ejesEE & " Ejes", "A")
            Case "M"
                Return "Moto-" & If(ejesEE > 0, "+" & ejesEE & " Ejes", "M")
            Case "B"
                Return "Bus " & ejes & " Ejes-B"
            Case Else
                Return "Carga " & ejes & " Ejes-C"
        End Select
    End Function

    ''' <summary>
    ''' Base name of the picture of the vehicle in the lane's picture folder ("T01A", "T01A+3",
    ''' "T09C+5"), or "NOT" when there is no picture for it.
    ''' </summary>
    Public Function ObtenerImagenPRE(vehiculo As String) As String
        Dim tipo As String = String.Empty, letra As String = String.Empty
        Dim ejesEE As Integer
        If Not Descomponer(vehiculo, tipo, letra, ejesEE) Then Return "NOT"
        Dim nombre As String = tipo & letra & If(ejesEE > 0, "+" & ejesEE, String.Empty)
        Return If(File.Exists(CarpetaImagenes & nombre & ".png"), nombre, "NOT")
    End Function

    ''' <summary>
    ''' Splits a classification into its type ("T01"), class letter and extra-axle count.
    ''' </summary>
    Private Shared Function Descomponer(vehiculo As String, ByRef tipo As String, ByRef letra As String, ByRef ejesEE As Integer) As Boolean
        Dim clase As String = If(vehiculo, String.Empty).Trim().ToUpperInvariant()
        tipo = String.Empty
        letra = String.Empty
        ejesEE = 0
        If clase.Length <> 4 AndAlso clase.Length <> 7 Then Return False
        Dim numero As Integer
        If clase(0) <> "T"c OrElse Not Integer.TryParse(clase.Substring(1, 2), numero) Then Return False
        letra = clase.Substring(clase.Length - 1)
        If "ABCM".IndexOf(letra, StringComparison.Ordinal) < 0 Then Return False
        If clase.Length = 7 AndAlso Not Integer.TryParse(clase.Substring(4, 2), ejesEE) Then Return False
        tipo = clase.Substring(0, 3)
        Return True
    End Function

End Class
