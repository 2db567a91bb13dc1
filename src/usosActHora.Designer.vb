<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usosActHora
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
        Me.AceptarButton = New System.Windows.Forms.Button
        Me.ComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'AceptarButton
        '
        Me.AceptarButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AceptarButton.Location = New System.Drawing.Point(113, 49)
        Me.AceptarButton.Name = "AceptarButton"
        Me.AceptarButton.Size = New System.Drawing.Size(104, 30)
        Me.AceptarButton.TabIndex = 0
        Me.AceptarButton.Text = "Aceptar"
        Me.AceptarButton.UseVisualStyleBackColor = True
        '
        'ComboBox
        '
        Me.ComboBox.FormattingEnabled = True
        Me.ComboBox.Location = New System.Drawing.Point(12, 12)
        Me.ComboBox.Name = "ComboBox"
        Me.ComboBox.Size = New System.Drawing.Size(290, 21)
        Me.ComboBox.TabIndex = 1
        '
        'usosActHora
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(314, 91)
        Me.Controls.Add(Me.ComboBox)
        Me.Controls.Add(Me.AceptarButton)
        Me.Name = "usosActHora"
        Me.Text = "Usos por Actividad y Hora"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AceptarButton As System.Windows.Forms.Button
    Friend WithEvents ComboBox As System.Windows.Forms.ComboBox
End Class
