Imports System.IO
Imports CierreBD

''' <summary>
''' The calls that the larger program makes into Form1.
''' </summary>
Public Class VentasTests
    Inherits ConBases

    <Fact>
    Public Sub LasVentasDeUnPeriodoSeLeenDeLaBaseQueLasGuarda()
        ' Sales 1, 2 and 9 are one, two and five months old. Sale 9 carries 100 units of article
        ' 10.
        CrearBase(Base(Privado, "Caribe"),
                  "INSERT INTO VentasDoExtras VALUES (1, '" & Hace(1) & "'), (2, '" & Hace(2) & "'), (9, '" & Hace(5) & "')",
                  "INSERT INTO lineasTicket VALUES (1, 10, 2), (1, 11, 1), (2, 10, 5), (9, 10, 100)")
        CrearBase(Base(Copias, "Caribe"),
                  "INSERT INTO VentasDoExtras VALUES (3, '" & Hace(15) & "')",
                  "INSERT INTO lineasTicket VALUES (3, 12, 4)")
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()

        ' Three months takes in sales 1 and 2 only: article 10 sums 2+5=7, and article 11 gives 1.
        ' Sale 9 falls outside the range.
        Assert.Equal("10:7,11:1", Totales(ventana.ObtenerDatosVentas(Date.Now.AddMonths(-3), Date.Now)))
        ' The range 13 to 16 months back is answered from the archive in Copias, where sale 3 (15
        ' months old) holds 4 units of article 12.
        Assert.Equal("12:4", Totales(ventana.ObtenerDatosVentas(Date.Now.AddMonths(-16), Date.Now.AddMonths(-13))))
    End Sub

    Private Function Totales(ByVal tabla As DataTable) As String
        Return String.Join(",", tabla.Rows.Cast(Of DataRow).Select(Function(f) f("idArticulo") & ":" & f("cantidadTotal")))
    End Function

    <Fact>
    Public Sub LasCopiasDeSeguridadLlevanLaFechaDeHoy()
        CrearBase(Base(Privado, "Caribe"), "INSERT INTO VentasDoExtras VALUES (1, '" & Hace(1) & "')")
        CrearBase(Base(Copias, "Caribe"), "INSERT INTO VentasDoExtras VALUES (3, '" & Hace(15) & "')")
        ' The method's fixed Windows folder, the first string that it names, falls under the
        ' working folder here.
        Dim metodo As Reflection.MethodInfo = GetType(Form1).GetMethod("RealizarCopiaDeSeguridad")
        Dim il As Byte() = metodo.GetMethodBody().GetILAsByteArray()
        ' The trailing separator lets file names be appended directly. The folder is then emptied
        ' and made afresh.
        Dim carpeta As String = (metodo.Module.ResolveString(BitConverter.ToInt32(il, Array.IndexOf(il, CByte(&H72)) + 1)) & "\").Replace("\"c, Path.DirectorySeparatorChar)
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        Dim ventana As New Form1
        ventana.ObtenerNombreBD()

        ventana.RealizarCopiaDeSeguridad()

        ' Unlike the compaction names, the backup names pad the day and month, as in 04-03-2025.
        Dim hoy As String = Date.Now.ToString("dd-MM-yyyy")
        ' Each backup is a byte-for-byte copy: the private file under its own name and the date,
        ' and the archive with Semanal added.
        Assert.Equal(File.ReadAllBytes(Base(Privado, "Caribe")), File.ReadAllBytes(carpeta & "Caribe-" & hoy & ".mdb"))
        Assert.Equal(File.ReadAllBytes(Base(Copias, "Caribe")), File.ReadAllBytes(carpeta & "CaribeSemanal" & hoy & ".mdb"))
    End Sub

End Class
