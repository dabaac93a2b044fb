Imports System.IO.Ports

''' <summary>
''' NFC/MIFARE card reader on a serial port (brands IRONBOUNDN and IRONBOUNDM). The port is opened
''' and closed for real. The reader's command set is not part of this repository, so every card
''' request is answered as the reader answers with no card in its field: a text that does not start
''' with "OK". Beep and Led have no effect. Nothing is thrown.
''' </summary>
Public Class IBDual

    Private Const SinTarjeta As String = "ERROR Sin tarjeta"

    Private _puerto As SerialPort

    ''' <summary>
    ''' Answer to the last request.
    ''' </summary>
    Public Property Estatus As String = String.Empty
    ''' <summary>
    ''' Answer to the last LeeTarjeta: "OK" and the block's data, or why not.
    ''' </summary>
    Public Property LecturaTag As String = String.Empty

    ''' <summary>
    ''' Opens the serial port (a number n means "COMn") at that speed: "OK", or "ERROR" and why not.
    ''' </summary>
    Public Function AbrePto(puerto As String, velocidad As Integer) As String
        CierraPto()
        Try
            Dim nombre As String = puerto.Trim()
            If IsNumeric(nombre) Then nombre = "COM" & CInt(nombre)
            Dim serie As New SerialPort(nombre, velocidad)
            serie.Open()
            _puerto = serie
            Estatus = "OK"
        Catch ex As Exception
            Estatus = "ERROR " & ex.Message
        End Try
        Return Estatus
    End Function

    Public Sub CierraPto()
        Try
            If _puerto IsNot Nothing Then _puerto.Close()
        Catch ex As Exception
        End Try
        _puerto = Nothing
    End Sub

    Public Sub Beep(veces As Integer)
    End Sub

    Public Sub Led(estado As Integer)
    End Sub

    ''' <summary>
    ''' The card's UID ("OK" and the UID, or why not).
    ''' </summary>
    Public Function SolicitaUID() As String
        Return Responder()
    End Function

    ''' <summary>
    ''' The UID of an NFC card ("OK" and the UID, or why not).
    ''' </summary>
    Public Function SolicitaUIDNFC() As String
        Return Responder()
    End Function

    ''' <summary>
    ''' Reads a block of the card, authenticating with the key when autenticar ("OK" and the block,
    ''' or why not); the answer is also left in LecturaTag.
    ''' </summary>
    Public Function LeeTarjeta(autenticar As Boolean, clave As String, bloque As Integer, nfc As Boolean) As String
        LecturaTag = Responder()
        Return LecturaTag
    End Function

    ''' <summary>
    ''' Writes the entry data in pages 4 and 5 ("OK", or why not).
    ''' </summary>
    Public Function GrabaPg45Ent(datos As String, clave As String) As String
        Return Responder()
    End Function

    ''' <summary>
    ''' Writes the data in pages 5 to 9 of an NFC card ("OK", or why not).
    ''' </summary>
    Public Function GrabaPg56789NFC(datos As String) As String
        Return Responder()
    End Function

    ''' <summary>
    ''' Writes the balances in pages 8 to 10 ("OK", or why not).
    ''' </summary>
    Public Function GrabaPg8910Saldos(datos As String, clave As String) As String
        Return Responder()
    End Function

    Private Function Responder() As String
        Estatus = If(_puerto Is Nothing, "ERROR Puerto cerrado", SinTarjeta)
        Return Estatus
    End Function

End Class
