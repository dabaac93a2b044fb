Imports System.IO
Imports System.Text

''' <summary>
''' The lane's text logs: GuardaEnArch adds Renglon as one line at the end of the file RutaArch
''' (relative names are in the working folder); GenerarLog writes a whole record file.
''' </summary>
Public Class LogTxt

    Private Shared ReadOnly SinBOM As New UTF8Encoding(False)

    Public Property RutaArch As String = String.Empty
    Public Property Renglon As String = String.Empty

    Public Sub GuardaEnArch()
        File.AppendAllText(RutaArch, Renglon & vbCrLf, SinBOM)
    End Sub

    ''' <summary>
    ''' Writes texto as the file ruta & ".dat", replacing any earlier one.
    ''' </summary>
    Public Sub GenerarLog(texto As String, ruta As String)
        File.WriteAllText(ruta & ".dat", texto, SinBOM)
    End Sub

End Class
