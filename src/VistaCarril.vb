Option Compare Text
Imports System.Drawing.Printing

Public Class VistaCarril

    Private _imprimiTitulacion As New PrintDocument
    Private _vista As frmCarril

    Public Sub New(frm As frmCarril)
        Me._vista = frm
    End Sub

    Public Sub MostrarMSJ(v As String)

    End Sub


    Private _cadenaTitulacion As String

    Public Property CadenaTitulacion() As String
        Get
            Return _cadenaTitulacion
        End Get
        Set(ByVal value As String)
            _cadenaTitulacion = value
        End Set
    End Property


    Private _caracter As String

    Public Property Caracter() As String
        Get
            Return _caracter
        End Get
        Set(ByVal value As String)
            _caracter = value
        End Set
    End Property


    Public Sub GenerarTitulacionHikVisionPos()
        If Not String.IsNullOrEmpty(CadenaTitulacion) Then
            'si se requiere imprimir una titulacion
            RemoveHandler _imprimiTitulacion.PrintPage, AddressOf ImprimirTitulacion
            AddHandler _imprimiTitulacion.PrintPage, AddressOf ImprimirTitulacion
            _imprimiTitulacion.Print()
        End If
    End Sub

    Public Sub ImprimirTitulacion(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim cadaLinea As String() = {}
        ' Any other separator, or Nothing, leaves cadaLinea empty, and a blank page still prints.
        Select Case Caracter
            Case ";"
                cadaLinea = Split(CadenaTitulacion, ";", -1, CompareMethod.Text)

            Case vbCrLf
                cadaLinea = Split(CadenaTitulacion, vbCrLf, -1, CompareMethod.Text)
        End Select

        Dim miFont As New Font("Arial", 9, FontStyle.Regular)
        Dim alturaTitulo As Integer = 0
        For Each linea As String In cadaLinea
            alturaTitulo += 10
            linea = linea.Trim
            ' A 30-character line becomes its first 24 characters plus "...", 27 characters in
            ' all. Lines of 25 or 26 characters are kept whole.
            If linea.Length >= 27 Then
                linea = linea.Substring(0, 24) & "..."
            End If
            e.Graphics.DrawString(linea, miFont, Brushes.Black, 0, alturaTitulo)
        Next
        miFont.Dispose()

        e.HasMorePages = False  'aqui debe ser False para que no imprima 2 boletos
        CadenaTitulacion = "" 'Para que solo imprima una vez
    End Sub

End Class
