' Windows Forms main window for recording and reporting attendance ("usos") at sports centres. The
' window lists the current centre's usos in a grid, adds one with the Crear button, and opens an
' edit window for the selected row. It builds monthly, hourly and date-range reports in Crystal
' Reports. The selected centre lives in gnINSTALACION, which the centre combo changes and every
' query and report reads. The USOSLogIn group flags decide which usos are listed and whether
' reporting and entry controls are enabled. llenar_combo rebuilds the grid and both combos at
' start, after a centre change, on each timer tick and after editing. Most reports first stage
' rows in LISUSOSACT under a random session code, show them, then delete them.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Convert
Imports System.Threading
Imports System.Windows.Forms
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports Oracle.DataAccess.Client
Imports Oracle.DataAccess.Types
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.io

''' <summary>
''' Description of MainForm.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Both fills build SQL from gnINSTALACION and the USOSLogIn values, so these must already hold
    ''' the logged-in user's data when the form is constructed.
    ''' </summary>
    Sub New()
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        Me.InitializeComponent()
        ' Centres are bound before the grid is filled, so the centre combo already has its list
        ' when llenar_combo runs.
        llenarCentrosDeportivos()
        ' Fills the activity and monitor combos and the grid for the centre held in gnINSTALACION.
        llenar_combo()
    End Sub

    'Este procedimiento crea un DataTable con los centros deportivos para lo que comprbueba las instalaciones del usuario.
    '16/01/2009
    Sub llenarCentrosDeportivos()

        Dim sql, csql As String
        Dim ta_centros As DataTable

        ' The subquery yields the centres assigned to the user. The OR adds the current
        ' gnINSTALACION even if it is not assigned. For example, with assigned centres 3 and 5 and
        ' gnINSTALACION 7, the combo lists 3, 5 and 7, each once, since IN and OR never repeat a
        ' row.
        csql = "SELECT CODINSTALACION FROM USUARIOSINSTALACIONES WHERE CODUSUARIO=" & USOSLogIn.gnCODUSUARIO
        sql = "SELECT CODINSTALACION, NOMBRE FROM INSTALACIONES WHERE CODINSTALACION IN (" & csql & _
         ") OR CODINSTALACION=" & gnINSTALACION

        ' ValueMember is CODINSTALACION, which centroComboBox_SelectedIndexChanged reads back from
        ' the selected DataRowView to set gnINSTALACION.
        ta_centros = USOSLogIn.ConsultaSQL(sql)
        centroComboBox.DataSource = ta_centros
        centroComboBox.DisplayMember = "NOMBRE"
        centroComboBox.ValueMember = "CODINSTALACION"
    End Sub

    ''' <summary>
    ''' Rebuilds the activity and monitor combos and then the grid. The two lookup tables also serve
    ''' to turn the ids of each uso into display names. Grid rows have seven cells: date, time,
    ''' activity name, attendance, monitor alias, activity id and monitor id. The crear button adds
    ''' cells in this same order.
    ''' </summary>
    Sub llenar_combo()
        Dim ta_actividad As DataTable
        Dim ta_monitor As DataTable
        Dim ta_con_usos As DataTable
        Dim sql As String

        Dim filasActividad() As DataRow
        Dim filasMonitor() As DataRow
        Dim linea() As String
        Dim dr As DataRow

        tablaDataGridView.Rows.Clear()
        ' Rebinding moves each combo to its first item; the activity and monitor chosen are put
        ' back while they are still listed.
        Dim actividadElegida As Object = actividadComboBox.SelectedValue
        Dim monitorElegido As Object = monitorComboBox.SelectedValue

        ' All activities are loaded with no filter, so any IDACTIV found in Usos can be named in
        ' the loop below.
        sql = "SELECT Id,Nombre FROM Actividades"
        ta_actividad = USOSLogIn.ConsultaSQL(sql)
        actividadComboBox.DataSource = ta_actividad
        actividadComboBox.DisplayMember = "Nombre"
        actividadComboBox.ValueMember = "Id"
        ' DataTable.Select takes a filter expression, so the old value is restored only if a row
        ' with that Id is still in the new table; otherwise the combo stays on its first item.
        If actividadElegida IsNot Nothing AndAlso ta_actividad.Select("Id = " & actividadElegida.ToString).Length > 0 Then actividadComboBox.SelectedValue = actividadElegida

        ' The first branch lists the active workers of the current centre. The second branch
        ' selects no column of its table, so it gives exactly one row (0, 'Sin monitor') as long
        ' as Horarios.Trabajador has a row with Centro_id 1 and Trabajador_id 2003. Both branches
        ' must match in column count and type for the UNION, hence the CAST of the literal.
        sql = "SELECT Trabajador_id,Alias FROM Horarios.Trabajador WHERE Centro_id = " & gnINSTALACION & " AND Activo = 1 " & _
              "UNION  SELECT 0,CAST('Sin monitor' AS NVARCHAR2(19)) FROM Horarios.Trabajador WHERE Centro_id=1 AND Trabajador_id=2003"
        ta_monitor = USOSLogIn.ConsultaSQL(sql)
        monitorComboBox.DataSource = ta_monitor
        monitorComboBox.DisplayMember = "Alias"
        monitorComboBox.ValueMember = "Trabajador_id"
        If monitorElegido IsNot Nothing AndAlso ta_monitor.Select("Trabajador_id = " & monitorElegido.ToString).Length > 0 Then monitorComboBox.SelectedValue = monitorElegido

        ' The query is assembled from up to four SELECTs, one per group flag the user holds. Each
        ' has the same five columns so they can be joined by UNION, which also drops rows that two
        ' branches both return.
        sql = ""
        If USOSLogIn.gnGRUPOTEC = True Then
            ' The TEC branch takes every uso of the current month at this centre, whatever its
            ' attendance; the comparison is on the 'MM/YYYY' text of FECHA and of SYSDATE.
            sql = sql & "SELECT fecha,idactiv,codinstalacion,asistencia,idmonitor FROM Usos " & _
                        "WHERE Codinstalacion=" & gnINSTALACION & " " & _
                        "AND TO_CHAR(fecha,'MM/YYYY')=TO_CHAR(SYSDATE,'MM/YYYY')"
        End If


        If USOSLogIn.gnGRUPOSALA = True Then
            If sql <> "" Then sql = sql & " UNION "
            ' The other three branches take only today's usos with asistencia 0, each limited to
            ' its own set of activity ids.
            sql = sql & "SELECT fecha,idactiv,codinstalacion,asistencia,idmonitor FROM USOS " & _
                        " WHERE Codinstalacion=" & gnINSTALACION & " AND TO_CHAR(fecha,'DD/MM/YYYY')=TO_CHAR(SYSDATE,'DD/MM/YYYY') AND asistencia=0 AND idactiv in (29, 16)"
        End If

        If USOSLogIn.gnGRUPOAGUA = True Then
            If sql <> "" Then sql = sql & " UNION "
            sql = sql & "SELECT fecha,idactiv,codinstalacion,asistencia,idmonitor FROM USOS " & _
           " WHERE Codinstalacion=" & gnINSTALACION & " AND TO_CHAR(fecha,'DD/MM/YYYY')=TO_CHAR(SYSDATE,'DD/MM/YYYY') AND asistencia=0 AND idactiv in (12,13,30)"
        End If

        ' Because of NOT IN, this branch takes every activity outside 12, 13, 29 and 30, so id 16
        ' is also picked up here and not only by the SALA branch; UNION keeps a single copy.
        If USOSLogIn.gnGRUPOACTDIR = True Then
            If sql <> "" Then sql = sql & " UNION "
            sql = sql & "SELECT fecha,idactiv,codinstalacion,asistencia,idmonitor FROM USOS " & _
                        " WHERE Codinstalacion=" & gnINSTALACION & " AND TO_CHAR(fecha,'DD/MM/YYYY')=TO_CHAR(SYSDATE,'DD/MM/YYYY') " & _
                        "AND asistencia=0 AND idactiv not in (12,13,29,30)"

        End If

        ' A user in none of the four groups has no usos to list.
        If sql = "" Then Exit Sub
        ' ORDER BY after the last branch sorts the combined result, newest first. For a TEC and
        ' SALA user the query reads "month query UNION today query ORDER BY Fecha DESC".
        sql = sql & " ORDER BY Fecha DESC"
        ta_con_usos = USOSLogIn.ConsultaSQL(sql)
        For Each dr In ta_con_usos.Rows
            ' The DateTime text is split at the space between date and time, e.g. "dd/MM/yyyy
            ' HH:mm:ss" gives the date in linea(0) and the time in linea(1). The text form follows
            ' the current culture, so linea(1) exists only if that format has a space between the
            ' two parts.
            linea = dr("FECHA").ToString.Split(" "c)
            ' ta_monitor holds the active workers of this centre and 0. A monitor that is not
            ' there, such as one no longer active, is shown with an empty name.
            filasMonitor = ta_monitor.Select("trabajador_id = " + dr("IDMONITOR").ToString)
            ' Each listed IDACTIV must exist in Actividades, because filasActividad(0) is read
            ' below without a length check.
            filasActividad = ta_actividad.Select("id = " + dr("IDACTIV").ToString)
            ' The last two cells hold the raw ids, so the grid carries both names and the keys
            ' they came from.
            Dim celdas() As String = {linea(0), linea(1), filasActividad(0)("Nombre").ToString, dr("ASISTENCIA").ToString, If(filasMonitor.Length > 0, filasMonitor(0)("Alias").ToString, ""), dr("IDACTIV").ToString, dr("IDMONITOR").ToString}
            tablaDataGridView.Rows.Add(celdas)
        Next
    End Sub

    Private Sub Ontrack(ByRef ApId As Short, ByRef Track As String)
        Dim a As String
        a = Track
    End Sub


    ' Función para el botón Crear. Inserta un nuevo uso en la Tabla
    Sub crearButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crearButton.Click
        ' Any runtime error from here on jumps to L0. That includes a failed Open, a failed
        ' Update, or an empty combo whose SelectedValue is Nothing.
        On Error GoTo L0
        Dim ConUsos As New Oracle.DataAccess.Client.OracleConnection(oradb)
        Dim da As OracleDataAdapter
        Dim dsvar As DataSet
        Dim newr As DataRow
        Dim sql As String
        Dim strs() As String

        'Crear Conexion
        ConUsos.Open()
        ' Fill loads the centre's Usos rows so that the DataTable gets the table's columns.
        ' OracleCommandBuilder derives the INSERT that da.Update sends for the new row.
        sql = "SELECT * FROM Usos WHERE Codinstalacion = " & gnINSTALACION
        Dim cmd As New OracleCommand(sql, ConUsos)
        da = New OracleDataAdapter(cmd)
        Dim cb As New OracleCommandBuilder(da)
        dsvar = New DataSet

        da.Fill(dsvar, "Usos")

        'Cerrar Conexion
        ConUsos.Close()

        ' NewRow takes its columns from the filled table, so the column names set below must match
        ' those of Usos.
        newr = dsvar.Tables("Usos").NewRow()
        ' FECHA is written as text: the day from dateTimePicker1 as dd-MM-yyyy, a space, and the
        ' time from dateTimePicker2 as HH:mm:ss. It is converted to the column's type when the
        ' value is assigned.
        newr("FECHA") = dateTimePicker1.Value.ToString("dd-MM-yyyy") + " " + dateTimePicker2.Value.ToString("HH:mm:ss")
        newr("IDACTIV") = actividadComboBox.SelectedValue.ToString()
        newr("CODINSTALACION") = gnINSTALACION
        ' The check comes after the first fields are set, but the row has not been added to the
        ' table yet, so Return leaves nothing to save.
        If asistenciaNumericTextBox.Text = "" Then
            MsgBox("Introduzca el número de Asistencias.")
            Return
        End If
        newr("ASISTENCIA") = asistenciaNumericTextBox.Text
        newr("IDMONITOR") = monitorComboBox.SelectedValue.ToString()
        newr("CODUSUARIO") = USOSLogIn.gnCODUSUARIO
        Dim dt As DataTable
        ' FECHAINTRO takes the database server's SYSDATE, read through ConsultaSQL, not the local
        ' clock.
        sql = "(SELECT SYSDATE FROM DUAL)"
        dt = USOSLogIn.ConsultaSQL(sql)
        newr("FECHAINTRO") = dt.Rows(0)(0)

        dsvar.Tables("Usos").Rows.Add(newr)
        ' Update finds the one row in Added state and sends a single INSERT. DbDataAdapter opens
        ' the closed connection for the call and closes it again.
        da.Update(dsvar, "Usos")

        'Anadir a la tabla los contenidos de las combos
        ConUsos.Open()
        Dim opcelecactiv As DataRowView
        Dim opcelecmonitor As DataRowView
        ' SelectedItem of a combo bound to a DataTable is a DataRowView. ItemArray(1) is its
        ' second column, Nombre for activities and Alias for monitors, following the SELECT column
        ' order in llenar_combo.
        opcelecactiv = CType(actividadComboBox.SelectedItem, DataRowView)
        opcelecmonitor = CType(monitorComboBox.SelectedItem, DataRowView)
        ' Dim celdas(6) gives seven elements, 0 to 6, one per grid column.
        Dim celdas(6) As String
        ' The grid row is built from the controls, not re-read from the database. If the new uso
        ' falls outside llenar_combo's filters, the next refresh removes it from view.
        celdas(0) = dateTimePicker1.Value.ToString("dd/MM/yyyy")
        celdas(1) = dateTimePicker2.Value.ToString("HH:mm:ss")
        celdas(2) = opcelecactiv.Row.ItemArray(1).ToString()
        celdas(3) = asistenciaNumericTextBox.Text
        celdas(4) = opcelecmonitor.Row.ItemArray(1).ToString()
        celdas(5) = actividadComboBox.SelectedValue.ToString()
        celdas(6) = monitorComboBox.SelectedValue.ToString()
        tablaDataGridView.Rows.Add(celdas)
        ConUsos.Close()
        Exit Sub
' controlErrores shows Err.Description. Stop breaks into the debugger only when one is attached;
' otherwise the handler just ends.
L0:     controlErrores(Err)
        If Debugger.IsAttached Then Stop
    End Sub

    'Función al pulsar el botón Editar. Comprueba que esté seleccionada la fila a editar y la introduce en la ventana Editar.
    Sub EditarButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editarButton.Click
        ' The edit window gets only the display texts of the selected row, not the id cells. The
        ' grid is reloaded after the dialog closes.
        Dim fila As DataGridViewRow
        Dim formedi As USOS.Editar
        Dim actividad, monitor, asistencia, hora, fecha As String

        ' With no selected row the button does nothing.
        If tablaDataGridView.SelectedRows.Count = 0 Then Exit Sub
        fila = tablaDataGridView.SelectedRows.Item(0)
        actividad = fila.Cells.Item("Actividad").Value.ToString
        monitor = fila.Cells.Item("Monitor").Value.ToString
        asistencia = fila.Cells.Item("Asistencia").Value.ToString
        fecha = fila.Cells.Item("Fecha").Value.ToString
        hora = fila.Cells.Item("Hora").Value.ToString
        ' Editar's arguments go in the order actividad, monitor, asistencia, fecha, hora, which
        ' differs from the order of the declarations above.
        formedi = New USOS.Editar(actividad, monitor, asistencia, fecha, hora)
        formedi.ShowDialog()

        ' ShowDialog blocks until the edit window closes, so the reload sees whatever it saved.
        llenar_combo()
    End Sub

    ''' <summary>
    ''' Builds a per-area, per-month attendance total, stages it in LISUSOSACT, shows the usosArea
    ''' report, then removes the staged rows.
    ''' </summary>
    Private Sub usosAreaButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosAreaButton.Click
        Dim sql As String
        Dim ConUsos As New Oracle.DataAccess.Client.OracleConnection(oradb)

        Dim det As String
        Dim codSesion As Integer
        Dim nums As System.Random = New System.Random()
        ' Random.Next gives a non-negative Int32. It tags every row this call stages, so the
        ' report's pCodSesion and the final DELETE reach only this run's rows.
        codSesion = nums.Next()

        Dim cmd2 As OracleCommand
        Dim sqlBorrado As String
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dvalues As ParameterDiscreteValue
        Dim pDiscreteFields As ParameterField
        Dim pFields As ParameterFields

        ConUsos.Open()

        ' Twelve SELECTs, one per month. Each sums ASISTENCIA per activity area for this centre
        ' and writes the month's name in MES. TO_CHAR(FECHA,'MM') ignores the year, so January
        ' totals cover every January in Usos. DECODE names area '0' AGUA and '1' SECO; any other
        ' area gets NULL. Each branch carries its own MES literal, so the UNION merges no rows
        ' across months.
        det = "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'ENERO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='01' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'FEBRERO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='02' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'MARZO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='03' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'ABRIL' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='04' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'MAYO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='05' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'JUNIO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='06' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'JULIO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='07' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'AGOSTO' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='08' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'SEPTIEMBRE' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='09' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'OCTUBRE' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='10' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'NOVIEMBRE' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='11' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                "UNION " & _
                "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, " & _
                "DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, 'DICIEMBRE' AS MES, '0' AS TIPO, SUM(U.ASISTENCIA) AS ASISTENCIA " & _
                "FROM ACTIVIDADES A, USOS U WHERE TO_CHAR(FECHA,'MM')='12' AND U.IDACTIV=A.ID AND CODINSTALACION='" & _
                gnINSTALACION & "' GROUP BY AREA, CODINSTALACION "

        ' INSERT with a subquery copies all the rows in one statement. The column list fixes the
        ' order to which each SELECT's seven columns are matched.
        sql = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA) (" + det + ")"
        cmd2 = New OracleCommand(sql, ConUsos)
        cmd2.ExecuteNonQuery()

        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' The .rpt path is relative to the program's folder, under RPT.
        reporte.Load(Application.StartupPath & "\RPT\usosArea.rpt")
        ' SetDatabaseLogon takes a user name and password. The report opens its own connection
        ' with them, apart from ConUsos, so the staged rows must already be committed when it
        ' reads them.
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte

        pDiscreteFields = New ParameterField
        pFields = New ParameterFields
        dvalues = New ParameterDiscreteValue

        ' pCodSesion is the report parameter that receives codSesion, so the report's data are
        ' limited to this run's rows.
        pDiscreteFields.ParameterFieldName = "pCodSesion"
        dvalues.Value = codSesion
        pDiscreteFields.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteFields)
        listados.rptViewer.ParameterFieldInfo = pFields

        ' Only this report hides the viewer's refresh button.
        listados.rptViewer.ShowRefreshButton = False
        listados.rptViewer.Refresh()
        ' The dialog blocks, so the DELETE below runs only after the user closes the report.
        listados.ShowDialog()

        'La 'desconexion', realmente seria el borrado de la tabla.
        sqlBorrado = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codSesion
        ' Removes exactly the rows staged under this codSesion.
        cmd2 = New OracleCommand(sqlBorrado, ConUsos)
        cmd2.ExecuteNonQuery()
        ConUsos.Close()

    End Sub

    ''' <summary>
    ''' Same staging pattern as the area report, but per activity and month. ASISTENCIA here is the
    ''' rounded mean per uso, e.g. March usos of 10 and 15 give AVG 12.5, and Oracle's ROUND makes
    ''' it 13.
    ''' </summary>
    Private Sub usosActividadButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosActividadButton.Click
        Dim sql As String
        Dim ConUsos As New Oracle.DataAccess.Client.OracleConnection(oradb)
        Dim det As String
        Dim codSesion As Integer
        Dim nums As System.Random = New System.Random()
        codSesion = nums.Next()
        Dim cmd2 As OracleCommand
        Dim sqlBorrado As String
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dvalues As ParameterDiscreteValue
        Dim pDiscreteFields As ParameterField
        Dim pFields As ParameterFields

        ConUsos.Open()
        ' TIPO is copied from Actividades into each staged row without any filter. The month is
        ' taken from FECHA without the year, as in the area report.
        det = "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'ENERO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '01' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'FEBRERO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '02' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'MARZO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '03' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'ABRIL' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '04' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'MAYO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '05' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'JUNIO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '06' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'JULIO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '07' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'AGOSTO' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '08' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'SEPTIEMBRE' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '09' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'OCTUBRE' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '10' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'NOVIEMBRE' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '11' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'DICIEMBRE' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '12' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO"

        sql = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA) (" + det + ")"
        cmd2 = New OracleCommand(sql, ConUsos)
        cmd2.ExecuteNonQuery()

        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' The rows staged here differ from those of usosActividadNoDir_Click only in AVG against
        ' SUM; each loads its own report file.
        reporte.Load(Application.StartupPath & "\RPT\usosActividadDirigida.rpt")
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte

        pDiscreteFields = New ParameterField
        pFields = New ParameterFields
        dvalues = New ParameterDiscreteValue
        pDiscreteFields.ParameterFieldName = "pCodSesion"
        dvalues.Value = codSesion
        pDiscreteFields.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteFields)
        listados.rptViewer.ParameterFieldInfo = pFields
        listados.rptViewer.Refresh()
        listados.ShowDialog()

        sqlBorrado = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codSesion
        cmd2 = New OracleCommand(sqlBorrado, ConUsos)
        cmd2.ExecuteNonQuery()
        ConUsos.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides every report button and enables or disables the entry controls. The entry
    ''' controls stay visible either way. asistenciaNumericTextBox, editarButton and the grid are
    ''' not changed.
    ''' </summary>
    Private Sub EstadoComponentes(ByVal estado As Boolean)
        usosAreaButton.Enabled = estado
        usosAreaButton.Visible = estado
        usosActividadButton.Enabled = estado
        usosActividadButton.Visible = estado
        usosActividadNoDirButton.Enabled = estado
        usosActividadNoDirButton.Visible = estado
        usosFHorariaButton.Enabled = estado
        usosFHorariaButton.Visible = estado
        usosActHoraButton.Enabled = estado
        usosActHoraButton.Visible = estado
        usosRangoFechaButton.Enabled = estado
        usosRangoFechaButton.Visible = estado

        ' The centre combo is only enabled or disabled, never hidden.
        centroComboBox.Enabled = estado


        dateTimePicker1.Enabled = estado
        dateTimePicker2.Enabled = estado
        actividadComboBox.Enabled = estado
        monitorComboBox.Enabled = estado
        crearButton.Enabled = estado
    End Sub


    ''' <summary>
    ''' Load runs after the constructor, so the combos and the grid are already filled when the
    ''' controls are switched.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rows(0) requires a usuarios row for gnCODUSUARIO; with none, indexing the empty table
        ' throws.
        UsuarioLabel.Text = "Usuario: " & USOSLogIn.ConsultaSQL("SELECT usuario FROM usuarios WHERE codusuario=" & USOSLogIn.gnCODUSUARIO).Rows(0)(0).ToString

        ' Only TEC users get the report buttons and the entry controls; everyone else sees a
        ' read-only list.
        If USOSLogIn.gnGRUPOTEC = False Then
            EstadoComponentes(False)
        Else
            EstadoComponentes(True)
        End If
    End Sub

    'Este procedimiento se lanza al cambiar el calentro deportivo seleccionado en el combo
    Private Sub centroComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centroComboBox.SelectedIndexChanged
        ' SelectedText is the highlighted text in the combo's edit part. The centre is taken from
        ' the selected item only while nothing is highlighted there.
        If String.IsNullOrEmpty(centroComboBox.SelectedText) Then

            ' Each centre change shows the new centre's name in a message box before the reload.
            MsgBox(CType(centroComboBox.SelectedItem, System.Data.DataRowView).Item("NOMBRE"))

            ' gnINSTALACION is shared with every query and report in this form, so from here on
            ' they all use the new centre.
            gnINSTALACION = Integer.Parse(CType(centroComboBox.SelectedItem, DataRowView).Item("CODINSTALACION").ToString())

        End If
        ' Reloads even when gnINSTALACION was not changed above.
        llenar_combo()
    End Sub

    ''' <summary>
    ''' The interval is 30000 ms, so the grid and both combos are rebuilt every 30 seconds.
    ''' The activity and monitor chosen are kept. Clearing the rows drops the grid selection.
    ''' </summary>
    Private Sub refrescoTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refrescoTimer.Tick
        ' Tick comes from a Windows Forms timer, so it runs on the UI thread and llenar_combo can
        ' touch the controls directly.
        llenar_combo()
    End Sub

    'Abre la ventana de edición al hacer la doble pulsación. Igual que lo que hace Editarbuton por separado
    Private Sub tablaDataGridView_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tablaDataGridView.CellDoubleClick
        ' Opens the same edit window as EditarButtonClick, taking the row from SelectedRows rather
        ' than from e.RowIndex.
        Dim fila As DataGridViewRow
        Dim formedi As USOS.Editar
        Dim actividad, monitor, asistencia, hora, fecha As String

        ' Unlike the button, there is no check here: SelectedRows must hold at least one row, or
        ' Item(0) throws.
        fila = tablaDataGridView.SelectedRows.Item(0)
        actividad = fila.Cells.Item("Actividad").Value.ToString
        monitor = fila.Cells.Item("Monitor").Value.ToString
        asistencia = fila.Cells.Item("Asistencia").Value.ToString
        fecha = fila.Cells.Item("Fecha").Value.ToString
        hora = fila.Cells.Item("Hora").Value.ToString
        formedi = New USOS.Editar(actividad, monitor, asistencia, fecha, hora)
        formedi.ShowDialog()

        llenar_combo()
    End Sub


    ' Shared, so that the login window reports an error without making the main window.
    Shared Sub controlErrores(ByVal tipoError)
        ' tipoError has no declared type, so Description is found at run time; the callers pass
        ' the Err object.
        MsgBox(tipoError.Description)
    End Sub

    ''' <summary>
    ''' Manda un listado EN UN GRAFICO de las actividades NO DIRIGIDAS y sus USOS
    ''' </summary>
    Private Sub usosActividadNoDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosActividadNoDirButton.Click
        ' Same staging pattern as usosActividadButtonClick, with SUM instead of AVG, so each month
        ' holds the total attendance per activity.
        Dim sql As String
        Dim ConUsos As New Oracle.DataAccess.Client.OracleConnection(oradb)
        Dim det As String
        Dim codSesion As Integer
        Dim nums As System.Random = New System.Random()
        codSesion = nums.Next()
        Dim cmd2 As OracleCommand
        Dim sqlBorrado As String
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dvalues As ParameterDiscreteValue
        Dim pDiscreteFields As ParameterField
        Dim pFields As ParameterFields

        ConUsos.Open()
        ' Example: March usos of 10 and 15 for one activity give a staged row with MES 'MARZO' and
        ' ASISTENCIA 25.
        det = "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'ENERO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '01' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'FEBRERO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '02' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'MARZO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '03' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'ABRIL' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '04' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'MAYO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '05' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'JUNIO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '06' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'JULIO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '07' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'AGOSTO' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '08' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'SEPTIEMBRE' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '09' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'OCTUBRE' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '10' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'NOVIEMBRE' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '11' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, NOMBRE, 'DICIEMBRE' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '12' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO"

        sql = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA) (" + det + ")"
        cmd2 = New OracleCommand(sql, ConUsos)
        cmd2.ExecuteNonQuery()

        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Each of these report methods sets a new ReportSource and parameter set on the same
        ' viewer before showing it, so nothing from the previous report is reused.
        reporte.Load(Application.StartupPath & "\RPT\usosActividadNoDirigida.rpt")
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte
        pDiscreteFields = New ParameterField
        pFields = New ParameterFields
        dvalues = New ParameterDiscreteValue
        pDiscreteFields.ParameterFieldName = "pCodSesion"
        dvalues.Value = codSesion
        pDiscreteFields.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteFields)
        listados.rptViewer.ParameterFieldInfo = pFields
        listados.rptViewer.Refresh()
        listados.ShowDialog()

        sqlBorrado = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codSesion
        cmd2 = New OracleCommand(sqlBorrado, ConUsos)
        cmd2.ExecuteNonQuery()
        ConUsos.Close()
    End Sub

    ''' <summary>
    ''' Stages attendance per hour of day and month for the whole centre and shows it in the
    ''' usosFranjaHoraria report.
    ''' </summary>
    Private Sub usosFHorariaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosFHorariaButton.Click
        Dim sql As String
        Dim ConUsos As New Oracle.DataAccess.Client.OracleConnection(oradb)
        Dim det As String
        Dim codSesion As Integer
        Dim nums As System.Random = New System.Random()
        codSesion = nums.Next()
        Dim cmd2 As OracleCommand
        Dim sqlBorrado As String
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dvalues As ParameterDiscreteValue
        Dim pDiscreteFields As ParameterField
        Dim pFields As ParameterFields

        ConUsos.Open()
        ' TO_CHAR(FECHA,'HH24') gives '00' to '23' and is stored in NOMBRE; IDACTIV and TIPO are
        ' fixed at 0 because the grouping ignores the activity. Example: May usos at 09:15 with 8
        ' and at 09:50 with 5 give one row with NOMBRE '09', MES 'MAYO' and ASISTENCIA 13.
        det = "SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'ENERO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
         gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '01' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'FEBRERO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '02' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'MARZO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '03' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'ABRIL' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '04' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'MAYO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '05' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'JUNIO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '06' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'JULIO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '07' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'AGOSTO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '08' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'SEPTIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '09' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'OCTUBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '10' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'NOVIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '11' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') UNION SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'DICIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
              gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '12' GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') "

        sql = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA) (" + det + ")"
        cmd2 = New OracleCommand(sql, ConUsos)
        cmd2.ExecuteNonQuery()

        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        reporte.Load(Application.StartupPath & "\RPT\usosFranjaHoraria.rpt")
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte

        pDiscreteFields = New ParameterField
        pFields = New ParameterFields
        dvalues = New ParameterDiscreteValue
        pDiscreteFields.ParameterFieldName = "pCodSesion"
        dvalues.Value = codSesion
        pDiscreteFields.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteFields)
        listados.rptViewer.ParameterFieldInfo = pFields
        listados.rptViewer.Refresh()
        listados.ShowDialog()

        sqlBorrado = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codSesion
        cmd2 = New OracleCommand(sqlBorrado, ConUsos)
        cmd2.ExecuteNonQuery()
        ConUsos.Close()
    End Sub

    Private Sub usosActHoraButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosActHoraButton.Click
        ' Show is modeless, so this handler returns at once and the main window stays usable.
        My.Forms.usosActHora.Show()
    End Sub

    ''' <summary>
    ''' Builds the hourly report for one activity group named by actividad, using the same staging
    ''' pattern as usosFHorariaButton_Click.
    ''' </summary>
    Sub usosActividadHora(ByVal actividad As String)
        Dim sql As String
        Dim ConUsos As Oracle.DataAccess.Client.OracleConnection
        Dim det As String
        Dim codSesion As Integer
        Dim nums As System.Random
        Dim cmd2 As OracleCommand
        Dim sqlBorrado As String
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim dvalues As ParameterDiscreteValue
        Dim pDiscreteFields As ParameterField
        Dim pFields As ParameterFields
        Dim Selection, rutaInforme As String

        ' The match is exact and case-sensitive. Each case gives both an IDACTIV predicate and the
        ' report file that goes with it.
        Select Case actividad
            Case "SALA"
                Selection = "=29"
                rutaInforme = Application.StartupPath & "\RPT\usosSala.rpt"
                'GRUPO 16 NO HAY MONITOR PARA SALA
            Case "BAÑO PG"
                Selection = "=12"
                rutaInforme = Application.StartupPath & "\RPT\usosPG.rpt"
            Case "BAÑO PP"
                Selection = "=13"
                rutaInforme = Application.StartupPath & "\RPT\usosPP.rpt"
            Case "SPA"
                Selection = "=30"
                rutaInforme = Application.StartupPath & "\RPT\usosSpa.rpt"
            Case "AD"
                ' This predicate excludes all four ids used by the other cases.
                Selection = "NOT IN (29,12,13,30)"
                rutaInforme = Application.StartupPath & "\RPT\usosAD.rpt"
            ' An unknown name ends the method before any connection is made or any row is staged.
            Case Else
                MsgBox("ERROR: Error al generar el análisis de usos de las actividades.")
                Exit Sub

        End Select

        ' The connection and the session code are created only after the name has been checked.
        ConUsos = New Oracle.DataAccess.Client.OracleConnection(oradb)
        nums = New System.Random()
        codSesion = nums.Next()

        ConUsos.Open()
        ' Selection is pasted right after "IDACTIV ", so the condition reads e.g. "IDACTIV =12" or
        ' "IDACTIV NOT IN (29,12,13,30)". The rest matches the hourly query of
        ' usosFHorariaButton_Click.
        det = "SELECT 0 AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'ENERO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
        gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '01' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'FEBRERO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '02' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'MARZO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '03' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'ABRIL' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '04' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'MAYO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '05' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'JUNIO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '06' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'JULIO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '07' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'AGOSTO' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '08' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'SEPTIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '09' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'OCTUBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '10' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'NOVIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '11' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') " & _
        "UNION SELECT 0  AS IDACTIV, CODINSTALACION, " & codSesion & " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, 'DICIEMBRE' AS MES, 0 AS TIPO, SUM(ASISTENCIA) AS ASISTENCIA FROM USOS WHERE CODINSTALACION = " & _
            gnINSTALACION & " AND TO_CHAR(FECHA,'MM') = '12' AND IDACTIV " & Selection & "GROUP BY CODINSTALACION, TO_CHAR(FECHA, 'HH24') "


        sql = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA) (" + det + ")"
        cmd2 = New OracleCommand(sql, ConUsos)
        cmd2.ExecuteNonQuery()

        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' rutaInforme was set in the same Select Case branch as Selection, so the file always
        ' matches the staged rows.
        reporte.Load(rutaInforme)
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte

        pDiscreteFields = New ParameterField
        pFields = New ParameterFields
        dvalues = New ParameterDiscreteValue
        pDiscreteFields.ParameterFieldName = "pCodSesion"
        dvalues.Value = codSesion
        pDiscreteFields.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteFields)
        listados.rptViewer.ParameterFieldInfo = pFields
        listados.rptViewer.Refresh()
        listados.ShowDialog()

        sqlBorrado = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codSesion
        cmd2 = New OracleCommand(sqlBorrado, ConUsos)
        cmd2.ExecuteNonQuery()
        ConUsos.Close()
    End Sub

    Private Sub usosRangoFechaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usosRangoFechaButton.Click
        My.Forms.usosRangoFechas.Show()
    End Sub

    ''' <summary>
    ''' Shows the date-range report with no staging. The centre and both dates go straight to the
    ''' report as parameters, and fechaIni and fechaFin are passed as the text given.
    ''' </summary>
    Public Sub usosRangoFecha(ByVal fechaIni As String, ByVal fechaFin As String)
        Dim rutaInforme As String = Application.StartupPath & "\RPT\usosActFecha2Fecha.rpt"
        Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument
        reporte = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

        reporte.Load(rutaInforme)
        ' With no staged rows and no ConUsos, this logon is the only database access in this
        ' method.
        reporte.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = reporte

        Dim pDiscreteField1 As New ParameterField
        Dim pDiscreteField2 As New ParameterField
        Dim pDiscreteField3 As New ParameterField
        Dim pFields As New ParameterFields
        Dim dvalues As New ParameterDiscreteValue
        Dim dvalues2 As New ParameterDiscreteValue
        Dim dvalues3 As New ParameterDiscreteValue

        ' Each parameter needs its own ParameterField holding one discrete value, and the name
        ' must match a parameter defined in the report file.
        pDiscreteField1.ParameterFieldName = "pCodInstalacion"
        dvalues.Value = gnINSTALACION
        pDiscreteField1.CurrentValues.Add(dvalues)
        pFields.Add(pDiscreteField1)

        ' The date strings keep the format the caller used; nothing here parses them.
        pDiscreteField2.ParameterFieldName = "pFechaIni"
        dvalues2.Value = fechaIni
        pDiscreteField2.CurrentValues.Add(dvalues2)
        pFields.Add(pDiscreteField2)

        pDiscreteField3.ParameterFieldName = "pFechaFin"
        dvalues3.Value = fechaFin
        pDiscreteField3.CurrentValues.Add(dvalues3)
        pFields.Add(pDiscreteField3)

        ' All three parameters are set together through one ParameterFields collection before the
        ' viewer refreshes.
        listados.rptViewer.ParameterFieldInfo = pFields
        listados.rptViewer.Refresh()
        listados.ShowDialog()

    End Sub
End Class
