<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usosRangoYear_AREA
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
      Me.BtnAceptar = New System.Windows.Forms.Button
      Me.ComboAño = New System.Windows.Forms.ComboBox
      Me.Label1 = New System.Windows.Forms.Label
      Me.CheckBox1 = New System.Windows.Forms.CheckBox
      Me.CheckBox2 = New System.Windows.Forms.CheckBox
      Me.CheckBox3 = New System.Windows.Forms.CheckBox
      Me.CheckBox4 = New System.Windows.Forms.CheckBox
      Me.CheckBox5 = New System.Windows.Forms.CheckBox
      Me.CheckBox6 = New System.Windows.Forms.CheckBox
      Me.CheckBox7 = New System.Windows.Forms.CheckBox
      Me.CheckBox8 = New System.Windows.Forms.CheckBox
      Me.CheckBox9 = New System.Windows.Forms.CheckBox
      Me.CheckBox10 = New System.Windows.Forms.CheckBox
      Me.CheckBox11 = New System.Windows.Forms.CheckBox
      Me.CheckBox12 = New System.Windows.Forms.CheckBox
      Me.ComboAñoCambio = New System.Windows.Forms.ComboBox
      Me.Label2 = New System.Windows.Forms.Label
      Me.SuspendLayout()
      '
      'BtnAceptar
      '
      Me.BtnAceptar.Location = New System.Drawing.Point(192, 151)
      Me.BtnAceptar.Name = "BtnAceptar"
      Me.BtnAceptar.Size = New System.Drawing.Size(75, 23)
      Me.BtnAceptar.TabIndex = 0
      Me.BtnAceptar.Text = "Aceptar"
      Me.BtnAceptar.UseVisualStyleBackColor = True
      '
      'ComboAño
      '
      Me.ComboAño.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboAño.FormattingEnabled = True
      Me.ComboAño.Location = New System.Drawing.Point(168, 56)
      Me.ComboAño.Name = "ComboAño"
      Me.ComboAño.Size = New System.Drawing.Size(121, 21)
      Me.ComboAño.TabIndex = 1
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(34, 59)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(108, 13)
      Me.Label1.TabIndex = 2
      Me.Label1.Text = "SELECCIONAR AÑO"
      '
      'CheckBox1
      '
      Me.CheckBox1.AutoSize = True
      Me.CheckBox1.Location = New System.Drawing.Point(325, 39)
      Me.CheckBox1.Name = "CheckBox1"
      Me.CheckBox1.Size = New System.Drawing.Size(64, 17)
      Me.CheckBox1.TabIndex = 5
      Me.CheckBox1.Text = "ENERO"
      Me.CheckBox1.UseVisualStyleBackColor = True
      '
      'CheckBox2
      '
      Me.CheckBox2.AutoSize = True
      Me.CheckBox2.Location = New System.Drawing.Point(413, 39)
      Me.CheckBox2.Name = "CheckBox2"
      Me.CheckBox2.Size = New System.Drawing.Size(77, 17)
      Me.CheckBox2.TabIndex = 6
      Me.CheckBox2.Text = "FEBRERO"
      Me.CheckBox2.UseVisualStyleBackColor = True
      '
      'CheckBox3
      '
      Me.CheckBox3.AutoSize = True
      Me.CheckBox3.Location = New System.Drawing.Point(513, 39)
      Me.CheckBox3.Name = "CheckBox3"
      Me.CheckBox3.Size = New System.Drawing.Size(65, 17)
      Me.CheckBox3.TabIndex = 7
      Me.CheckBox3.Text = "MARZO"
      Me.CheckBox3.UseVisualStyleBackColor = True
      '
      'CheckBox4
      '
      Me.CheckBox4.AutoSize = True
      Me.CheckBox4.Location = New System.Drawing.Point(325, 75)
      Me.CheckBox4.Name = "CheckBox4"
      Me.CheckBox4.Size = New System.Drawing.Size(57, 17)
      Me.CheckBox4.TabIndex = 8
      Me.CheckBox4.Text = "ABRIL"
      Me.CheckBox4.UseVisualStyleBackColor = True
      '
      'CheckBox5
      '
      Me.CheckBox5.AutoSize = True
      Me.CheckBox5.Location = New System.Drawing.Point(413, 75)
      Me.CheckBox5.Name = "CheckBox5"
      Me.CheckBox5.Size = New System.Drawing.Size(57, 17)
      Me.CheckBox5.TabIndex = 9
      Me.CheckBox5.Text = "MAYO"
      Me.CheckBox5.UseVisualStyleBackColor = True
      '
      'CheckBox6
      '
      Me.CheckBox6.AutoSize = True
      Me.CheckBox6.Location = New System.Drawing.Point(513, 75)
      Me.CheckBox6.Name = "CheckBox6"
      Me.CheckBox6.Size = New System.Drawing.Size(58, 17)
      Me.CheckBox6.TabIndex = 10
      Me.CheckBox6.Text = "JUNIO"
      Me.CheckBox6.UseVisualStyleBackColor = True
      '
      'CheckBox7
      '
      Me.CheckBox7.AutoSize = True
      Me.CheckBox7.Location = New System.Drawing.Point(325, 109)
      Me.CheckBox7.Name = "CheckBox7"
      Me.CheckBox7.Size = New System.Drawing.Size(56, 17)
      Me.CheckBox7.TabIndex = 11
      Me.CheckBox7.Text = "JULIO"
      Me.CheckBox7.UseVisualStyleBackColor = True
      '
      'CheckBox8
      '
      Me.CheckBox8.AutoSize = True
      Me.CheckBox8.Location = New System.Drawing.Point(413, 109)
      Me.CheckBox8.Name = "CheckBox8"
      Me.CheckBox8.Size = New System.Drawing.Size(71, 17)
      Me.CheckBox8.TabIndex = 12
      Me.CheckBox8.Text = "AGOSTO"
      Me.CheckBox8.UseVisualStyleBackColor = True
      '
      'CheckBox9
      '
      Me.CheckBox9.AutoSize = True
      Me.CheckBox9.Location = New System.Drawing.Point(513, 109)
      Me.CheckBox9.Name = "CheckBox9"
      Me.CheckBox9.Size = New System.Drawing.Size(95, 17)
      Me.CheckBox9.TabIndex = 13
      Me.CheckBox9.Text = "SEPTIEMBRE"
      Me.CheckBox9.UseVisualStyleBackColor = True
      '
      'CheckBox10
      '
      Me.CheckBox10.AutoSize = True
      Me.CheckBox10.Location = New System.Drawing.Point(325, 142)
      Me.CheckBox10.Name = "CheckBox10"
      Me.CheckBox10.Size = New System.Drawing.Size(78, 17)
      Me.CheckBox10.TabIndex = 14
      Me.CheckBox10.Text = "OCTUBRE"
      Me.CheckBox10.UseVisualStyleBackColor = True
      '
      'CheckBox11
      '
      Me.CheckBox11.AutoSize = True
      Me.CheckBox11.Location = New System.Drawing.Point(413, 142)
      Me.CheckBox11.Name = "CheckBox11"
      Me.CheckBox11.Size = New System.Drawing.Size(90, 17)
      Me.CheckBox11.TabIndex = 15
      Me.CheckBox11.Text = "NOVIEMBRE"
      Me.CheckBox11.UseVisualStyleBackColor = True
      '
      'CheckBox12
      '
      Me.CheckBox12.AutoSize = True
      Me.CheckBox12.Location = New System.Drawing.Point(513, 142)
      Me.CheckBox12.Name = "CheckBox12"
      Me.CheckBox12.Size = New System.Drawing.Size(85, 17)
      Me.CheckBox12.TabIndex = 16
      Me.CheckBox12.Text = "DICIEMBRE"
      Me.CheckBox12.UseVisualStyleBackColor = True
      '
      'ComboAñoCambio
      '
      Me.ComboAñoCambio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.ComboAñoCambio.FormattingEnabled = True
      Me.ComboAñoCambio.Location = New System.Drawing.Point(168, 105)
      Me.ComboAñoCambio.Name = "ComboAñoCambio"
      Me.ComboAñoCambio.Size = New System.Drawing.Size(121, 21)
      Me.ComboAñoCambio.TabIndex = 17
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(37, 109)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(106, 13)
      Me.Label2.TabIndex = 18
      Me.Label2.Text = "COMPARAR CON ..."
      '
      'usosRangoYear_AREA
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(636, 209)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.ComboAñoCambio)
      Me.Controls.Add(Me.CheckBox12)
      Me.Controls.Add(Me.CheckBox11)
      Me.Controls.Add(Me.CheckBox10)
      Me.Controls.Add(Me.CheckBox9)
      Me.Controls.Add(Me.CheckBox8)
      Me.Controls.Add(Me.CheckBox7)
      Me.Controls.Add(Me.CheckBox6)
      Me.Controls.Add(Me.CheckBox5)
      Me.Controls.Add(Me.CheckBox4)
      Me.Controls.Add(Me.CheckBox3)
      Me.Controls.Add(Me.CheckBox2)
      Me.Controls.Add(Me.CheckBox1)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.ComboAño)
      Me.Controls.Add(Me.BtnAceptar)
      Me.Name = "usosRangoYear_AREA"
      Me.Text = "Rango Año"
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents BtnAceptar As System.Windows.Forms.Button
   Friend WithEvents ComboAño As System.Windows.Forms.ComboBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
   Friend WithEvents ComboAñoCambio As System.Windows.Forms.ComboBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
