Imports System.IO
Imports System.Net

''' <summary>
''' Sends a caption (titulación) to the AIX365 caption camera through its JSON interface.
''' </summary>
Public Class DllTitulacionAIX

    ''' <summary>"OK" after the camera accepted the last caption, otherwise what it answered.</summary>
    Public _respuesta As String

    ''' <summary>
    ''' POSTs the JSON to the url with Basic authentication. The camera accepts with a 2xx answer
    ''' that reports no error; an answer naming an error is kept in _respuesta as it came. A failed
    ''' request (no connection, HTTP error status) throws.
    ''' </summary>
    Public Sub EnviarTitulacion(usuario As String, password As String, url As String, json As String)
        Dim peticion As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
        peticion.Method = "POST"
        peticion.ContentType = "application/json"
        peticion.Headers.Add("Authorization", "Basic " & Convert.ToBase64String(Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(usuario & ":" & password)))
        Dim cuerpo As Byte() = Text.Encoding.UTF8.GetBytes(json)
        peticion.ContentLength = cuerpo.Length
        Using flujo As Stream = peticion.GetRequestStream()
            flujo.Write(cuerpo, 0, cuerpo.Length)
        End Using
        Using respuesta As WebResponse = peticion.GetResponse(), lector As New StreamReader(respuesta.GetResponseStream())
            Dim texto As String = lector.ReadToEnd().Trim()
            _respuesta = If(texto.IndexOf("error", StringComparison.OrdinalIgnoreCase) < 0, "OK", texto)
        End Using
    End Sub

End Class
