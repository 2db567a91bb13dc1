Partial Class MainForm
    Inherits System.Windows.Forms.Form
    
    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Public Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.actividadComboBox = New System.Windows.Forms.ComboBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.monitorComboBox = New System.Windows.Forms.ComboBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.crearButton = New System.Windows.Forms.Button()
        Me.dateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.dateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.tablaDataGridView = New System.Windows.Forms.DataGridView()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.actividad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.asistencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.monitor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idactiv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idmonitor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.editarButton = New System.Windows.Forms.Button()
        Me.usosAreaButton = New System.Windows.Forms.Button()
        Me.usosActividadButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.centroComboBox = New System.Windows.Forms.ComboBox()
        Me.refrescoTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UsuarioLabel = New System.Windows.Forms.Label()
        Me.asistenciaNumericTextBox = New USOS.NumericTextBox()
        Me.usosActividadNoDirButton = New System.Windows.Forms.Button()
        Me.usosFHorariaButton = New System.Windows.Forms.Button()
        Me.usosActHoraButton = New System.Windows.Forms.Button()
        Me.usosRangoFechaButton = New System.Windows.Forms.Button()
        CType(Me.tablaDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label1.Location = New System.Drawing.Point(58, 42)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(43, 13)
        Me.label1.TabIndex = 3
        Me.label1.Text = "Fecha:"
        '
        'label2
        '
        Me.label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label2.Location = New System.Drawing.Point(192, 42)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(43, 13)
        Me.label2.TabIndex = 4
        Me.label2.Text = "Hora:"
        '
        'actividadComboBox
        '
        Me.actividadComboBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.actividadComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.actividadComboBox.FormattingEnabled = True
        Me.actividadComboBox.Location = New System.Drawing.Point(280, 60)
        Me.actividadComboBox.Name = "actividadComboBox"
        Me.actividadComboBox.Size = New System.Drawing.Size(117, 21)
        Me.actividadComboBox.TabIndex = 4
        '
        'label3
        '
        Me.label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label3.Location = New System.Drawing.Point(312, 42)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(55, 13)
        Me.label3.TabIndex = 6
        Me.label3.Text = "Actividad:"
        '
        'label4
        '
        Me.label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label4.Location = New System.Drawing.Point(449, 42)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(62, 13)
        Me.label4.TabIndex = 8
        Me.label4.Text = "Asistencia:"
        '
        'monitorComboBox
        '
        Me.monitorComboBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.monitorComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.monitorComboBox.FormattingEnabled = True
        Me.monitorComboBox.Location = New System.Drawing.Point(550, 59)
        Me.monitorComboBox.Name = "monitorComboBox"
        Me.monitorComboBox.Size = New System.Drawing.Size(117, 21)
        Me.monitorComboBox.TabIndex = 6
        '
        'label7
        '
        Me.label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.label7.Location = New System.Drawing.Point(585, 42)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(45, 13)
        Me.label7.TabIndex = 14
        Me.label7.Text = "Monitor:"
        '
        'crearButton
        '
        Me.crearButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.crearButton.Location = New System.Drawing.Point(247, 93)
        Me.crearButton.Name = "crearButton"
        Me.crearButton.Size = New System.Drawing.Size(104, 30)
        Me.crearButton.TabIndex = 7
        Me.crearButton.Text = "Crear"
        Me.crearButton.UseVisualStyleBackColor = True
        '
        'dateTimePicker1
        '
        Me.dateTimePicker1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dateTimePicker1.Location = New System.Drawing.Point(29, 60)
        Me.dateTimePicker1.Name = "dateTimePicker1"
        Me.dateTimePicker1.Size = New System.Drawing.Size(96, 20)
        Me.dateTimePicker1.TabIndex = 2
        '
        'dateTimePicker2
        '
        Me.dateTimePicker2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dateTimePicker2.Location = New System.Drawing.Point(160, 60)
        Me.dateTimePicker2.Name = "dateTimePicker2"
        Me.dateTimePicker2.ShowUpDown = True
        Me.dateTimePicker2.Size = New System.Drawing.Size(96, 20)
        Me.dateTimePicker2.TabIndex = 3
        '
        'tablaDataGridView
        '
        Me.tablaDataGridView.AllowUserToAddRows = False
        Me.tablaDataGridView.AllowUserToDeleteRows = False
        Me.tablaDataGridView.AllowUserToResizeRows = False
        Me.tablaDataGridView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.tablaDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tablaDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tablaDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fecha, Me.hora, Me.actividad, Me.asistencia, Me.monitor, Me.idactiv, Me.idmonitor})
        Me.tablaDataGridView.Location = New System.Drawing.Point(29, 148)
        Me.tablaDataGridView.MultiSelect = False
        Me.tablaDataGridView.Name = "tablaDataGridView"
        Me.tablaDataGridView.ReadOnly = True
        Me.tablaDataGridView.RowHeadersVisible = False
        Me.tablaDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tablaDataGridView.Size = New System.Drawing.Size(642, 336)
        Me.tablaDataGridView.TabIndex = 1
        '
        'fecha
        '
        Me.fecha.HeaderText = "Fecha"
        Me.fecha.Name = "fecha"
        Me.fecha.ReadOnly = True
        '
        'hora
        '
        Me.hora.HeaderText = "Hora"
        Me.hora.Name = "hora"
        Me.hora.ReadOnly = True
        '
        'actividad
        '
        Me.actividad.HeaderText = "Actividad"
        Me.actividad.Name = "actividad"
        Me.actividad.ReadOnly = True
        '
        'asistencia
        '
        Me.asistencia.HeaderText = "Asistencia"
        Me.asistencia.Name = "asistencia"
        Me.asistencia.ReadOnly = True
        '
        'monitor
        '
        Me.monitor.HeaderText = "Monitor"
        Me.monitor.Name = "monitor"
        Me.monitor.ReadOnly = True
        '
        'idactiv
        '
        Me.idactiv.HeaderText = "idactiv"
        Me.idactiv.Name = "idactiv"
        Me.idactiv.ReadOnly = True
        Me.idactiv.Visible = False
        '
        'idmonitor
        '
        Me.idmonitor.HeaderText = "idmonitor"
        Me.idmonitor.Name = "idmonitor"
        Me.idmonitor.ReadOnly = True
        Me.idmonitor.Visible = False
        '
        'editarButton
        '
        Me.editarButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.editarButton.Location = New System.Drawing.Point(361, 93)
        Me.editarButton.Name = "editarButton"
        Me.editarButton.Size = New System.Drawing.Size(104, 30)
        Me.editarButton.TabIndex = 8
        Me.editarButton.Text = "Editar"
        Me.editarButton.UseVisualStyleBackColor = True
        '
        'usosAreaButton
        '
        Me.usosAreaButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosAreaButton.Location = New System.Drawing.Point(29, 490)
        Me.usosAreaButton.Name = "usosAreaButton"
        Me.usosAreaButton.Size = New System.Drawing.Size(102, 30)
        Me.usosAreaButton.TabIndex = 9
        Me.usosAreaButton.Text = "Usos Area"
        Me.usosAreaButton.UseVisualStyleBackColor = True
        '
        'usosActividadButton
        '
        Me.usosActividadButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosActividadButton.Location = New System.Drawing.Point(137, 490)
        Me.usosActividadButton.Name = "usosActividadButton"
        Me.usosActividadButton.Size = New System.Drawing.Size(102, 30)
        Me.usosActividadButton.TabIndex = 10
        Me.usosActividadButton.Text = "Usos AD"
        Me.usosActividadButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "CENTRO DEPORTIVO: "
        '
        'centroComboBox
        '
        Me.centroComboBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.centroComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.centroComboBox.FormattingEnabled = True
        Me.centroComboBox.Location = New System.Drawing.Point(160, 6)
        Me.centroComboBox.Name = "centroComboBox"
        Me.centroComboBox.Size = New System.Drawing.Size(511, 21)
        Me.centroComboBox.TabIndex = 16
        '
        'refrescoTimer
        '
        Me.refrescoTimer.Enabled = True
        Me.refrescoTimer.Interval = 30000
        '
        'UsuarioLabel
        '
        Me.UsuarioLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.UsuarioLabel.AutoSize = True
        Me.UsuarioLabel.ForeColor = System.Drawing.Color.Green
        Me.UsuarioLabel.Location = New System.Drawing.Point(26, 102)
        Me.UsuarioLabel.Name = "UsuarioLabel"
        Me.UsuarioLabel.Size = New System.Drawing.Size(49, 13)
        Me.UsuarioLabel.TabIndex = 17
        Me.UsuarioLabel.Text = "Usuario: "
        '
        'asistenciaNumericTextBox
        '
        Me.asistenciaNumericTextBox.AllowSpace = False
        Me.asistenciaNumericTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.asistenciaNumericTextBox.Location = New System.Drawing.Point(428, 60)
        Me.asistenciaNumericTextBox.Name = "asistenciaNumericTextBox"
        Me.asistenciaNumericTextBox.Size = New System.Drawing.Size(100, 20)
        Me.asistenciaNumericTextBox.TabIndex = 5
        '
        'usosActividadNoDirButton
        '
        Me.usosActividadNoDirButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosActividadNoDirButton.Location = New System.Drawing.Point(245, 490)
        Me.usosActividadNoDirButton.Name = "usosActividadNoDirButton"
        Me.usosActividadNoDirButton.Size = New System.Drawing.Size(102, 30)
        Me.usosActividadNoDirButton.TabIndex = 18
        Me.usosActividadNoDirButton.Text = "Usos NO AD"
        Me.usosActividadNoDirButton.UseVisualStyleBackColor = True
        '
        'usosFHorariaButton
        '
        Me.usosFHorariaButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosFHorariaButton.Location = New System.Drawing.Point(353, 490)
        Me.usosFHorariaButton.Name = "usosFHorariaButton"
        Me.usosFHorariaButton.Size = New System.Drawing.Size(102, 30)
        Me.usosFHorariaButton.TabIndex = 19
        Me.usosFHorariaButton.Text = "Usos Horas"
        Me.usosFHorariaButton.UseVisualStyleBackColor = True
        '
        'usosActHoraButton
        '
        Me.usosActHoraButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosActHoraButton.Location = New System.Drawing.Point(461, 490)
        Me.usosActHoraButton.Name = "usosActHoraButton"
        Me.usosActHoraButton.Size = New System.Drawing.Size(102, 30)
        Me.usosActHoraButton.TabIndex = 20
        Me.usosActHoraButton.Text = "Usos Act-Hora"
        Me.usosActHoraButton.UseVisualStyleBackColor = True
        '
        'usosRangoFechaButton
        '
        Me.usosRangoFechaButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.usosRangoFechaButton.Location = New System.Drawing.Point(569, 490)
        Me.usosRangoFechaButton.Name = "usosRangoFechaButton"
        Me.usosRangoFechaButton.Size = New System.Drawing.Size(102, 30)
        Me.usosRangoFechaButton.TabIndex = 21
        Me.usosRangoFechaButton.Text = "Usos Rango"
        Me.usosRangoFechaButton.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 532)
        Me.Controls.Add(Me.usosRangoFechaButton)
        Me.Controls.Add(Me.usosActHoraButton)
        Me.Controls.Add(Me.usosFHorariaButton)
        Me.Controls.Add(Me.usosActividadNoDirButton)
        Me.Controls.Add(Me.UsuarioLabel)
        Me.Controls.Add(Me.centroComboBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.usosActividadButton)
        Me.Controls.Add(Me.usosAreaButton)
        Me.Controls.Add(Me.editarButton)
        Me.Controls.Add(Me.tablaDataGridView)
        Me.Controls.Add(Me.asistenciaNumericTextBox)
        Me.Controls.Add(Me.dateTimePicker2)
        Me.Controls.Add(Me.dateTimePicker1)
        Me.Controls.Add(Me.crearButton)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.monitorComboBox)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.actividadComboBox)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "Usos"
        CType(Me.tablaDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents editarButton As System.Windows.Forms.Button
    Private idmonitor As System.Windows.Forms.DataGridViewTextBoxColumn
    Private idactiv As System.Windows.Forms.DataGridViewTextBoxColumn
    Private hora As System.Windows.Forms.DataGridViewTextBoxColumn
    Private monitor As System.Windows.Forms.DataGridViewTextBoxColumn
    Private asistencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Private actividad As System.Windows.Forms.DataGridViewTextBoxColumn
    Private fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents tablaDataGridView As System.Windows.Forms.DataGridView
    Private asistenciaNumericTextBox As USOS.NumericTextBox
    Private dateTimePicker2 As System.Windows.Forms.DateTimePicker
    Private dateTimePicker1 As System.Windows.Forms.DateTimePicker
    Private WithEvents crearButton As System.Windows.Forms.Button
    Private label7 As System.Windows.Forms.Label
    Private monitorComboBox As System.Windows.Forms.ComboBox
    Private label4 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private actividadComboBox As System.Windows.Forms.ComboBox
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private WithEvents usosAreaButton As System.Windows.Forms.Button
    Private WithEvents usosActividadButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents centroComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents refrescoTimer As System.Windows.Forms.Timer
    Friend WithEvents UsuarioLabel As System.Windows.Forms.Label
    Friend WithEvents usosActividadNoDirButton As System.Windows.Forms.Button
    Friend WithEvents usosFHorariaButton As System.Windows.Forms.Button
    Friend WithEvents usosActHoraButton As System.Windows.Forms.Button
    Friend WithEvents usosRangoFechaButton As System.Windows.Forms.Button
End Class
