' Closes out old sales data in a local Jet (.mdb) database. On load it works out which database
' file under Privado is present, reads the password that gates the closing and lists past
' closings. A closing is started from the button and confirmed by password. On first use it copies
' the whole file to Copias; on later runs it appends rows older than the cutoff to that archive.
' It then deletes those rows from the live file, compacts both files and records the closing date.
' Every method builds its paths and connection strings from nombreBd and passwordBD, so
' ObtenerNombreBD must run before any of them.
Imports System.IO
Imports System.Data.OleDb
Imports App

Public Class Form1
    Private deboSalir As Boolean
    ''' <summary>
    ''' Base name of the chosen .mdb. Every path here is StartupPath plus \Privado\ or \Copias\ plus
    ''' this name plus .mdb, so while it stays empty the paths point at a file named just .mdb.
    ''' </summary>
    Private nombreBd As String = ""
    ''' <summary>
    ''' Password paired with nombreBd, used both in connection strings and inside the bracketed
    ''' external-database clause of the archive INSERTs.
    ''' </summary>
    Private passwordBD As String = ""
    Public claveCertificado As String = ""
    Public Nombrecertificado As String = ""
    ''' <summary>
    ''' Age limit in months. HayMasDeUnAnio needs strictly more month changes than this since the
    ''' last closing, and every INSERT, DELETE and ObtenerDatosVentas takes now minus this many
    ''' months as its cutoff.
    ''' </summary>
    Private MESESBACKUP As Integer = 12
    ''' <summary>
    ''' Jet reads #...# date literals month first, so every cutoff literal is written month/day/year
    ''' with this pattern.
    ''' </summary>
    Private FORMATOFECHABD As String = "MM/dd/yyyy"
    ''' <summary>
    ''' Set only by Label5_Click and never cleared in this form; Button1_Click accepts the fixed
    ''' text only while it is True.
    ''' </summary>
    Private esPwdCorrecto As Boolean = False

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The progress panel is stacked on the start button and the password frame on Panel1, so
        ' showing either one covers what lies beneath it.
        Panel5.Location = cmdAceptarEliminarDatosPrueba.Location
        frPidePassword.Location = Panel1.Location

        ' This must come first because cargarPwdDirector and CargarCierres open the file named
        ' from nombreBd.
        ObtenerNombreBD()


        ' Fills txtClave.Tag with the expected password before the user can press Button1.
        cargarPwdDirector()

        ' Rows are appended to gridCierres without clearing it first, so calling this a second
        ' time would list every closing twice.
        Call CargarCierres()


    End Sub

    ''' <summary>
    ''' Loads the password Button1_Click compares against. Only the first row with the given profile
    ''' value counts. With no such row, or a null Password, the Tag becomes an empty string.
    ''' </summary>
    Public Sub cargarPwdDirector()
        Dim consulta As String = "SELECT * FROM Empleados WHERE Perfil=831"
        Dim cadenaConexion As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim conexionnomina As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadenaConexion & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)

        ' A failed open is only shown. Fill opens a closed connection by itself, so a wrong path
        ' or password raises again there, this time without a handler.
        Try
            If conexionnomina.State = ConnectionState.Closed Then
                conexionnomina.Open()
            End If

        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try



        Dim hoy As Date = Date.Now.Date


        Dim da As New OleDbDataAdapter(consulta, conexionnomina)
        Dim dt As New DataTable
        Dim cuantos As Integer = da.Fill(dt)
        ' DataTableReader walks the table already filled in memory, so it needs no open
        ' connection.
        Dim dr As DataTableReader = dt.CreateDataReader

        If dr.Read Then
            ' IIf returns Object, so the Tag keeps the database value's type and Button1_Click
            ' compares it late-bound against the typed text.
            txtClave.Tag = IIf(IsDBNull(dr("Password")), "", dr("Password"))
        Else
            txtClave.Tag = ""
        End If


        dr.Close()
        conexionnomina.Close()
        Dim b = txtClave.Focus()
    End Sub
    ''' <summary>
    ''' Checks fixed file names in Privado in order and takes the first that exists, so if several
    ''' are present the earlier check wins. Each name comes with one of three passwords. If none
    ''' exists, both fields keep their empty initial values and every later open fails on the path.
    ''' </summary>
    Public Sub ObtenerNombreBD()
        If File.Exists(Application.StartupPath & "\Privado\Hosteleria22Cafe22Bar.mdb") Then
            nombreBd = "Hosteleria22Cafe22Bar"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Cafe22Bar2.mdb") Then
            nombreBd = "Cafe22Bar2"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Hosteleria.mdb") Then
            nombreBd = "Hosteleria"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Cerveceria.mdb") Then
            nombreBd = "Cerveceria"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Ixnerex8888888.mdb") Then
            nombreBd = "Ixnerex8888888"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Caribe.mdb") Then
            nombreBd = "Caribe"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\LantavoBonanza.mdb") Then
            nombreBd = "LantavoBonanza"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Galnenia.mdb") Then
            nombreBd = "Galnenia"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\NoOlvidarvalrinor22.mdb") Then
            nombreBd = "NoOlvidarvalrinor22"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Ixrotra.mdb") Then
            nombreBd = "Ixrotra"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\ParadorJaltaTec.mdb") Then
            nombreBd = "ParadorJaltaTec"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\restauranteMELRAVEX.mdb") Then
            nombreBd = "restauranteMELRAVEX"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\ristoranteDalraNex.mdb") Then
            nombreBd = "ristoranteDalraNex"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\TacosDeBrilanex.mdb") Then
            nombreBd = "TacosDeBrilanex"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Dalvirix.mdb") Then
            nombreBd = "Dalvirix"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\albeVan.mdb") Then
            nombreBd = "albeVan"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Cyroto.mdb") Then
            nombreBd = "Cyroto"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\solraRix.mdb") Then
            nombreBd = "solraRix"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Bridabex.mdb") Then
            nombreBd = "Bridabex"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\MideDor.mdb") Then
            nombreBd = "MideDor"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Barcelona22.mdb") Then
            nombreBd = "Barcelona22"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Melnevo2.mdb") Then
            nombreBd = "Melnevo2"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\MELRAVEX.mdb") Then
            nombreBd = "MELRAVEX"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\CalnoDor.mdb") Then
            nombreBd = "CalnoDor"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\DalveTia.mdb") Then
            nombreBd = "DalveTia"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Soldanix_togo.mdb") Then
            nombreBd = "Soldanix_togo"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\PelreVo.mdb") Then
            nombreBd = "PelreVo"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\MiviRio.mdb") Then
            nombreBd = "MiviRio"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Selvivo.mdb") Then
            nombreBd = "Selvivo"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Renrorex.mdb") Then
            nombreBd = "Renrorex"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\TelbeNor.mdb") Then
            nombreBd = "TelbeNor"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\GalriTor.mdb") Then
            nombreBd = "GalriTor"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Meldavo.mdb") Then
            nombreBd = "Meldavo"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\quateno.mdb") Then
            nombreBd = "quateno"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Galicia.mdb") Then
            nombreBd = "Galicia"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos01.mdb") Then
            nombreBd = "BaseDatos01"
            passwordBD = "<DB_PASSWORD_1>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Barcelona.mdb") Then
            nombreBd = "Barcelona"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\casaBratevia.mdb") Then
            nombreBd = "casaBratevia"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Madrid.mdb") Then
            nombreBd = "Madrid"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\MallorcaTortetor.mdb") Then
            nombreBd = "MallorcaTortetor"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Jaldavia.mdb") Then
            nombreBd = "Jaldavia"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\Cydafen.mdb") Then
            nombreBd = "Cydafen"
            passwordBD = "<DB_PASSWORD_2>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos02.mdb") Then
            nombreBd = "BaseDatos02"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos03.mdb") Then
            nombreBd = "BaseDatos03"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos04.mdb") Then
            nombreBd = "BaseDatos04"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos05.mdb") Then
            nombreBd = "BaseDatos05"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos06.mdb") Then
            nombreBd = "BaseDatos06"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos07.mdb") Then
            nombreBd = "BaseDatos07"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos08.mdb") Then
            nombreBd = "BaseDatos08"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos09.mdb") Then
            nombreBd = "BaseDatos09"
            passwordBD = "<DB_PASSWORD_3>"
        ElseIf File.Exists(Application.StartupPath & "\Privado\BaseDatos10.mdb") Then
            nombreBd = "BaseDatos10"
            passwordBD = "<DB_PASSWORD_3>"
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the closing date kept in TiempoBase is more than MESESBACKUP month changes
    ''' old. DateDiff with DateInterval.Month counts calendar-month boundaries and ignores the day.
    ''' A closing in January followed by a check in February of the next year gives 13, which passes
    ''' with 12.
    ''' </summary>
    Public Function HayMasDeUnAnio() As Boolean
        Dim cadenaConexion As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim conexionnomina As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadenaConexion & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)

        ' As in cargarPwdDirector, a failed open is only shown and the Fill below raises the error
        ' again.
        Try
            If conexionnomina.State = ConnectionState.Closed Then
                conexionnomina.Open()
            End If

        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try


        Dim hoy As Date = Date.Now.Date

        Dim consulta As String
        consulta = "SELECT * FROM TiempoBase"

        Dim da As New OleDbDataAdapter(consulta, conexionnomina)
        Dim dt As New DataTable
        Dim cuantos As Integer = da.Fill(dt)
        Dim dr As DataTableReader = dt.CreateDataReader

        If dr.Read Then
            ' Only the first row of TiempoBase is read. A null date falls back to now, which gives
            ' 0 months, and an empty table leaves hoy at today with the same result, so either
            ' case blocks the closing. GuardarFechasCierre writes the closing date here.
            hoy = IIf(IsDBNull(dr("ulFechaCierre")), Date.Now, dr("ulFechaCierre"))
        End If


        dr.Close()
        conexionnomina.Close()

        Dim mesesTranscurridos As Integer = CInt(DateDiff(DateInterval.Month, hoy, Date.Now))
        ' The test is strict: a closing in January and a check in January of the next year give
        ' exactly 12, which still returns False.
        Return mesesTranscurridos > MESESBACKUP 'caducado


    End Function


    ''' <summary>
    ''' Copies the whole live file into Copias, overwriting any file there. The archive therefore
    ''' starts with every row and with the same table layouts that the later INSERT ... SELECT *
    ''' statements rely on.
    ''' </summary>
    Public Sub CrearCopiaBaseDeDatos()
        Dim carpetaOrigen As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim carpetaDestino As String = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"

        If Not Directory.Exists(Application.StartupPath & "\Copias\") Then
            Dim dicInfo As DirectoryInfo = Directory.CreateDirectory(Application.StartupPath & "\Copias\")
        End If
        File.Copy(carpetaOrigen, carpetaDestino, True) ' copia el archivoorigen al archivo destino ' el "True" permite sobreescribir el archivo si ya existe en el destino.

    End Sub

    ''' <summary>
    ''' Deletes rows older than the cutoff from the live file for the databases ProcesoDepuracion
    ''' sends down the Hosteleria path. Line tables go first because their filters are subqueries on
    ''' the header tables. Deleting a header first would leave its lines with nothing to match, so
    ''' they would never be removed.
    ''' </summary>
    Public Sub EliminarVentasAntiguasHosteleria()
        Dim cadena As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim cadena_con_backup As String = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"
        Dim conexion_bd As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadena & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)
        Dim conexion_bd_BACKUp As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                          "Data Source = " & cadena_con_backup & ";" & _
                                                          "Jet OLEDB:Database Password=" & passwordBD)


        ' A failed open is only reported. The first ExecuteNonQuery then throws on the closed
        ' connection and the Catch below reports that too, so nothing is deleted and the method
        ' returns without raising.
        Try
            If conexion_bd.State = ConnectionState.Closed Then
                conexion_bd.Open()
            End If
        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try


        ' conexion_bd_BACKUp is opened here and closed in Finally; every DELETE below runs on
        ' conexion_bd.
        Try
            If conexion_bd_BACKUp.State = ConnectionState.Closed Then
                conexion_bd_BACKUp.Open()
            End If

        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try


        Try
            ' The cutoff keeps the current time, but the MM/dd/yyyy literal drops it, so Fecha is
            ' compared against midnight of the cutoff day. Every row from that day on is kept
            ' whatever hour this runs. With 12, that day is the same calendar day one year back.
            Dim fechaOld As Date = DateAdd(DateInterval.Month, -MESESBACKUP, Date.Now)
            Dim comand As New OleDbCommand("DELETE FROM linPizzasHechas WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            ' Runs after the linPizzasHechas delete, which needs these header rows for its
            ' subquery.
            comand = New OleDbCommand("DELETE FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim i As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linPizzasHechasLibres WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim j As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            ' lineasTicket and linVentasDoExtras both take their ids from VentasDoExtras, so both
            ' are deleted before the VentasDoExtras delete further down.
            comand = New OleDbCommand("DELETE FROM lineasTicket WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim k As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            ' Here PreciosSalsaHechas is filtered by its own Fecha; the TPV path filters it
            ' through PizzasCompletas instead.
            comand = New OleDbCommand("DELETE FROM PreciosSalsaHechas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM tiempoLinComanda WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim l As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linVentasDoExtras WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim m As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim n As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            ' Same rule for the bar sales: linVentasBarra is deleted while VentasBarra still holds
            ' the old headers.
            comand = New OleDbCommand("DELETE FROM linVentasBarra WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim o As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM PreciosSalsaHechasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim q As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

        Catch ex As Exception
            MessageBox.Show("No se pudo Borrar las Tablas historicas:" & ex.Message)
        Finally
            If conexion_bd.State = ConnectionState.Open Then
                conexion_bd.Close()
            End If
            If conexion_bd_BACKUp.State = ConnectionState.Open Then
                conexion_bd_BACKUp.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Appends rows older than the cutoff to the archive for the Hosteleria-type databases, and
    ''' must run before EliminarVentasAntiguasHosteleria.
    ''' </summary>
    Public Sub InsertarVentasAntiguasHosteleria()
        ' The same cutoff rule as in the delete step. Each call recomputes it from Date.Now, so
        ' both steps pick the same day unless midnight passes between them.
        Dim fechaOld As Date = DateAdd(DateInterval.Month, -MESESBACKUP, Date.Now)
        Dim cadena As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim cadena_con_backup As String = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"
        Dim conexion_bd As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadena & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)
        Dim comand As OleDbCommand
        Dim tabla As String

        Try
            If conexion_bd.State = ConnectionState.Closed Then
                conexion_bd.Open()
            End If
        Catch ex As Exception
            ' A failed open stops the closing here, before the delete step.
            Dim respuesta As MsgBoxResult = MsgBox("No se pudo INSERTAR las Tablas historicas:" & ex.Message)
            Throw

        End Try

        ' Each table and filter here must match its delete in EliminarVentasAntiguasHosteleria.
        ' That method's subqueries read the same header rows, so a table added to one list and not
        ' the other is either kept twice or removed without being archived.
        Try
            tabla = "linPizzasHechas"
            ' The bracketed prefix names the archive file and its password as an external Jet
            ' database. Rows therefore go straight from the live connection into Copias without a
            ' second connection. SELECT * needs the archive table to have the same columns as the
            ' live one, which holds while the archive started as a copy of the live file.
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "PizzasCompletas"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim i As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "linPizzasHechasLibres"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim j As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "PizzasCompletasLibres"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim k As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "lineasTicket"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "PreciosSalsaHechas"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim l As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "tiempoLinComanda"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim m As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "linVentasDoExtras"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim n As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "VentasDoExtras"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim o As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "linVentasBarra"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim p As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "VentasBarra"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim q As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            tabla = "PreciosSalsaHechasLibres"
            comand = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                      "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim r As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

        Catch ex As Exception
            ' The statements share no transaction. Tables copied before a failure stay in the
            ' archive, the remaining ones are skipped, and the error stops the closing before the
            ' delete step.
            Dim respuesta As MsgBoxResult = MsgBox("No se pudo INSERTAR/BORRAR las Tablas historicas:" & ex.Message)
            Throw
        Finally
            If conexion_bd.State = ConnectionState.Open Then
                conexion_bd.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Appends rows older than the cutoff to the archive for the databases ProcesoDepuracion sends
    ''' down the TPV path. Besides sales lines and tickets, it covers cash, expenses, orders,
    ''' bookings, returns, payments and cash counts. It has to run before EliminarVentasAntiguasTPV,
    ''' whose filters read the same header rows, and each table and filter here has a matching
    ''' delete there.
    ''' </summary>
    Public Sub InsertarVentasAntiguasTpv()
        Dim con As OleDbCommand
        Dim cadena As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim cadena_con_backup As String = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"

        Dim fechaOld As Date = DateAdd(DateInterval.Month, -MESESBACKUP, Date.Now)


        Dim conexion_bd As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadena & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)


        ' This open sits outside the Try. A wrong path or password raises straight to the caller,
        ' with no message and before anything is copied.
        conexion_bd.Open()


        Try
            Dim tabla As String = "linVentasDoExtras"
            ' Same external-database INSERT form as the Hosteleria method; only the list of tables
            ' and some of the filters differ.
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "lineasTicket"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim j As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "linPizzasHechas"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim k As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "linVentasBarra"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim l As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "PreciosSalsaHechas"
            ' Here PreciosSalsaHechas is matched through PizzasCompletas ids rather than by its
            ' own date, the same filter its delete uses.
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim m As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "linVentasArticulosDelete"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim n As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "lineasTicketLibres"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim o As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "linPizzasHechasLibres"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim p As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "lineasTicketBarra"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "PreciosSalsaHechasLibres"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim p1 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            ' String.Contains is case-sensitive, unlike the UCase test in ProcesoDepuracion.
            ' "MELRAVEX" matches both "MELRAVEX" and "restauranteMELRAVEX". The same four names gate
            ' the matching deletes in EliminarVentasAntiguasTPV.
            If nombreBd.Contains("Cerveceria") Or
                nombreBd.Contains("MELRAVEX") Or
                nombreBd.Contains("Selvivo") Or
                nombreBd.Contains("Renrorex") Then

                tabla = "linVentasBarraLibres"
                con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
                con.ExecuteNonQuery()
                con.Dispose()

                tabla = "lineasTicketBarraLibres"
                con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
                Dim p3 As Integer = con.ExecuteNonQuery()
                con.Dispose()


            End If


            ' Headers are copied after their lines. Nothing is deleted in this method, so the
            ' order only decides what has reached the archive when a statement fails partway
            ' through.
            tabla = "VentasDoExtras"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "linVentasBarraDelete"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Caja"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p4 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "MovimientosCaja"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "VentasBarra"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p5 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "PizzasCompletas"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p6 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "PizzasCompletasLibres"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p7 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Gastos"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p8 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Pedidos"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p9 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Reservas"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Invitaciones"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p10 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Devoluciones"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Cobros"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            con.ExecuteNonQuery()
            con.Dispose()

            tabla = "tiempoLinComanda"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p11 As Integer = con.ExecuteNonQuery()
            con.Dispose()

            tabla = "Arqueos"
            con = New OleDbCommand("INSERT INTO [MS Access;PWD=" & passwordBD & ";DATABASE=" & cadena_con_backup & "].[" & tabla & "] SELECT * FROM [" & tabla & _
                                        "] WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p12 As Integer = con.ExecuteNonQuery()
            con.Dispose()
        Catch ex As Exception
            MessageBox.Show("No se pudo INSERTAR las Tablas historicas:" & ex.Message)
            Throw
        Finally
            If conexion_bd.State = ConnectionState.Open Then
                conexion_bd.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Removes from the live file the rows InsertarVentasAntiguasTpv copied, each delete mirroring
    ''' one insert's table and filter. Line tables go before VentasDoExtras, VentasBarra,
    ''' PizzasCompletas and PizzasCompletasLibres because their filters are subqueries on those
    ''' headers.
    ''' </summary>
    Public Sub EliminarVentasAntiguasTPV()
        Dim cadena As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim cadena_con_backup As String = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"

        Dim conexion_bd As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                                    "Data Source = " & cadena & ";" & _
                                                                    "Jet OLEDB:Database Password=" & passwordBD)
        Dim conexion_bd_BACKUp As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                          "Data Source = " & cadena_con_backup & ";" & _
                                                          "Jet OLEDB:Database Password=" & passwordBD)


        ' As in the Hosteleria delete, a failed open is only reported, and the first command then
        ' fails into the Catch below.
        Try
            If conexion_bd.State = ConnectionState.Closed Then
                conexion_bd.Open()
            End If
        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try


        Try
            If conexion_bd_BACKUp.State = ConnectionState.Closed Then
                conexion_bd_BACKUp.Open()
            End If
        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try

        ' Recomputed from Date.Now rather than shared with the insert step; both give the same
        ' cutoff day unless midnight passes between the two calls.
        Dim fechaOld As Date = DateAdd(DateInterval.Month, -MESESBACKUP, Date.Now)

        Try

            Dim comand As New OleDbCommand("DELETE FROM linVentasDoExtras WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim i As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM lineasTicket WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linPizzasHechas WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim j As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linVentasBarra WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            ' Must come before the PizzasCompletas delete, because the ids it matches are read
            ' from that table.
            comand = New OleDbCommand("DELETE FROM PreciosSalsaHechas WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linVentasArticulosDelete WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim k As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM lineasTicketLibres WHERE idVenta IN (SELECT idVenta FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim l As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM linPizzasHechasLibres WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim m As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM lineasTicketBarra WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim n As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM PreciosSalsaHechasLibres WHERE idPizzaCompleta IN (SELECT idPizzaCompleta FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()


            If nombreBd.Contains("Cerveceria") Or
                nombreBd.Contains("MELRAVEX") Or
                nombreBd.Contains("Selvivo") Or
                nombreBd.Contains("Renrorex") Then

                ' Both of these line tables take their ids from VentasBarra, so they are deleted
                ' before the VentasBarra delete below.
                comand = New OleDbCommand("DELETE FROM linVentasBarraLibres WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
                Dim p3 As Integer = comand.ExecuteNonQuery()
                comand.Dispose()

                comand = New OleDbCommand("DELETE FROM lineasTicketBarraLibres WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
                comand.ExecuteNonQuery()
                comand.Dispose()
            End If


            comand = New OleDbCommand("DELETE FROM VentasDoExtras WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p4 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            ' linVentasBarraDelete still finds its ids here, because VentasBarra is deleted only
            ' after it.
            comand = New OleDbCommand("DELETE FROM linVentasBarraDelete WHERE idVentaBarra IN (SELECT idVentaBarra FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#)", conexion_bd)
            Dim p5 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Caja WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p6 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM MovimientosCaja WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM VentasBarra WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p7 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM PizzasCompletas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p8 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM PizzasCompletasLibres WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Gastos WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p9 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Pedidos WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p10 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Pedidos WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p11 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Reservas WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p12 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Invitaciones WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p13 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Devoluciones WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Cobros WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p14 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM tiempoLinComanda WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            Dim p15 As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

            comand = New OleDbCommand("DELETE FROM Arqueos WHERE Fecha<#" & Format(fechaOld, FORMATOFECHABD) & "#", conexion_bd)
            comand.ExecuteNonQuery()
            comand.Dispose()
        Catch ex As Exception
            Dim resultado As DialogResult = MessageBox.Show("No se pudo Borrar las Tablas historicas:" & ex.Message)
        Finally
            If conexion_bd.State = ConnectionState.Open Then
                conexion_bd.Close()
            End If
            If conexion_bd_BACKUp.State = ConnectionState.Open Then
                conexion_bd_BACKUp.Close()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Totals the quantity per article from lineasTicket joined to VentasDoExtras, for Fecha
    ''' between the two bounds with both ends included. The file is chosen by the end bound alone:
    ''' an end at or before now minus MESESBACKUP months reads the archive in Copias, and any later
    ''' end reads the live file. With 12, a range ending 13 months ago reads Copias. A range ending
    ''' last week reads Privado, which after a closing holds no rows older than the cutoff.
    ''' </summary>
    Public Function ObtenerDatosVentas(ByVal fechaDesde As Date, ByVal fechaLimite As Date) As DataTable
        Dim dt As New DataTable

        Dim comand As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim conn As OleDbConnection

        ' Unlike the INSERT and DELETE filters, this comparison uses the full cutoff including the
        ' current time of day.
        If fechaLimite <= DateAdd(DateInterval.Month, -MESESBACKUP, Date.Now) Then
            conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source = " & Application.StartupPath & "\Copias\" & nombreBd & ".mdb" & ";" & "Jet OLEDB:Database Password=" & passwordBD)
        Else
            conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source = " & Application.StartupPath & "\Privado\" & nombreBd & ".mdb" & ";" & "Jet OLEDB:Database Password=" & passwordBD)
        End If


        conn.Open()
        ' OLE DB binds parameters by position, not by name, so the two AddWithValue calls must
        ' stay in the same order as the placeholders.
        comand = New OleDbCommand("SELECT idArticulo, Sum(cantidad) AS cantidadTotal FROM lineasTicket INNER JOIN VentasDoExtras ON VentasDoExtras.idVenta = lineasTicket.idVenta where Fecha between @fechaDesde And @fechaHasta GROUP BY idArticulo ORDER BY idArticulo", conn)

        Dim p As OleDbParameter = comand.Parameters.AddWithValue("@fechaDesde", fechaDesde)

        comand.Parameters.AddWithValue("@fechaHasta", fechaLimite)
        da = New OleDbDataAdapter(comand)
        da.Fill(dt)
        conn.Close()

        Return dt

    End Function

    ''' <summary>
    ''' Copies the live file, and the archive if one exists, into a fixed folder under today's
    ''' zero-padded day-month-year suffix, the archive with Semanal added. File.Copy runs without
    ''' overwrite, so a second run on the same day throws on the existing target.
    ''' </summary>
    Public Sub RealizarCopiaDeSeguridad()

        Dim rutaOriginal As String = "C:\BONANZATPV\Privado"
        Dim rutaBase As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        File.Copy(rutaBase, rutaOriginal & "\" & nombreBd & "-" & DateTime.Now.ToString("dd-MM-yyyy") & ".mdb")

        If File.Exists(Application.StartupPath & "\Copias\" & nombreBd & ".mdb") Then

            File.Copy(Application.StartupPath & "\Copias\" & nombreBd & ".mdb", rutaOriginal & "\" & nombreBd & "Semanal" & DateTime.Now.ToString("dd-MM-yyyy") & ".mdb")

        End If
    End Sub


    ''' <summary>
    ''' Rebuilds each file through ComAutomationHelper into a temp file, keeps the old file under a
    ''' dated name and gives the temp file the original name. The suffix is day, month and year
    ''' without padding: day 5 of month 3 gives -5-3- before the year. Every connection has to be
    ''' closed by then, and each method above closes its own.
    ''' </summary>
    Public Sub CompactarBasesDeDatos()
        Dim rutaOriginal As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim rutaBase As String = Application.StartupPath & "\Privado\" & nombreBd & "temp.mdb"

        ' Later connections open the renamed file with passwordBD, so the same password is passed
        ' for the source and the target.
        ComAutomationHelper.ConvertFileWithCom(rutaOriginal, passwordBD, rutaBase, passwordBD, ComAutomationHelper.ComOptions.Option256, True)

        ' RenameFile throws when the target name already exists, so a file left by an earlier run
        ' on the same day is deleted first.
        If IO.File.Exists(Application.StartupPath & "\Privado\" & nombreBd & "-" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb") Then

            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\Privado\" & nombreBd & "-" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb")

        End If
        ' RenameFile takes only the new name, so the old file stays in Privado under its dated
        ' name.
        My.Computer.FileSystem.RenameFile(rutaOriginal, nombreBd & "-" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb")
        ' From here on, nombreBd opens the rebuilt file.
        My.Computer.FileSystem.RenameFile(rutaBase, nombreBd & ".mdb")

        ' The archive is handled the same way, but its old version is kept as the name plus
        ' Semanal plus the date, with no dash before the day.
        If IO.File.Exists(Application.StartupPath & "\Copias\" & nombreBd & ".mdb") Then

            rutaOriginal = Application.StartupPath & "\Copias\" & nombreBd & ".mdb"
            rutaBase = Application.StartupPath & "\Copias\" & nombreBd & "temp.mdb"

            ComAutomationHelper.ConvertFileWithCom(rutaOriginal, passwordBD, rutaBase, passwordBD, ComAutomationHelper.ComOptions.Option256, True)

            If IO.File.Exists(Application.StartupPath & "\Copias\" & nombreBd & "Semanal" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb") Then

                My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\Copias\" & nombreBd & "Semanal" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb")

            End If
            My.Computer.FileSystem.RenameFile(rutaOriginal, nombreBd & "Semanal" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & ".mdb")
            My.Computer.FileSystem.RenameFile(rutaBase, nombreBd & ".mdb")


        End If


    End Sub

    ''' <summary>
    ''' Runs one closing. The insert step runs only when an archive already exists; otherwise the
    ''' full copy made here already holds every old row, and inserting them again would store them
    ''' twice. Both paths then delete the old rows, compact the files and record the closing date.
    ''' </summary>
    Public Sub ProcesoDepuracion()
        ' Checked again here even though cmdAceptarEliminarDatosPrueba_Click checked before
        ' showing the password frame.
        If HayMasDeUnAnio() Then
            ' The progress panel covers the start button and the exit button is hidden while the
            ' work runs. An exception from an insert step leaves this method before the lines that
            ' restore them.
            Panel5.Visible = True
            cmd_Salir.Visible = False
            cmdAceptarEliminarDatosPrueba.Visible = False
            pgbCerrando.Value = 25


            ' Whether the Copias file exists decides between the first and later closings.
            ' Removing that file makes the next closing start again from a full copy.
            If Not IO.File.Exists(Application.StartupPath & "\Copias\" & nombreBd & ".mdb") Then

                CrearCopiaBaseDeDatos()


                ' UCase makes this match case-insensitive. "Hosteleria22Cafe22Bar" and
                ' "Cafe22Bar2" match through CAFE22BAR, and "ParadorJaltaTec" through PARADOR.
                ' Every other name from ObtenerNombreBD takes the TPV path with its longer table
                ' list.
                If UCase(nombreBd).Contains("HOSTELERIA") Or
                    UCase(nombreBd).Contains("CAFE22BAR") Or
                    UCase(nombreBd).Contains("PARADOR") Then
                    EliminarVentasAntiguasHosteleria()

                Else
                    EliminarVentasAntiguasTPV()
                End If


            Else

                If UCase(nombreBd).Contains("HOSTELERIA") Or
                    UCase(nombreBd).Contains("CAFE22BAR") Or
                    UCase(nombreBd).Contains("PARADOR") Then
                    InsertarVentasAntiguasHosteleria()
                    EliminarVentasAntiguasHosteleria()
                Else
                    InsertarVentasAntiguasTpv()
                    EliminarVentasAntiguasTPV()
                End If
            End If

            pgbCerrando.Value = 50

            pgbCerrando.Value = 75
            ' Runs only after every insert and delete has closed its connection, since the files
            ' are renamed here.
            CompactarBasesDeDatos()

            pgbCerrando.Value = 100
            ' Runs after compaction so the date is written into the renamed, rebuilt live file,
            ' where HayMasDeUnAnio reads it back on the next attempt.
            GuardarFechasCierre()
            Dim a As MsgBoxResult = MsgBox("El proceso ha finalizado", MsgBoxStyle.OkOnly)

            Panel5.Visible = False
            cmd_Salir.Visible = True
        Else
            MsgBox("Debe pasar un año para poder realizar la copia de seguridad. Consulte con el proveedor si tiene alguna duda.")

        End If
    End Sub

    ''' <summary>
    ''' Appends a row to HistoricoFechasCierre with today as both dates and the next closing number.
    ''' It then sets TiempoBase to today, which brings the month count in HayMasDeUnAnio back to
    ''' zero.
    ''' </summary>
    Public Sub GuardarFechasCierre()

        Dim numCierre As Integer = 1
        Dim cadenaConexion As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim conexionnomina As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                     "Data Source = " & cadenaConexion & ";" & _
                                                     "Jet OLEDB:Database Password=" & passwordBD)

        ' As elsewhere, a failed open is only shown, and the Fill below raises the error again.
        Try
            If conexionnomina.State = ConnectionState.Closed Then
                conexionnomina.Open()
            End If

        Catch ex As Exception
            Dim respuesta As MsgBoxResult = MsgBox(ex.ToString)
        End Try

        Dim consulta As String
        consulta = "SELECT * FROM HistoricoFechasCierre"

        Dim da As New OleDbDataAdapter(consulta, conexionnomina)
        Dim dt As New DataTable
        Dim cuantos As Integer = da.Fill(dt)
        Dim dr As DataTableReader = dt.CreateDataReader

        ' Read only tests whether the table has any row at all; the number itself comes from
        ' Compute over the whole in-memory table.
        If dr.Read Then


            ' The highest numCierre gives the next one: 3 gives 4, only nulls give 2, and an empty
            ' table inserts 1 through the Else branch.
            Dim maximo As Object = dt.Compute("MAX(numCierre)", "")
            numCierre = IIf(IsDBNull(maximo), 1, maximo)
            numCierre = numCierre + 1

            ' The dates go in as quoted text in the same month-first order as FORMATOFECHABD; the
            ' number is concatenated as an integer.
            Dim comand As New OleDbCommand("INSERT INTO HistoricoFechasCierre (FechaInforme,FechaCierre,numCierre) values ('" & Date.Now.ToString("MM/dd/yyyy") & "','" & Date.Now.ToString("MM/dd/yyyy") & "'," & numCierre & ")", conexionnomina)
            Dim i As Integer = comand.ExecuteNonQuery()
            comand.Dispose()

        Else
            Dim comand As New OleDbCommand("INSERT INTO HistoricoFechasCierre (FechaInforme,FechaCierre,numCierre) values ('" & Date.Now.ToString("MM/dd/yyyy") & "','" & Date.Now.ToString("MM/dd/yyyy") & "'," & numCierre & ")", conexionnomina)
            Dim i As Integer = comand.ExecuteNonQuery()
            comand.Dispose()
        End If


        ' There is no WHERE clause, so every TiempoBase row gets today's date, while
        ' HayMasDeUnAnio reads only the first row.
        Dim actualizar As New OleDbCommand("UPDATE TiempoBase SET ulFechaCierre = @fecha", conexionnomina)
        actualizar.Parameters.AddWithValue("@fecha", Date.Now.Date)
        actualizar.ExecuteNonQuery()
        actualizar.Dispose()

        ' The reader works on the in-memory table, so closing it after the commands has no effect
        ' on them.
        dr.Close()
        conexionnomina.Close()
    End Sub


    ''' <summary>
    ''' Lists every row of HistoricoFechasCierre in gridCierres as the closing date and number. The
    ''' query has no ORDER BY, so the rows appear in the order Fill returns them, and nulls become
    ''' empty cells.
    ''' </summary>
    Public Sub CargarCierres()
        Dim cadenaConexion As String = Application.StartupPath & "\Privado\" & nombreBd & ".mdb"
        Dim conexionnomina As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                     "Data Source = " & cadenaConexion & ";" & _
                                                     "Jet OLEDB:Database Password=" & passwordBD)

        Try
            If conexionnomina.State = ConnectionState.Closed Then
                conexionnomina.Open()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Dim consulta As String
        consulta = "SELECT * FROM HistoricoFechasCierre"

        Dim da As New OleDbDataAdapter(consulta, conexionnomina)
        Dim dt As New DataTable
        Dim cuantos As Integer = da.Fill(dt)
        Dim dr As DataTableReader = dt.CreateDataReader
        Dim fecha As String

        While dr.Read
            fecha = IIf(IsDBNull(dr("fechaCierre")), "", dr("fechaCierre"))
            Dim numeroCierre As String = IIf(IsDBNull(dr("NumCierre")), "", dr("NumCierre"))
            ' Rows.Add returns the new row's index; only the added row matters here.
            Dim cierre As Integer = gridCierres.Rows.Add(fecha, numeroCierre)

        End While
        dr.Close()
        conexionnomina.Close()


    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()

    End Sub

    ''' <summary>
    ''' Checks the age first, so the password frame appears only when a closing would go ahead.
    ''' </summary>
    Private Sub cmdAceptarEliminarDatosPrueba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptarEliminarDatosPrueba.Click

        If HayMasDeUnAnio() Then


            frPidePassword.Visible = True
            Dim f = txtClave.Focus()
        Else
            MsgBox("Debe pasar un año para poder realizar la copia de seguridad. Consulte con el proveedor si tiene alguna duda.")
        End If
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Close()

    End Sub

    ''' <summary>
    ''' Starts the closing in either of two cases: the fixed text is typed after Label5 has been
    ''' clicked, or the text equals the password that cargarPwdDirector loaded into txtClave.Tag.
    ''' Any other entry shows an error and returns focus to the box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If esPwdCorrecto And txtClave.Text = "<MASTER_PASSWORD>" Then
            frPidePassword.Visible = False

            ProcesoDepuracion()
        Else
            ' Tag is Object, so this is a late-bound comparison against the typed text as a
            ' string.
            If txtClave.Tag = txtClave.Text Then
                frPidePassword.Visible = False
                ProcesoDepuracion()
            Else
                Dim a As MsgBoxResult = MsgBox("Password incorrecto.", MsgBoxStyle.OkOnly)
                txtClave.Focus()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Arms the fixed-text path in Button1_Click for as long as the form stays open.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        esPwdCorrecto = True
    End Sub

    ''' <summary>
    ''' Draws a white 1-pixel frame starting 7 pixels down. The width is trimmed by 1 and the height
    ''' by 8 so the right and bottom edges fall on the last pixel of the client area. For a box 100
    ''' pixels high, the frame runs from y 7 to y 99.
    ''' </summary>
    Private Sub GroupBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox1.Paint
        Dim lpColor As Color = Color.White
        Dim myPen As New Pen(lpColor, 1)
        Dim colorGris As Color = Color.Blue
        With e
            .Graphics.DrawRectangle(myPen, 0, 7, GroupBox1.ClientRectangle.Width - 1, GroupBox1.ClientRectangle.Height - 8)
        End With
        myPen.Dispose()

    End Sub

    ''' <summary>
    ''' Same frame as GroupBox1_Paint, drawn for the second group box.
    ''' </summary>
    Private Sub GroupBox2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GroupBox2.Paint
        Dim lpColor As Color = Color.White
        Dim myPen As New Pen(lpColor, 1)
        Dim colorGris As Color = Color.Blue
        With e
            .Graphics.DrawRectangle(myPen, 0, 7, GroupBox2.ClientRectangle.Width - 1, GroupBox2.ClientRectangle.Height - 8)
        End With
        myPen.Dispose()

    End Sub
End Class
