''' <summary>
''' Writes a compacted copy of a closed Access file through the database engine's COM interface.
''' </summary>
Namespace Global.App
    Public Class ComAutomationHelper
        Public Enum ComOptions
            Option256 = 256
        End Enum

        Public Shared Sub ConvertFileWithCom(ByVal source As String, ByVal sourcePassword As String, ByVal destination As String, ByVal destinationPassword As String, ByVal options As ComOptions, ByVal overwriteDestination As Boolean)
            ' The engine refuses a destination that exists, such as a temp file left by a failed run.
            If overwriteDestination AndAlso IO.File.Exists(destination) Then
                IO.File.Delete(destination)
            End If
            Dim motor As Object = CreateObject("DAO.DBEngine.120")
            motor.CompactDatabase(source, destination, ";pwd=" & destinationPassword, options, ";pwd=" & sourcePassword)
        End Sub
    End Class
End Namespace
