Imports System.IO
Imports CierreBD

''' <summary>
''' The closing as the user runs it from Form1, over databases made from src/Privado.sql.
''' </summary>
Public Class CierreTests
    Inherits ConBases

    ' Rows older and newer than the cutoff of one year, with their line rows.
    Private ReadOnly ventas As String() = {
        "INSERT INTO VentasDoExtras VALUES (1, '" & Hace(14) & "'), (2, '" & Hace(11) & "')",
        "INSERT INTO lineasTicket VALUES (1, 10, 2), (2, 10, 5)",
        "INSERT INTO VentasBarra VALUES (7, '" & Hace(13) & "'), (8, '" & Hace(1) & "')",
        "INSERT INTO linVentasBarra VALUES (7), (8)",
        "INSERT INTO linVentasBarraLibres VALUES (7), (8)",
        "INSERT INTO PizzasCompletas VALUES (3, '" & Hace(20) & "'), (4, '" & Hace(6) & "')",
        "INSERT INTO linPizzasHechas VALUES (3), (4)"}

    <Fact>
    Public Sub AlAbrirListaLosCierresYSalirCierraLaVentana()
        ' Three employees, two of them sharing number 831, and two closings a year apart; the key
        ' expected in txtClave.Tag is the one on the Director row, not the key of the other 831
        ' row or of the Camarero.
        CrearBase(Base(Privado, "Caribe"),
                  "INSERT INTO Empleados VALUES ('Camarero', 1, 'otra'), ('Director', 831, 'clave'), ('Segundo', 831, 'tercera')",
                  "INSERT INTO HistoricoFechasCierre VALUES ('2024-10-01 00:00:00', '2024-10-01 00:00:00', 1), ('2025-10-01 00:00:00', '2025-10-01 00:00:00', 2)")
        Dim ventana As New Form1
        ventana.Show()

        ' Cells(1) holds the closing numbers in the order they were inserted. The date in Cells(0)
        ' is compared through CStr, so the expected text follows the running culture rather than
        ' the stored 'yyyy-MM-dd' form.
        Assert.Equal({"1", "2"}, ventana.gridCierres.Rows.Cast(Of DataGridViewRow).Select(Function(f) f.Cells(1).Value))
        Assert.Equal(CStr(#10/1/2025#), ventana.gridCierres.Rows(1).Cells(0).Value)
        Assert.Equal("clave", ventana.txtClave.Tag)

        ' Closing a window opened with Show disposes it, so IsDisposed proves that Salir closed
        ' the window.
        ventana.cmd_Salir.PerformClick()
        Assert.True(ventana.IsDisposed)
    End Sub

    <Fact>
    Public Sub SoloPasadosDoceMesesSePidePassword()
        ' Exactly twelve months back does not yet count as more than a year, so the click is
        ' refused and the password frame stays hidden.
        CrearBase(Base(Privado, "Caribe"), "INSERT INTO TiempoBase VALUES ('" & Hace(12) & "')")
        Dim ventana As New Form1
        ventana.Show()
        Assert.Equal({"Debe pasar un año para poder realizar la copia de seguridad. Consulte con el proveedor si tiene alguna duda."},
                     Mensajes(Sub() ventana.cmdAceptarEliminarDatosPrueba.PerformClick()))
        Assert.False(ventana.frPidePassword.Visible)

        ' Consultar is used here only to run the UPDATE; its result is ignored. The same window
        ' accepts the next click, so the date is read from the file at each click, not once at
        ' Show.
        Consultar(Base(Privado, "Caribe"), "UPDATE TiempoBase SET ulFechaCierre = '" & Hace(13) & "'")
        Assert.Empty(Mensajes(Sub() ventana.cmdAceptarEliminarDatosPrueba.PerformClick()))
        Assert.True(ventana.frPidePassword.Visible)

        ' No date, or no row at all, counts as a closing today.
        Consultar(Base(Privado, "Caribe"), "UPDATE TiempoBase SET ulFechaCierre = NULL")
        ' HayMasDeUnAnio is called directly here, without a click, so no message box has to be
        ' closed.
        Assert.False(ventana.HayMasDeUnAnio())
        Consultar(Base(Privado, "Caribe"), "DELETE FROM TiempoBase")
        Assert.False(ventana.HayMasDeUnAnio())
        ventana.Close()
    End Sub

    <Fact>
    Public Sub UnPasswordIncorrectoNoTocaLosDatosYElMaestroSoloTrasPulsarPassword()
        ' The sale rows, one Director with its key, and a last closing 13 months back, so the
        ' password step is reached.
        CrearBase(Base(Privado, "Caribe"), ventas.Concat({"INSERT INTO Empleados VALUES ('Director', 831, 'clave')", "INSERT INTO TiempoBase VALUES ('" & Hace(13) & "')"}).ToArray())
        Dim ventana As New Form1
        ventana.Show()
        ' Opens the password frame before any key is tried.
        ventana.cmdAceptarEliminarDatosPrueba.PerformClick()

        ' Neither key is accepted at first. After the last pass, txtClave still holds the second
        ' key, which is reused below.
        For Each clave As String In {"mala", "<MASTER_PASSWORD>"}
            ventana.txtClave.Text = clave
            Assert.Equal({"Password incorrecto."}, Mensajes(Sub() ventana.Button1.PerformClick()))
        Next
        ' A refused key purges nothing and writes no archive file.
        Assert.Equal("1,2", Consultar(Base(Privado, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
        Assert.False(File.Exists(Base(Copias, "Caribe")))

        ' OnClick is protected on Control, and a Label has no PerformClick, so the click on Label5
        ' is raised through reflection.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ventana.Label5, {EventArgs.Empty})
        ' The same second key now passes, because Label5 was clicked first.
        Assert.Equal({"El proceso ha finalizado"}, Mensajes(Sub() ventana.Button1.PerformClick()))
        ' Sale 1 (14 months old) is purged and sale 2 (11 months old) stays.
        Assert.Equal("2", Consultar(Base(Privado, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
        ventana.Close()
    End Sub

    <Fact>
    Public Sub ElPrimerCierreCopiaLaBaseEnteraYBorraLoAntiguo()
        ' No archive exists in Copias yet, so this is the first closing.
        CrearBase(Base(Privado, "Caribe"), ventas.Concat({"INSERT INTO TiempoBase VALUES ('" & Hace(13) & "')"}).ToArray())
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()
        ' ProcesoDepuracion is called directly, without the password step, and its one closing
        ' message is collected.
        Assert.Equal({"El proceso ha finalizado"}, Mensajes(AddressOf ventana.ProcesoDepuracion))

        Assert.Equal("2", Consultar(Base(Privado, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
        ' Only the line of sale 2, the one with quantity 5, is left.
        Assert.Equal("5", Consultar(Base(Privado, "Caribe"), "SELECT cantidad FROM lineasTicket"))
        ' Bar sale 7 (13 months old) is purged with its lines, and sale 8 (1 month old) is kept.
        Assert.Equal("8", Consultar(Base(Privado, "Caribe"), "SELECT idVentaBarra FROM linVentasBarra"))
        Assert.Equal("4", Consultar(Base(Privado, "Caribe"), "SELECT idPizzaCompleta FROM linPizzasHechas"))
        ' Only four names archive and purge the free bar lines.
        Assert.Equal("7,8", Consultar(Base(Privado, "Caribe"), "SELECT idVentaBarra FROM linVentasBarraLibres"))
        ' The first closing copies the whole database, so the new archive also holds sale 2, which
        ' was not purged.
        Assert.Equal("1,2", Consultar(Base(Copias, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
        Assert.Equal("1,2", Consultar(Base(Copias, "Caribe"), "SELECT idVenta FROM lineasTicket"))
    End Sub

    <Theory>
    <InlineData("Hosteleria", "7,8", "0")>
    <InlineData("Cerveceria", "8", "0,7")>
    Public Sub LosCierresSiguientesPasanLoAntiguoAlArchivo(ByVal nombre As String, ByVal libresQuedan As String, ByVal libresArchivadas As String)
        CrearBase(Base(Privado, nombre), ventas.Concat({"INSERT INTO TiempoBase VALUES ('" & Hace(13) & "')"}).ToArray())
        CrearBase(Base(Copias, nombre), "INSERT INTO VentasDoExtras VALUES (0, '" & Hace(30) & "')", "INSERT INTO linVentasBarraLibres VALUES (0)")
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()
        Assert.Equal({"El proceso ha finalizado"}, Mensajes(AddressOf ventana.ProcesoDepuracion))

        Assert.Equal("2", Consultar(Base(Privado, nombre), "SELECT idVenta FROM VentasDoExtras"))
        Assert.Equal("2", Consultar(Base(Privado, nombre), "SELECT idVenta FROM lineasTicket"))
        Assert.Equal("8", Consultar(Base(Privado, nombre), "SELECT idVentaBarra FROM VentasBarra"))
        Assert.Equal("4", Consultar(Base(Privado, nombre), "SELECT idPizzaCompleta FROM linPizzasHechas"))
        Assert.Equal(libresQuedan, Consultar(Base(Privado, nombre), "SELECT idVentaBarra FROM linVentasBarraLibres ORDER BY 1"))

        ' With an archive present, only the purged rows are appended: sale 1 joins sale 0, and
        ' sale 2 is not copied.
        Assert.Equal("0,1", Consultar(Base(Copias, nombre), "SELECT idVenta FROM VentasDoExtras ORDER BY 1"))
        Assert.Equal("1", Consultar(Base(Copias, nombre), "SELECT idVenta FROM lineasTicket"))
        Assert.Equal("7", Consultar(Base(Copias, nombre), "SELECT idVentaBarra FROM linVentasBarra"))
        Assert.Equal("3", Consultar(Base(Copias, nombre), "SELECT idPizzaCompleta FROM linPizzasHechas"))
        Assert.Equal(libresArchivadas, Consultar(Base(Copias, nombre), "SELECT idVentaBarra FROM linVentasBarraLibres ORDER BY 1"))
    End Sub

    ' The last table that each list archives is missing from an older archive.
    <Theory>
    <InlineData("Hosteleria", "PreciosSalsaHechasLibres")>
    <InlineData("Caribe", "Arqueos")>
    Public Sub SiNoSePuedeArchivarNoSeBorraNiSeAnotaElCierre(ByVal nombre As String, ByVal tabla As String)
        CrearBase(Base(Privado, nombre), ventas.Concat({"INSERT INTO TiempoBase VALUES ('" & Hace(13) & "')"}).ToArray())
        ' Dropping one table from the archive makes the archiving step fail.
        CrearBase(Base(Copias, nombre), "DROP TABLE " & tabla)
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()

        ' The failure reaches the caller as an exception, not as a message box.
        Assert.ThrowsAny(Of Exception)(Sub() Mensajes(AddressOf ventana.ProcesoDepuracion))

        ' Nothing is purged from the private file, and no closing is recorded in
        ' HistoricoFechasCierre.
        Assert.Equal("1,2", Consultar(Base(Privado, nombre), "SELECT idVenta FROM VentasDoExtras"))
        Assert.Equal("", Consultar(Base(Privado, nombre), "SELECT numCierre FROM HistoricoFechasCierre"))
    End Sub

    <Fact>
    Public Sub ElCierreSeAnotaConElNumeroSiguienteYNoSeRepiteEnElAnio()
        ' Two closings, numbered 1 and 2, are already recorded, the last one 13 months back.
        CrearBase(Base(Privado, "Hosteleria"), ventas.Concat({
                  "INSERT INTO Empleados VALUES ('Director', 831, 'clave')",
                  "INSERT INTO TiempoBase VALUES ('" & Hace(13) & "')",
                  "INSERT INTO HistoricoFechasCierre VALUES ('" & Hace(26) & "', '" & Hace(26) & "', 1), ('" & Hace(13) & "', '" & Hace(13) & "', 2)"}).ToArray())
        Dim ventana As New Form1
        ventana.Show()
        ventana.cmdAceptarEliminarDatosPrueba.PerformClick()
        ventana.txtClave.Text = "clave"
        Assert.Equal({"El proceso ha finalizado"}, Mensajes(Sub() ventana.Button1.PerformClick()))

        ventana.Close()
        ' The new closing is stored with today's date at midnight and the number that follows 2.
        Assert.Equal(Date.Now.ToString("yyyy-MM-dd 00:00:00") & "|3", Consultar(Base(Privado, "Hosteleria"), "SELECT FechaCierre || '|' || numCierre FROM HistoricoFechasCierre WHERE numCierre > 2"))

        ' The next start lists the closing and refuses another one within the year.
        Dim siguiente As New Form1
        siguiente.Show()
        ' The third row of the grid is the new closing, listed after 1 and 2.
        Assert.Equal("3", siguiente.gridCierres.Rows(2).Cells(1).Value)
        ' A new window refuses the next closing, so the closing also moved the date that the
        ' one-year check reads.
        Assert.Equal({"Debe pasar un año para poder realizar la copia de seguridad. Consulte con el proveedor si tiene alguna duda."},
                     Mensajes(Sub() siguiente.cmdAceptarEliminarDatosPrueba.PerformClick()))
        siguiente.Close()
    End Sub

    <Fact>
    Public Sub CompactarDejaCadaBaseConSuNombreYLaAnteriorConFecha()
        CrearBase(Base(Privado, "Caribe"), ventas)
        CrearBase(Base(Copias, "Caribe"), "INSERT INTO VentasDoExtras VALUES (0, '" & Hace(30) & "')")
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()
        ' The day and month are not zero-padded here: on 4 March 2025 this gives 4-3-2025.
        Dim hoy As String = Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year

        ' A temp file left by a failed run is replaced, and a second run on the same day finds the
        ' dated files of the first.
        File.WriteAllText(Path.Combine(Privado, "Caribetemp.mdb"), "")
        ' The empty temp file stands where the compacted copy is written, so the first run has to
        ' replace it.
        ventana.CompactarBasesDeDatos()
        ventana.CompactarBasesDeDatos()

        ' After two runs there is one dated copy and the compacted file under its own name, and
        ' the temp file is gone. In ordinal order, '-' sorts before '.'.
        Assert.Equal({"Caribe-" & hoy & ".mdb", "Caribe.mdb"}, Directory.GetFiles(Privado).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        ' The archive's dated copy carries Semanal followed by the date.
        Assert.Equal({"Caribe.mdb", "CaribeSemanal" & hoy & ".mdb"}, Directory.GetFiles(Copias).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal))
        ' Compacting keeps the rows in both files.
        Assert.Equal("1,2", Consultar(Base(Privado, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
        Assert.Equal("0", Consultar(Base(Copias, "Caribe"), "SELECT idVenta FROM VentasDoExtras"))
    End Sub

End Class
