Imports CierreBD

Public Class FechasTests

    <Fact>
    Public Sub AceptarDevuelveLasFechasElegidasYSalirCancela()
        Dim desde As New Date(2025, 3, 4)
        Dim hasta As New Date(2025, 5, 6)
        Dim fechas As New frmFechas
        ' Dialogo runs the clicks once the window is shown and closes the window if it is still
        ' open, so ShowDialog always returns.
        Dim resultado As DialogResult = Ayuda.Dialogo(fechas, Sub()
                                                                  fechas.mcDesde.SetDate(desde)
                                                                  fechas.mcHasta.SetDate(hasta)
                                                                  fechas.cmdAceptar.PerformClick()
                                                              End Sub)
        Assert.Equal(DialogResult.OK, resultado)
        ' The chosen calendar dates come back with no time part, equal to the dates that were set.
        Assert.Equal(desde, fechas._fromDate)
        Assert.Equal(hasta, fechas._toDate)

        Dim otras As New frmFechas
        ' Salir gives Cancel, which Main treats as no range chosen.
        Assert.Equal(DialogResult.Cancel, Ayuda.Dialogo(otras, Sub() otras.cmdSalir.PerformClick()))
    End Sub

End Class
