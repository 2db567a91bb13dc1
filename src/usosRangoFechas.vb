''' <summary>
''' Passes both pickers' dates, formatted as dd/MM/yyyy, to MainForm.usosRangoFecha when Aceptar is
''' clicked.
''' </summary>
Public Class usosRangoFechas

    Private Sub aceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aceptarButton.Click
        MainForm.usosRangoFecha(dateTimePicker1.Value.ToString("dd/MM/yyyy"), DateTimePicker2.Value.ToString("dd/MM/yyyy"))
    End Sub
End Class
