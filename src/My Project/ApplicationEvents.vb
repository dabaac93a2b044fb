Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The lane writes and reads its amounts with the peso sign ("$ 50.00"), as a Mexican lane's
        ''' culture does; the machine's culture keeps everything else (dates, numbers).
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim cultura = CType(Globalization.CultureInfo.CurrentCulture.Clone(), Globalization.CultureInfo)
            cultura.NumberFormat.CurrencySymbol = "$"
            Globalization.CultureInfo.DefaultThreadCurrentCulture = cultura
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Sub
    End Class
End Namespace
