Partial Class Editar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Editar))
        Me.horaDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.fechaDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.label7 = New System.Windows.Forms.Label()
        Me.monitorComboBox = New System.Windows.Forms.ComboBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.actividadComboBox = New System.Windows.Forms.ComboBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.aceptarButton = New System.Windows.Forms.Button()
        Me.cancelarButton = New System.Windows.Forms.Button()
        Me.asistenciaNumericTextBox = New USOS.NumericTextBox()
        Me.MensLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        'horaDateTimePicker
        Me.horaDateTimePicker.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.horaDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.horaDateTimePicker.Location = New System.Drawing.Point(167, 36)
        Me.horaDateTimePicker.Name = "horaDateTimePicker"
        Me.horaDateTimePicker.ShowUpDown = True
        Me.horaDateTimePicker.Size = New System.Drawing.Size(96, 20)
        Me.horaDateTimePicker.TabIndex = 28
        'fechaDateTimePicker
        Me.fechaDateTimePicker.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.fechaDateTimePicker.Location = New System.Drawing.Point(36, 36)
        Me.fechaDateTimePicker.Name = "fechaDateTimePicker"
        Me.fechaDateTimePicker.Size = New System.Drawing.Size(96, 20)
        Me.fechaDateTimePicker.TabIndex = 27
        'label7
        Me.label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label7.Location = New System.Drawing.Point(593, 20)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(45, 13)
        Me.label7.TabIndex = 26
        Me.label7.Text = "Monitor:"
        'monitorComboBox
        Me.monitorComboBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.monitorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.monitorComboBox.FormattingEnabled = True
        Me.monitorComboBox.Location = New System.Drawing.Point(557, 35)
        Me.monitorComboBox.Name = "monitorComboBox"
        Me.monitorComboBox.Size = New System.Drawing.Size(117, 21)
        Me.monitorComboBox.TabIndex = 25
        'label4
        Me.label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label4.Location = New System.Drawing.Point(456, 20)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(62, 13)
        Me.label4.TabIndex = 24
        Me.label4.Text = "Asistencia:"
        'label3
        Me.label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label3.Location = New System.Drawing.Point(319, 20)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(55, 13)
        Me.label3.TabIndex = 23
        Me.label3.Text = "Actividad:"
        'actividadComboBox
        Me.actividadComboBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.actividadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.actividadComboBox.FormattingEnabled = True
        Me.actividadComboBox.Location = New System.Drawing.Point(287, 35)
        Me.actividadComboBox.Name = "actividadComboBox"
        Me.actividadComboBox.Size = New System.Drawing.Size(117, 21)
        Me.actividadComboBox.TabIndex = 22
        'label2
        Me.label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label2.Location = New System.Drawing.Point(198, 20)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(43, 13)
        Me.label2.TabIndex = 21
        Me.label2.Text = "Hora:"
        'label1
        Me.label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label1.Location = New System.Drawing.Point(64, 20)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(43, 13)
        Me.label1.TabIndex = 20
        Me.label1.Text = "Fecha:"
        'aceptarButton
        Me.aceptarButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.aceptarButton.Location = New System.Drawing.Point(222, 80)
        Me.aceptarButton.Name = "aceptarButton"
        Me.aceptarButton.Size = New System.Drawing.Size(109, 30)
        Me.aceptarButton.TabIndex = 30
        Me.aceptarButton.Text = "Aceptar"
        Me.aceptarButton.UseVisualStyleBackColor = True
        'cancelarButton
        Me.cancelarButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cancelarButton.Location = New System.Drawing.Point(364, 80)
        Me.cancelarButton.Name = "cancelarButton"
        Me.cancelarButton.Size = New System.Drawing.Size(109, 30)
        Me.cancelarButton.TabIndex = 31
        Me.cancelarButton.Text = "Cancelar"
        Me.cancelarButton.UseVisualStyleBackColor = True
        'asistenciaNumericTextBox
        Me.asistenciaNumericTextBox.AllowSpace = False
        Me.asistenciaNumericTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.asistenciaNumericTextBox.Location = New System.Drawing.Point(436, 35)
        Me.asistenciaNumericTextBox.Name = "asistenciaNumericTextBox"
        Me.asistenciaNumericTextBox.Size = New System.Drawing.Size(100, 20)
        Me.asistenciaNumericTextBox.TabIndex = 19
        'MensLabel
        Me.MensLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MensLabel.AutoSize = True
        Me.MensLabel.Location = New System.Drawing.Point(36, 96)
        Me.MensLabel.Name = "MensLabel"
        Me.MensLabel.Size = New System.Drawing.Size(0, 13)
        Me.MensLabel.TabIndex = 32
        'Editar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 135)
        Me.Controls.Add(Me.MensLabel)
        Me.Controls.Add(Me.cancelarButton)
        Me.Controls.Add(Me.aceptarButton)
        Me.Controls.Add(Me.asistenciaNumericTextBox)
        Me.Controls.Add(Me.horaDateTimePicker)
        Me.Controls.Add(Me.fechaDateTimePicker)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.monitorComboBox)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.actividadComboBox)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Editar"
        Me.Text = "Editar Elemento"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cancelarButton As System.Windows.Forms.Button
    Private WithEvents aceptarButton As System.Windows.Forms.Button
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private actividadComboBox As System.Windows.Forms.ComboBox
    Private label3 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private monitorComboBox As System.Windows.Forms.ComboBox
    Private label7 As System.Windows.Forms.Label
    Private fechaDateTimePicker As System.Windows.Forms.DateTimePicker
    Private horaDateTimePicker As System.Windows.Forms.DateTimePicker
    Private asistenciaNumericTextBox As NumericTextBox
    Friend WithEvents MensLabel As System.Windows.Forms.Label

End Class
