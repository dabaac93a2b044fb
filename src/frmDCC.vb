''' <summary>
''' Shows the cardholder a choice between paying in the local currency and paying in a foreign
''' currency marked "DCC", and records the choice for the caller. On load it reads every value from
''' the XML text in Program.infoDCC through Tools.getDataXMLZ and builds two label texts. Each
''' accept button writes Program.TypeDCC and Program.TxAmount and then closes the form. If the form
''' is closed any other way, neither value is written here.
''' </summary>
Public Class frmDCC
    Public Sub New()

        InitializeComponent()

    End Sub

    Private Sub frmDCC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim text As String = ""
        text = Tools.getDataXMLZ("localCurrencyCode", Program.infoDCC)

        cmdAceptarLocal.Text = cmdAceptarLocal.Text & " " & text
        cmdAceptarExtranjera.Text = cmdAceptarExtranjera.Text & " " & "DCC"

        ' An empty tip field picks the single "Amount" layout; any other value switches to the
        ' SubTotal/Tip/Total breakdown.
        text = Tools.getDataXMLZ("localTipAmount", Program.infoDCC)

        If text.Equals("") Then
            lbLocal.Text = vbCrLf & vbCrLf & _
                        "Amount: " & Tools.getDataXMLZ("localSimboloCurrency", Program.infoDCC) & " " & Tools.getDataXMLZ("localamount", Program.infoDCC) & " " & Tools.getDataXMLZ("localCurrencyCode", Program.infoDCC)
        Else
            Dim Amount As Double
            ' TryParse leaves zero when parsing fails, so an unreadable amount or tip adds nothing
            ' to Total. For example, "10.50" and "2" give 12.5, which FormatoNumero formats.
            ' SubTotal shows the raw localamount string.
            Double.TryParse(Tools.getDataXMLZ("localamount", Program.infoDCC), Amount)

            Dim Tips As Double
            Double.TryParse(Tools.getDataXMLZ("localTipAmount", Program.infoDCC), Tips)

            Dim Total As Double = Amount + Tips

            lbLocal.Text = vbCrLf & vbCrLf & _
                        "SubTotal: " & Tools.getDataXMLZ("localSimboloCurrency", Program.infoDCC) & " " & Tools.getDataXMLZ("localamount", Program.infoDCC) & " " & Tools.getDataXMLZ("localCurrencyCode", Program.infoDCC) & vbCrLf & _
                        "Tip: " & Tools.getDataXMLZ("localSimboloCurrency", Program.infoDCC) & " " & Tools.FormatoNumero(Tools.getDataXMLZ("localTipAmount", Program.infoDCC)) & " " & Tools.getDataXMLZ("localCurrencyCode", Program.infoDCC) & vbCrLf & _
                        "Total: " & Tools.getDataXMLZ("localSimboloCurrency", Program.infoDCC) & " " & Tools.FormatoNumero(Total.ToString) & " " & Tools.getDataXMLZ("localCurrencyCode", Program.infoDCC)

        End If

        ' The mark-up line is added only when the markup field is non-empty.
        If Tools.getDataXMLZ("markup", Program.infoDCC).Equals("") Then
            lbExtranjera.Text = vbCrLf & _
                    "Amount: " & Tools.getDataXMLZ("SimboloCurrency", Program.infoDCC) & " " & Tools.getDataXMLZ("amount", Program.infoDCC) & " " & Tools.getDataXMLZ("CurrencyCode", Program.infoDCC) & vbCrLf & _
                    "Currency: " & Tools.getDataXMLZ("Currency", Program.infoDCC) & vbCrLf & _
                    "Rate: " & Tools.getDataXMLZ("rate", Program.infoDCC) & vbCrLf

        Else
            lbExtranjera.Text = vbCrLf & _
                   "Amount: " & Tools.getDataXMLZ("SimboloCurrency", Program.infoDCC) & " " & Tools.getDataXMLZ("amount", Program.infoDCC) & " " & Tools.getDataXMLZ("CurrencyCode", Program.infoDCC) & vbCrLf & _
                   "Currency: " & Tools.getDataXMLZ("Currency", Program.infoDCC) & vbCrLf & _
                   "Rate: " & Tools.getDataXMLZ("rate", Program.infoDCC) & vbCrLf & _
                   "Exchange rate mark-up: " & Tools.getDataXMLZ("markup", Program.infoDCC) & " %"
        End If


    End Sub

    Private Sub cmdAceptarLocal_Click(sender As Object, e As EventArgs) Handles cmdAceptarLocal.Click
        ' "0" marks the local choice. The amount stored is localamount, which excludes any tip.
        Program.TypeDCC = "0"
        Program.TxAmount = Tools.getDataXMLZ("localamount", Program.infoDCC)
        Me.Close()
    End Sub

    Private Sub cmdAceptarExtranjera_Click(sender As Object, e As EventArgs) Handles cmdAceptarExtranjera.Click
        ' "1" marks the foreign-currency choice, with the foreign amount field as the transaction
        ' amount.
        Program.TypeDCC = "1"
        Program.TxAmount = Tools.getDataXMLZ("amount", Program.infoDCC)
        Me.Close()
    End Sub
End Class
