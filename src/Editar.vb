' A form that edits one existing Usos record. The constructor fills the activity and monitor
' combos from the database, then shows the record's current values and keeps its original
' activity, date and time. Accept loads the installation's Usos rows, finds the record by those
' original values, overwrites its fields from the controls and saves through the adapter. Cancel
' closes the form without saving.
Imports Oracle.DataAccess.Client
Public Class Editar
    ''' <summary>
    ''' Hold the record's original activity id, date and time, so the row can still be found after
    ''' the user changes the controls.
    ''' </summary>
    Dim act, fec, hor As String

    Sub New(ByVal actividad As String, ByVal monitor As String, ByVal asistencia As String, ByVal fecha As String, ByVal hora As String)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        llenar_combo()


        ' The combos must be filled before this point, so that setting Text can select a matching
        ' item and SelectedValue below yields its Id.
        actividadComboBox.Text = actividad
        monitorComboBox.Text = monitor
        asistenciaNumericTextBox.Text = asistencia
        ' The fecha text must be in a form that Date.Parse accepts under the current culture.
        fechaDateTimePicker.Value = Date.Parse(fecha)
        horaDateTimePicker.Text = hora
        'Capturamos los valores de los controles para los joins de tabla
        act = actividadComboBox.SelectedValue.ToString
        fec = fecha
        hor = hora
    End Sub

    Sub llenar_combo()
        Dim datosACT As DataTable
        Dim insSQL As String
        insSQL = "SELECT Id,Nombre FROM Actividades"
        datosACT = USOSLogIn.ConsultaSQL(insSQL)
        actividadComboBox.DataSource = datosACT
        actividadComboBox.DisplayMember = "Nombre"
        actividadComboBox.ValueMember = "Id"
        Dim datosMON As DataTable

        ' The UNION adds an entry with Trabajador_id 0 labelled 'Sin monitor' alongside the
        ' installation's active workers, so a record can be saved with no monitor.
        insSQL = "SELECT Trabajador_id,Alias FROM Horarios.Trabajador WHERE Centro_id = " & Accesos.gnINSTALACION & " AND Activo = 1 UNION " & " SELECT 0,CAST('Sin monitor' AS NVARCHAR2(19)) FROM Horarios.Trabajador WHERE Centro_id=1 AND Trabajador_id=2003"
        datosMON = USOSLogIn.ConsultaSQL(insSQL)
        monitorComboBox.DataSource = datosMON
        monitorComboBox.DisplayMember = "Alias"
        monitorComboBox.ValueMember = "Trabajador_id"

    End Sub
    Private Sub aceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aceptarButton.Click


        Dim DBACCESS As New OracleConnection(Accesos.oradb) ' Se crea el objeto que gestiona la conexión con la BBDD
        MensLabel.Text = "Guardando cambios"
        DBACCESS.Open()

        'Sacamos los datos del registro seleccionado que será modificado
        Dim strsql As String = "SELECT * FROM Usos WHERE Codinstalacion = " & Accesos.gnINSTALACION
        Dim objCMD As OracleCommand = New OracleCommand(strsql, DBACCESS)
        Dim adp As New OracleDataAdapter(objCMD)
        ' The builder creates the UPDATE command from this SELECT, which lets adp.Update write
        ' back the edited row.
        Dim objCmdBuilder As OracleCommandBuilder = New OracleCommandBuilder(adp)
        Dim objDS As New DataSet
        Dim objDT As DataTable
        Dim objRow() As DataRow
        adp.Fill(objDS, "Usos")
        objDT = objDS.Tables("Usos")
        'Realizamos la búsqueda
        objRow = objDT.Select("fecha = '" + fec + " " + hor + "' AND idactiv = " + act)
        'Actualizamos
        objRow(0).BeginEdit()
        ' The new value has the same date, space, time shape as the filter built from fec and hor.
        objRow(0).Item("FECHA") = fechaDateTimePicker.Value.ToString("dd-MM-yyyy") + " " + horaDateTimePicker.Value.ToString("HH:mm:ss")
        objRow(0).Item("IDACTIV") = actividadComboBox.SelectedValue.ToString
        objRow(0).Item("CODINSTALACION") = Accesos.gnINSTALACION
        ' Leaving here skips adp.Update, so the row edits made above are never written to the
        ' database.
        If (asistenciaNumericTextBox.Text = "") Then
            MsgBox("Introduzca un numero en Asistencia.")
            DBACCESS.Close()
            Exit Sub
        End If
        objRow(0).Item("ASISTENCIA") = asistenciaNumericTextBox.Text
        objRow(0).Item("IDMONITOR") = monitorComboBox.SelectedValue.ToString
        objRow(0).Item("CODUSUARIO") = USOSLogIn.gnCODUSUARIO
        Dim insSQL As String
        insSQL = "SELECT SYSDATE FROM DUAL"
        ' The entry timestamp is taken from the database server's clock rather than the local
        ' machine's.
        objRow(0).Item("FECHAINTRO") = USOSLogIn.ConsultaSQL(insSQL).Rows(0).Item(0)
        objRow(0).EndEdit()

        'Actualizamos la BD
        adp.Update(objDS, "Usos")
        DBACCESS.Close()
        MensLabel.Text = ""
        Me.Close()


    End Sub


    Private Sub cancelarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelarButton.Click
        Me.Close()
    End Sub


    Private Sub Editar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only users with gnGRUPOTEC set can change the date and time. Everyone else can edit only
        ' activity, monitor and attendance.
        If USOSLogIn.gnGRUPOTEC = False Then
            Me.fechaDateTimePicker.Enabled = False
            Me.horaDateTimePicker.Enabled = False
        Else
            Me.fechaDateTimePicker.Enabled = True
            Me.horaDateTimePicker.Enabled = True
        End If
    End Sub

End Class
