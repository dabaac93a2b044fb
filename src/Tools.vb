''' <summary>
''' Helpers of the TPV screens for the pinpad's XML answers and amounts.
''' </summary>
Public Class Tools

    ''' <summary>
    ''' Text of the first element named etiqueta (exact name, any depth) in xml; "" when there is no
    ''' such element or no xml.
    ''' </summary>
    Public Shared Function getDataXMLZ(etiqueta As String, xml As String) As String
        If String.IsNullOrEmpty(xml) Then Return ""
        Dim documento As New Xml.XmlDocument
        documento.LoadXml(xml)
        Dim nodos As Xml.XmlNodeList = documento.GetElementsByTagName(etiqueta)
        If nodos.Count = 0 Then Return ""
        Return nodos(0).InnerText
    End Function

    ''' <summary>An amount with thousands separators and two decimals: "1234.5" gives "1,234.50".</summary>
    Public Shared Function FormatoNumero(valor As String) As String
        Return CDbl(valor).ToString("N2")
    End Function

End Class
