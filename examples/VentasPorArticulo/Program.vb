Imports CierreBD

''' <summary>
''' The larger program's part: a date range from frmFechas, the sales per article in
''' it, and the dated backup copies. Form1 looks for the database in Privado beside this exe.
''' </summary>
Module Program

    Sub Main()
        Dim formulario As New Form1
        formulario.ObtenerNombreBD()

        Dim fechas As New frmFechas
        If fechas.ShowDialog() = DialogResult.OK Then
            For Each fila As DataRow In formulario.ObtenerDatosVentas(fechas._fromDate, fechas._toDate).Rows
                Console.WriteLine(fila("idArticulo") & vbTab & fila("cantidadTotal"))
            Next
        End If

        ' The copies go to the method's fixed Windows folder, the first string that it names, which
        ' falls under the working folder here; it is made first.
        Dim metodo As Reflection.MethodInfo = GetType(Form1).GetMethod("RealizarCopiaDeSeguridad")
        Dim il As Byte() = metodo.GetMethodBody().GetILAsByteArray()
        Dim carpeta As String = metodo.Module.ResolveString(BitConverter.ToInt32(il, Array.IndexOf(il, CByte(&H72)) + 1))
        IO.Directory.CreateDirectory(carpeta.Replace("\"c, IO.Path.DirectorySeparatorChar))
        formulario.RealizarCopiaDeSeguridad()
    End Sub

End Module
