' Stand-in for ProyectoCAPUFE.CAPUFE, the toll authority's cipher for the ticket's electronic
' signature, which cannot be had here. It does not cipher: it returns a digest of the text, so the
' result still depends on every character of the input.
Imports System.Security.Cryptography
Imports System.Text

Namespace ProyectoCAPUFE

    Public Class CAPUFE

        ''' <summary>
        ''' Returns in resultado 32 upper-case hex digits computed from texto (the first 16 bytes of
        ''' its SHA-256 digest).
        ''' </summary>
        Public Sub cifraCadena(ByVal texto As String, ByRef resultado As String)
            Using sha As SHA256 = SHA256.Create()
                Dim digest = sha.ComputeHash(Encoding.UTF8.GetBytes(texto))
                resultado = BitConverter.ToString(digest, 0, 16).Replace("-", "")
            End Using
        End Sub

    End Class

End Namespace
