''' <summary>
''' Globals of the bank card terminal (TPV) screens: the pinpad object, the merchant data read from
''' it and the choices the screens pass to one another. Module fields: one copy per process.
''' </summary>
Module Program

    Public cpIntegraEMV As New cpIntegracionEMV.cpIntegraEMV

    Public Url As String
    Public URL_PublicKey As String
    Public User As String
    Public Pass As String
    Public Company As String
    Public Branch As String
    Public Country As String
    Public UsrTrx As String

    Public HidePPMoneda As Boolean
    ''' <summary>Amount of the sale, as the DCC choice leaves it.</summary>
    Public TxAmount As String
    ''' <summary>"0" local currency, "1" the card's currency.</summary>
    Public TypeDCC As String
    ''' <summary>The DCC offer (XML) of the pinpad.</summary>
    Public infoDCC As String

    Public FacturaE As Boolean
    Public Points2 As Boolean
    Public PayNoPain As Boolean
    Public pagobAMEX As String
    Public pagobVMC As String
    Public pagobSIP As String
    Public pagomAMEX As String
    Public pagomVMC As String
    Public resProductos As String

    ''' <summary>Text of the operation tab in use ("Venta Banda", "Consumo", "Consulta" ...).</summary>
    Public tabSelected As String
    ''' <summary>Index of the tab selected in frmPrincipalTPV.</summary>
    Public tabGeneral As Integer

    ''' <summary>
    ''' Key filter of an amount box: True (drop the key) unless it is a control key, a digit or the
    ''' first decimal point.
    ''' </summary>
    Public Function isAmount(e As KeyPressEventArgs, texto As String) As Boolean
        If Char.IsControl(e.KeyChar) OrElse (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) Then Return False
        Return Not (e.KeyChar = "."c AndAlso Not texto.Contains("."))
    End Function

    ''' <summary>Key filter of a number box: True (drop the key) unless it is a control key or a digit.</summary>
    Public Function isNumeric2(e As KeyPressEventArgs, texto As String) As Boolean
        Return Not (Char.IsControl(e.KeyChar) OrElse (e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c))
    End Function

End Module
