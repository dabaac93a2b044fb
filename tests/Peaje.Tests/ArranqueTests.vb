Imports Peaje

''' <summary>Starting the lane and its licence check, from the lane screen itself.</summary>
Public Class ArranqueTests

    <Fact>
    Public Sub ArrancaPideCajeroYAbreElTurno()
        ' The default constructor closes every earlier shift and answers frmCorte with the seed's
        ' cashier 1001, so the dialog's notice is recorded and a new shift opens.
        Using carril As New Carril()
            Assert.Contains(carril.Avisos, Function(a) a.StartsWith("frmCorte:"))
            Assert.Contains(carril.Avisos, Function(a) a.Contains("Carril abierto"))
            Assert.Contains("Plaza Uno", carril.Forma.lblPlazaCobro.Text)
            ' The constructor closed every earlier shift, so the newest DetalleTurno row is the
            ' one this start opened.
            Dim turno = Carril.Ejecutar("Select UsuarioID, Cerrado From DetalleTurno Order By DetalleTurnoID Desc Limit 1").Rows(0)
            Assert.Equal(1001, CInt(turno("UsuarioID")))
            Assert.False(CBool(turno("Cerrado")))
        End Using
    End Sub

    <Fact>
    Public Sub SinLicenciaPideActivacionYRechazaLaClave()
        ' The lane is not started here, so only its dialogs are answered and no shift is opened.
        Using carril As New Carril(New frmCarril())
            carril.AlAbrir("frmVigencia", Sub(f)
                                              Dim vigencia = DirectCast(f, frmVigencia)
                                              vigencia.txtObservaciones.Text = "ABC123"
                                              vigencia.btnGuardar.PerformClick()
                                              ' frmVigencia refuses to close, and hiding it ends
                                              ' its modal loop so ValidarVigencia can return.
                                              vigencia.Hide()
                                          End Sub)
            ' Llamar rethrows what the method throws, so the assertion expects ValidarVigencia to
            ' return an Exception object.
            Dim resultado = carril.Llamar("ValidarVigencia")
            Assert.IsAssignableFrom(Of Exception)(resultado)
            Assert.Contains(carril.Avisos, Function(a) a.Contains("La clave que ha introducido es incorrecta."))
        End Using
    End Sub

End Class
