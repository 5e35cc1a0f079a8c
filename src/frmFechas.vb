''' <summary>
''' Lets the user pick a date range: two month calendars set the from and to dates, each shown in a
''' label as it changes, and the two buttons close the form with OK or Cancel so the caller can
''' check the result before reading the Friend fields.
''' </summary>
Public Class frmFechas

    ''' <summary>
    ''' Both start at the current date and time, but Load replaces them with each calendar's
    ''' selection.
    ''' </summary>
    Friend _fromDate As Date = Date.Now
    Friend _toDate As Date = Date.Now


    Private Sub frmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        _fromDate = mcDesde.SelectionStart

        lblDesde.Text = _fromDate.ToShortDateString

        _toDate = mcHasta.SelectionStart

        lblHasta.Text = _toDate.ToShortDateString


    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        ' Only SelectionStart is read, so if several days are selected, the first one is used.
        _fromDate = mcDesde.SelectionStart
        lblDesde.Text = _fromDate.ToShortDateString
    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        _toDate = mcHasta.SelectionStart
        lblHasta.Text = _toDate.ToShortDateString

    End Sub

End Class
