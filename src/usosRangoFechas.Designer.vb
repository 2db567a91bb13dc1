<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usosRangoFechas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.mes2Label = New System.Windows.Forms.Label
        Me.mes1Label = New System.Windows.Forms.Label
        Me.Label = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.aceptarButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'dateTimePicker1
        '
        Me.dateTimePicker1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dateTimePicker1.Location = New System.Drawing.Point(12, 63)
        Me.dateTimePicker1.Name = "dateTimePicker1"
        Me.dateTimePicker1.Size = New System.Drawing.Size(96, 20)
        Me.dateTimePicker1.TabIndex = 1
        '
        'mes2Label
        '
        Me.mes2Label.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.mes2Label.Location = New System.Drawing.Point(144, 45)
        Me.mes2Label.Name = "mes2Label"
        Me.mes2Label.Size = New System.Drawing.Size(96, 13)
        Me.mes2Label.TabIndex = 8
        Me.mes2Label.Text = "Fecha Fin:"
        '
        'mes1Label
        '
        Me.mes1Label.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.mes1Label.Location = New System.Drawing.Point(9, 45)
        Me.mes1Label.Name = "mes1Label"
        Me.mes1Label.Size = New System.Drawing.Size(99, 15)
        Me.mes1Label.TabIndex = 6
        Me.mes1Label.Text = "Fecha Inicio:"
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Location = New System.Drawing.Point(9, 9)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(99, 13)
        Me.Label.TabIndex = 9
        Me.Label.Text = "Indique las fechas: "
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateTimePicker2.Location = New System.Drawing.Point(144, 63)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(96, 20)
        Me.DateTimePicker2.TabIndex = 2
        '
        'aceptarButton
        '
        Me.aceptarButton.Location = New System.Drawing.Point(82, 119)
        Me.aceptarButton.Name = "aceptarButton"
        Me.aceptarButton.Size = New System.Drawing.Size(104, 30)
        Me.aceptarButton.TabIndex = 10
        Me.aceptarButton.Text = "Aceptar"
        Me.aceptarButton.UseVisualStyleBackColor = True
        '
        'usosRangoFechas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(252, 161)
        Me.Controls.Add(Me.aceptarButton)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Label)
        Me.Controls.Add(Me.dateTimePicker1)
        Me.Controls.Add(Me.mes2Label)
        Me.Controls.Add(Me.mes1Label)
        Me.Name = "usosRangoFecha"
        Me.Text = "Rango de Fecha"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents dateTimePicker1 As System.Windows.Forms.DateTimePicker
    Private WithEvents mes2Label As System.Windows.Forms.Label
    Private WithEvents mes1Label As System.Windows.Forms.Label
    Friend WithEvents Label As System.Windows.Forms.Label
    Private WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents aceptarButton As System.Windows.Forms.Button

End Class
