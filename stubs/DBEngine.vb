' Stand-in for the COM side of the Access database engine (DAO.DBEngine.120), which CreateObject
' finds under Mono, where there is no COM, by its ProgId. It compacts the SQLite files that stand in
' for the .mdb files (see OleDb.vb); the ";pwd=" parts are accepted and not checked.
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.DAO

    <Runtime.InteropServices.ProgId("DAO.DBEngine.120")>
    Public Class DBEngine

        ''' <summary>
        ''' Writes a compacted copy of SrcName to DstName, refusing a missing source and an
        ''' existing destination as the engine does.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, ByVal DstLocale As String, ByVal Options As Integer, ByVal password As String)
            Dim destino As String = OleDbConnection.RutaLocal(DstName)
            If IO.File.Exists(destino) Then
                Throw New IO.IOException("Database '" & DstName & "' already exists.")
            End If
            Using conexion As New SqliteConnection("Data Source=" & OleDbConnection.RutaLocal(SrcName) & ";FailIfMissing=True")
                conexion.Open()
                Using comando As New SqliteCommand("VACUUM INTO ?", conexion)
                    comando.Parameters.Add(New SqliteParameter With {.Value = destino})
                    comando.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
