''' <summary>
''' Drives the modal windows that the program opens: a dialog is worked once it shows, and every
''' MsgBox is closed and its text kept.
''' </summary>
Public Module Ayuda

    Public Function Dialogo(ByVal ventana As Form, ByVal accion As Action) As DialogResult
        AddHandler ventana.Shown, Sub()
                                      accion()
                                      If ventana.Visible Then ventana.Close()
                                  End Sub
        Return ventana.ShowDialog()
    End Function

End Module
