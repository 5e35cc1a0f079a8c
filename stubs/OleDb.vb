' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not implement. It is
' compiled into CierreBD on builds that are not for Windows, and a class in the program's own source
' wins over the framework's class of the same name. Each .mdb file is an SQLite file under the same
' name, opened through Mono.Data.Sqlite. SQLite has no database password: the one in the connection
' string is accepted and not checked. Only the members and the Jet SQL that Form1 uses are here.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend conexion As SqliteConnection

        Public Sub New(ByVal cadenaConexion As String)
            Dim ruta As String = ""
            For Each parte As String In cadenaConexion.Split(";"c)
                Dim pos As Integer = parte.IndexOf("="c)
                If pos > 0 AndAlso parte.Substring(0, pos).Trim().ToLower() = "data source" Then
                    ruta = RutaLocal(parte.Substring(pos + 1).Trim())
                End If
            Next
            ' Jet refuses a file that does not exist, where SQLite would make an empty one.
            conexion = New SqliteConnection("Data Source=" & ruta & ";FailIfMissing=True")
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return conexion.State
            End Get
        End Property

        Public Sub Open()
            conexion.Open()
        End Sub

        Public Sub Close()
            conexion.Close()
        End Sub

        ''' <summary>
        ''' The program's paths are Windows paths; SQLite opens them itself, out of MONO_IOMAP's reach.
        ''' </summary>
        Friend Shared Function RutaLocal(ByVal ruta As String) As String
            Return ruta.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Class

    Public Class OleDbParameter
        Public Value As Object

        Public Sub New(ByVal valor As Object)
            Value = valor
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal nombre As String, ByVal valor As Object) As OleDbParameter
            Dim parametro As New OleDbParameter(valor)
            Add(parametro)
            Return parametro
        End Function
    End Class

    Public Class OleDbCommand
        Private consulta As String
        Private conexion As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal consulta As String, ByVal conexion As OleDbConnection)
            Me.consulta = consulta
            Me.conexion = conexion
        End Sub

        ''' <summary>
        ''' Jet's INSERT INTO [MS Access;PWD=…;DATABASE=file].[table] writes into another file: that
        ''' file is attached for the statement.
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Dim destino As Match = Regex.Match(consulta, "^INSERT INTO \[MS Access;PWD=[^;]*;DATABASE=([^\]]+)\]\.", RegexOptions.IgnoreCase)
            If Not destino.Success Then
                Return Ejecutar(consulta, Parameters.Select(Function(p) p.Value).ToArray())
            End If

            Dim archivo As String = OleDbConnection.RutaLocal(destino.Groups(1).Value)
            If Not IO.File.Exists(archivo) Then
                Throw New IO.FileNotFoundException("Could not find file '" & archivo & "'.", archivo)
            End If
            Ejecutar("ATTACH DATABASE ? AS destino", archivo)
            Try
                Return Ejecutar("INSERT INTO destino." & consulta.Substring(destino.Length))
            Finally
                Ejecutar("DETACH DATABASE destino")
            End Try
        End Function

        Public Sub Dispose()
        End Sub

        Friend Function Preparar() As SqliteCommand
            Return Preparar(consulta, Parameters.Select(Function(p) p.Value).ToArray())
        End Function

        Private Function Ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
            Using comando As SqliteCommand = Preparar(sql, valores)
                Return comando.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Turns Jet's #MM/dd/yyyy# literals, and the quoted 'MM/dd/yyyy' dates written into date
        ''' columns, into the one sortable form that dates are kept in, and binds the values in
        ''' order, as OleDb does with its parameters.
        ''' </summary>
        Private Function Preparar(ByVal sql As String, ByVal valores() As Object) As SqliteCommand
            sql = Regex.Replace(sql, "[#'](\d{2})/(\d{2})/(\d{4})[#']", "'$3-$1-$2 00:00:00'")
            sql = Regex.Replace(sql, "@\w+", "?")
            Dim comando As New SqliteCommand(sql, conexion.conexion)
            For Each valor As Object In valores
                If TypeOf valor Is Date Then
                    valor = CDate(valor).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                End If
                comando.Parameters.Add(New SqliteParameter With {.Value = valor})
            Next
            Return comando
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private comando As OleDbCommand

        Public Sub New(ByVal consulta As String, ByVal conexion As OleDbConnection)
            Me.New(New OleDbCommand(consulta, conexion))
        End Sub

        Public Sub New(ByVal comando As OleDbCommand)
            Me.comando = comando
        End Sub

        Public Function Fill(ByVal tabla As DataTable) As Integer
            Return New SqliteDataAdapter(comando.Preparar()).Fill(tabla)
        End Function
    End Class

End Namespace
