Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' Every test works on the same files beside the exe.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the modal windows that the program opens, and makes the database files that Form1 finds
''' beside the running exe: under dotnet test, the test host's folder.
''' </summary>
Public Module Ayuda
    Public ReadOnly Privado As String = Path.Combine(Application.StartupPath, "Privado")
    Public ReadOnly Copias As String = Path.Combine(Application.StartupPath, "Copias")

    Public Function Dialogo(ByVal ventana As Form, ByVal accion As Action) As DialogResult
        AddHandler ventana.Shown, Sub()
                                      accion()
                                      If ventana.Visible Then ventana.Close()
                                  End Sub
        Return ventana.ShowDialog()
    End Function

    ''' <summary>
    ''' Runs accion, closing each MsgBox that it shows, and returns their texts.
    ''' </summary>
    Public Function Mensajes(ByVal accion As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   For Each caja As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                       textos.Add(caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caja))
                                       caja.Close()
                                   Next
                               End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Dispose()
        End Try
        Return textos
    End Function

    ''' <summary>
    ''' Makes a database file from src/Privado.sql with the given rows.
    ''' </summary>
    Public Sub CrearBase(ByVal ruta As String, ByVal ParamArray filas() As String)
        Directory.CreateDirectory(Path.GetDirectoryName(ruta))
        Dim esquema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Privado.sql"))
        Using conexion As New SqliteConnection("Data Source=" & ruta)
            conexion.Open()
            Call New SqliteCommand(esquema & String.Join(";", filas), conexion).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The first column of every row, joined with commas.
    ''' </summary>
    Public Function Consultar(ByVal ruta As String, ByVal sql As String) As String
        Using conexion As New SqliteConnection("Data Source=" & ruta & ";FailIfMissing=True")
            conexion.Open()
            Dim tabla As New DataTable
            tabla.Load(New SqliteCommand(sql, conexion).ExecuteReader())
            Return String.Join(",", tabla.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))))
        End Using
    End Function

    ''' <summary>
    ''' A date this many months before now, as the schema keeps dates.
    ''' </summary>
    Public Function Hace(ByVal meses As Integer) As String
        Return Date.Now.AddMonths(-meses).ToString("yyyy-MM-dd HH:mm:ss")
    End Function

End Module

''' <summary>
''' Each test starts and ends with no database files beside the exe.
''' </summary>
Public MustInherit Class ConBases
    Implements IDisposable

    Public Sub New()
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each carpeta As String In {Privado, Copias}
            If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Next
    End Sub

    Protected Function Base(ByVal carpeta As String, ByVal nombre As String) As String
        Return Path.Combine(carpeta, nombre & ".mdb")
    End Function

End Class
