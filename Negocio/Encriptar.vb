''' <summary>
''' The program's own secret hiding (the encrypted lines of lsc.soc, the encrypted connection
''' fields of the Dispositivo rows, the shift record on the USB unit). This build holds no cipher:
''' it neither decodes nor encodes anything. DesEncriptrar gives "" for "" and refuses any other
''' text with an exception (its callers catch it and report the device or server as not linked);
''' Encriptar gives "" (the record file is then written empty, never in plain text).
''' </summary>
Public Class Encriptar

    Public Function DesEncriptrar(texto As String) As String
        If String.IsNullOrEmpty(texto) Then Return String.Empty
        Throw New NotSupportedException("Texto cifrado: esta instalación no lo descifra.")
    End Function

    Public Function Encriptar(texto As String) As String
        Return String.Empty
    End Function

End Class
