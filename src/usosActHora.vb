Public Class usosActHora

    Private Sub usosActHora_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox.Items.Add("SALA")
        ComboBox.Items.Add("BAÑO PG")
        ComboBox.Items.Add("BAÑO PP")
        ComboBox.Items.Add("SPA")
        ComboBox.Items.Add("AD")
        ' Preselecting the first entry gives the combo its text if Aceptar is clicked straight away.
        ComboBox.SelectedIndex = 0
    End Sub

    Private Sub AceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarButton.Click
        ' The item text itself is passed on, so renaming an entry changes the argument.
        MainForm.usosActividadHora(ComboBox.Text)
    End Sub
End Class
