Imports Negocio.Entidades

Public Class EntidadesTests

    <Fact>
    Public Sub EapFecHoraMarcaCadaLecturaNueva()
        Dim eap As New EAP
        ' A new EAP has no timestamp: FecHora stays at Date.MinValue until CodEAP is assigned for
        ' the first time.
        Assert.Equal(Date.MinValue, eap.FecHora)

        eap.CodEAP = "A12"
        Dim primera As Date = eap.FecHora
        Assert.NotEqual(Date.MinValue, primera)

        ' The pause makes the next stamp strictly later, so the check shows that every assignment
        ' of CodEAP restamps FecHora, even when the code is the same "A12".
        Threading.Thread.Sleep(20)
        eap.CodEAP = "A12"
        Assert.True(eap.FecHora > primera)
    End Sub

    <Fact>
    Public Sub SesionEnMantenimientoSoloConAccion28()
        Dim sesion As New Sesion
        Assert.False(sesion.EnMantenimiento)
        ' Only action 28 counts as maintenance; switching to 27, the normal mode used elsewhere in
        ' the tests, clears the flag again.
        sesion.TipoAccionID = 28
        Assert.True(sesion.EnMantenimiento)
        sesion.TipoAccionID = 27
        Assert.False(sesion.EnMantenimiento)
    End Sub

    <Fact>
    Public Sub SesionNuevaTraeSolicitudVaciaYSancionParaLlenar()
        Dim sesion As New Sesion
        Assert.NotNull(sesion.solicitud)
        Assert.Equal(0, sesion.solicitud.Consecutivo)
        Assert.False(sesion.solicitud.Atendido)

        sesion.Sancion.TagID = "123"
        Assert.Equal("123", sesion.Sancion.TagID)
    End Sub

End Class
