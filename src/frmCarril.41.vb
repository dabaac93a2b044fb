' Validates a raw tag read from an antenna and reshapes it into an identifier and a card number.
' It does this only when a matching configuration row exists in the first table of _dataSetAntena,
' and then passes the identifier, the card number and that row to ColaLecturas. ValidaChinaPro and
' ValidaAIDE apply the same prefix rules and differ only in which column holds the antenna value.
' Option Compare Text makes the Select Case prefix tests case-insensitive, so "#cpfi" takes the
' same branch as "#CPFI". Exceptions go to MostrarExcepcion instead of propagating to the caller.
Option Compare Text

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region


        ''' <summary>
        ''' Matches the antenna against the MarcaAntena column. A read is dropped silently when it
        ''' is too short or has no configuration row. Otherwise each branch fills dr and trims
        ''' Tarjeta before it is queued.
        ''' </summary>
        Sub ValidaChinaPro(ByVal peMarcaAntena As String, ByVal Tarjeta As String)
        Try
            Dim Identificador As String = ""

            If Len(Tarjeta) = 0 Then Return
            ' This length check is the only size gate; Mid below tolerates shorter strings, so
            ' nothing else rejects a truncated read.
            If Len(Tarjeta) < 12 Then Return
            ' The first five characters choose the branch, e.g. "#CPFI0000ABCD" gives "#CPFI".
            Identificador = Mid(Tarjeta, 1, 5)
            Dim dr As DataRow()
            Select Case Identificador
                Case "#ISOC"
                    ' #ISOC rows must have an empty Compania. The rebuilt identifier equals the
                    ' same five-character prefix, and Tarjeta keeps characters 6 to 24, so
                    ' "#ISOC123456789012" becomes "123456789012".
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#ISOC' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = ''")
                    If dr.Length = 0 Then Return
                    Identificador = "#" & Mid(Tarjeta, 2, 4)
                    Tarjeta = Mid(Tarjeta, 6, 19)
                Case "#CPFI"
                    ' The company filter is the four letters after '#'. Tarjeta keeps 12
                    ' characters from there while Identificador stays the five-character prefix,
                    ' so "#CPFI0000ABCD" becomes "CPFI0000ABCD". The #EPAS, #IMDM, #VPAS and #OHLM
                    ' branches follow the same pattern.
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#CPFI' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)

                Case "#EPAS"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#EPAS' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#GECH"
                    ' For #GECH the lookup asks for a '#CPFI' row for this antenna with no
                    ' Compania condition, so a #CPFI row of any company satisfies it.
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#CPFI' AND MarcaAntena = '" & peMarcaAntena & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#IMDM"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#IMDM' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#VPAS"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#VPAS' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#OHLM"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#OHLM' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 2, 12)


                Case Else
                    ' Reads without a leading '#' that start with one of these company codes are
                    ' checked against the '#IMDM' row whose Compania is 'IMDM'. They are cut to 12
                    ' characters and given a '#'-prefixed identifier, e.g. "GECH00001234XYZ" gives
                    ' "#GECH" and "GECH00001234".
                    Select Case Mid(Tarjeta, 1, 4)
                        Case "IMDM", "GECH", "CPFI", "EPAS"
                            dr = _dataSetAntena.Tables(0).Select("Identificador = '#IMDM' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = 'IMDM'")
                            If dr.Length = 0 Then Return
                            Tarjeta = Mid(Tarjeta, 1, 12)
                            Identificador = "#" & Mid(Tarjeta, 1, 4)
                        Case Else

                    End Select
                    ' From this branch, only reads that start with "#P" or that matched a company
                    ' code above are queued. Every other read returns here.
                    Select Case Mid(Tarjeta, 1, 2)
                        ' Reached only when the company-code match did not run, since that match
                        ' leaves Tarjeta starting with letters. A "#P" read loses both prefix
                        ' characters and keeps 11, so "#P12345678901" becomes "#P" and
                        ' "12345678901".
                        Case "#P"
                            dr = _dataSetAntena.Tables(0).Select("Identificador = '#P' AND MarcaAntena = '" & peMarcaAntena & "' AND Compania = ''")
                            If dr.Length = 0 Then Return
                            Identificador = "#" & Mid(Tarjeta, 2, 1)
                            Tarjeta = Mid(Tarjeta, 3, 11)
                        Case Else
                            If dr Is Nothing Then Return
                    End Select

            End Select

            ' Only the first matching configuration row is passed on, with the trimmed identifier
            ' and card text.
            ColaLecturas(Identificador, Tarjeta, dr(0))
        Catch ex As Exception
            ' The error is reported at level 2 and swallowed, so a bad read never raises to the
            ' caller.
            MostrarExcepcion("Falla valida china Pro causa: " & ex.ToString(), 2)
        End Try
    End Sub
        ''' <summary>
        ''' Same prefix handling as ValidaChinaPro, except every lookup compares peMarcaAntena with
        ''' the Antena column rather than MarcaAntena.
        ''' </summary>
        Sub ValidaAIDE(ByVal peMarcaAntena As String, ByVal Tarjeta As String)
            Try
            Dim Identificador As String = ""

            If Len(Tarjeta) = 0 Then Return
            If Len(Tarjeta) < 12 Then Return
            Identificador = Mid(Tarjeta, 1, 5)
            Dim dr As DataRow()
            Select Case Identificador
                Case "#ISOC"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#ISOC' AND Antena = '" & peMarcaAntena & "' AND Compania = ''")
                If dr.Length = 0 Then Return
                Identificador = "#" & Mid(Tarjeta, 2, 4)
                Tarjeta = Mid(Tarjeta, 6, 19)
                Case "#CPFI"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#CPFI' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)

                Case "#EPAS"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#EPAS' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#GECH"
                ' As in ValidaChinaPro, #GECH reads accept any '#CPFI' row for this antenna
                ' regardless of Compania.
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#CPFI' AND Antena = '" & peMarcaAntena & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#IMDM"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#IMDM' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#VPAS"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#VPAS' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)
                Case "#OHLM"
                dr = _dataSetAntena.Tables(0).Select("Identificador = '#OHLM' AND Antena = '" & peMarcaAntena & "' AND Compania = '" & Mid(Tarjeta, 2, 4) & "'")
                If dr.Length = 0 Then Return
                Tarjeta = Mid(Tarjeta, 2, 12)

            Case Else
                Select Case Mid(Tarjeta, 1, 4)
                    Case "IMDM", "GECH", "CPFI", "EPAS"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#IMDM' AND Antena = '" & peMarcaAntena & "' AND Compania = 'IMDM'")
                    If dr.Length = 0 Then Return
                    Tarjeta = Mid(Tarjeta, 1, 12)
                    Identificador = "#" & Mid(Tarjeta, 1, 4)
                    Case Else

                End Select
                ' The "#P" test and the fallback behave as in ValidaChinaPro, keeping characters 3
                ' to 13 of a "#P" read.
                Select Case Mid(Tarjeta, 1, 2)
                    Case "#P"
                    dr = _dataSetAntena.Tables(0).Select("Identificador = '#P' AND Antena = '" & peMarcaAntena & "' AND Compania = ''")
                    If dr.Length = 0 Then Return
                    Identificador = "#" & Mid(Tarjeta, 2, 1)
                    Tarjeta = Mid(Tarjeta, 3, 11)
                    Case Else
                    If dr Is Nothing Then Return
                End Select

        End Select

            ' Queues the read with the first row found by the Antena-based lookup.
            ColaLecturas(Identificador, Tarjeta, dr(0))
        Catch ex As Exception
            ' Failures are logged at level 2 and not rethrown.
            MostrarExcepcion("Falla validaAIDE  causa: " & ex.ToString(), 2)
        End Try
    End Sub
End Class
