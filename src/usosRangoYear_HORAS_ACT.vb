''' <summary>
''' Builds an hourly attendance report that compares two chosen years for the chosen months and
''' activity. On load the form fills both year lists and ticks all twelve month boxes, whose
''' handlers set the month fields. It also fills the activity list and the collection array in the
''' same order. Accept checks that both years are chosen and passes the chosen activity code to
''' usosRangoAño. That method inserts the query rows into LISUSOSACT under a random session number,
''' shows the report viewer with that number and the activity name, then deletes those rows.
''' </summary>
Public Class usosRangoYear_HORAS_ACT
    ''' <summary>
    ''' One activity code and its display name; entries sit in collection at the same index as their
    ''' text in ComboBox, so a selected index finds the code directly.
    ''' </summary>
    Structure TipoCombobox
        Dim codActividad As Integer
        Dim actividad As String
    End Structure
    ''' <summary>
    ''' Index 0 holds the added entry with code 0; indexes 1 to n hold the query rows in query
    ''' order.
    ''' </summary>
    Private collection() As TipoCombobox
    Private idActividad As Integer
    ''' <summary>
    ''' Year text copied from ComboAño by its handler and pasted straight into the SQL as the base
    ''' year.
    ''' </summary>
    Public año_seleccionado As String
    ''' <summary>
    ''' Year text from ComboAñoCambio; the comparison half of the query stores its sums negated
    ''' under this year.
    ''' </summary>
    Public año_comparar As String
    ''' <summary>
    ''' meses minus its final character, so "1,3," becomes "1,3" for the SQL IN list.
    ''' </summary>
    Public meses_rec As String
    ''' <summary>
    ''' Concatenation of the twelve month fields in calendar order, rebuilt on every report run.
    ''' </summary>
    Public meses As String
    Public actividad As String
    ''' <summary>
    ''' Each month field holds its month number plus a comma, such as "1,", while its box is
    ''' checked, and "" otherwise.
    ''' </summary>
    Public enero As String
    Public febrero As String
    Public marzo As String
    Public abril As String
    Public mayo As String
    Public junio As String
    Public julio As String
    Public agosto As String
    Public septiembre As String
    Public octubre As String
    Public noviembre As String
    Public diciembre As String


    Private Sub aceptarButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Try
            ' Only the two year lists are checked here; the activity index is used unchecked on
            ' the next line.
            If ComboAño.SelectedIndex = -1 Or ComboAñoCambio.SelectedIndex = -1 Then
                MsgBox("Debe de seleccionar el rango de años", MsgBoxStyle.Information, "Rango años")
                Exit Sub
            End If
            ' If no activity is selected, index -1 raises an exception, and the Catch below turns
            ' it into a message box.
            usosRangoAño(collection(ComboBox.SelectedIndex).codActividad)
            ' Runs only after usosRangoAño returns, which is after the report viewer is closed and
            ' the session rows are deleted.
            Me.Close()
        Catch ex As Exception
            ' Err.Description holds the message of the caught exception, so any failure in the
            ' query, insert or report load is shown to the user here.
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Informe")
        End Try
    End Sub
    Private Sub ComboAño_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAño.SelectedIndexChanged
        ' The year is copied only while SelectedText is empty; SelectedItem is the Integer added
        ' in Load, so ToString gives the year as digits.
        If String.IsNullOrEmpty(ComboAño.SelectedText) Then
            año_seleccionado = ComboAño.SelectedItem.ToString
        End If
    End Sub
    Private Sub ComboAñoCambio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAñoCambio.SelectedIndexChanged
        ' Same copy as for ComboAño, feeding año_comparar.
        If String.IsNullOrEmpty(ComboAñoCambio.SelectedText) Then
            año_comparar = ComboAñoCambio.SelectedItem.ToString
        End If
    End Sub
    '**************************************************************************
    ' Descripción:
    '   Carga de combo de Actividades
    '**************************************************************************
    Private Sub cargar_cbo_actividades()
        Dim i As Integer
        Dim numreg As Integer
        Dim sql As String
        Dim data_ As DataTable
        Dim combo() As TipoCombobox

        ' Lists activities whose TIPO is 0, 2 or 5, sorted by name; usosRangoAño's code 0 branch
        ' uses TIPO = 1 instead.
        sql = "SELECT A.ID, A.NOMBRE FROM ACTIVIDADES@REAL A WHERE TIPO IN (0,2,5) ORDER BY A.NOMBRE"
        Debug.WriteLine(sql)
        data_ = USOSLogIn.ConsultaSQL(sql)
        ' Select with no arguments returns every row, so its length is the row count.
        numreg = data_.Select.Length
        Debug.WriteLine(sql)
        ' ReDim takes an upper bound, so numreg rows give numreg + 1 slots; three rows give
        ' indexes 0 to 3, leaving slot 0 for the added entry.
        ReDim combo(numreg)
        ' Arrays are reference types, so collection and combo name the same array, and the writes
        ' below through combo show up in collection.
        Me.collection = combo
        i = 0
        If numreg > 0 Then
            ' i was set to 0 just above, so this block runs every time rows exist.
            If i = 0 Then
                ' Code 0 makes usosRangoAño use its subquery branch instead of a single activity
                ' id.
                combo(i).codActividad = 0
                combo(i).actividad = "AD"
            End If
            ' Row i - 1 goes into slot i, shifting every row up by one past the added entry; with
            ' three rows, rows 0 to 2 fill slots 1 to 3.
            For i = 1 To numreg
                combo(i).codActividad = CInt(data_.Rows(i - 1).Item(0))
                combo(i).actividad = data_.Rows(i - 1).Item(1).ToString
            Next
        End If
        ' Runs numreg + 1 times, so item positions in ComboBox match the collection indexes.
        For i = 0 To numreg
            ComboBox.Items.Add(collection(i).actividad)
            If i = 0 Then
                ' Setting SelectedIndex raises SelectedIndexChanged, so both handlers run and
                ' idActividad becomes collection(0).codActividad.
                ComboBox.SelectedIndex = i
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles the same event as Combobox_SelectedIndexChanged below; both run on each selection
    ''' change.
    ''' </summary>
    Private Sub Combobox_SelectedIndexChanged_copia(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox.SelectedIndexChanged
        If String.IsNullOrEmpty(ComboBox.SelectedText) Then
            actividad = ComboBox.SelectedText
        End If
    End Sub

    Private Sub Combobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox.SelectedIndexChanged
        Dim tipo As Integer
        Dim mensaje As String

        tipo = ComboBox.SelectedIndex
        mensaje = "Delegacion: "
        ' SelectedIndex is -1 when nothing is selected, and this guard stops collection(-1) from
        ' being read.
        If tipo >= 0 Then
            idActividad = collection(tipo).codActividad
        End If
    End Sub
    ''' <summary>
    ''' Builds the query for the chosen years, months and activity, stages its rows in LISUSOSACT
    ''' under a random session number, shows the report and then removes those rows. It reads
    ''' año_seleccionado, año_comparar, the twelve month fields and the ComboBox selection, so the
    ''' form's handlers must have set them first.
    ''' </summary>
    Public Sub usosRangoAño(ByVal actividad As Integer)
        Dim str_actividad As String
        Dim mipath As String
        ' Activity code 0 is the added first entry and selects every activity with TIPO = 1
        ' through a subquery; any other code is compared for equality, so code 17 gives " = 17".
        ' Both branches load the same report file.
        Select Case actividad
            Case 0
                str_actividad = " IN (SELECT A.ID FROM ACTIVIDADES@REAL A WHERE TIPO = 1 )"
                mipath = Application.StartupPath & "\RPT\usosHORA_ACT.rpt"
            Case Else
                str_actividad = " = " & actividad
                mipath = Application.StartupPath & "\RPT\usosHORA_ACT.rpt"
        End Select
        Dim miRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' The report file is read from the RPT folder under the application's startup folder.
        miRpt.Load(mipath)
        ' With only January and March ticked, meses is "1,3," and meses_rec is "1,3", which ends
        ' up in WHERE MES IN (1,3).
        meses = enero & febrero & marzo & abril & mayo & junio & julio & agosto & septiembre & octubre & noviembre & diciembre
        ' With no month ticked, meses is empty, Left gets length -1 and raises ArgumentException,
        ' which the caller's Catch shows before any database work.
        meses_rec = Microsoft.VisualBasic.Left(meses, Len(meses) - 1)
        ' Logs the report on as MELNEREL1, with the value returned by Clave for that same name.
        miRpt.SetDatabaseLogon("MELNEREL1", Clave("MELNEREL1"))

        ' The viewer gets the report now; its parameters are attached further down, before the
        ' viewer is shown.
        listados.rptViewer.ReportSource = miRpt

        Dim randomClass As New System.Random         ' declara la variable
        ' Random.Next returns a non-negative Integer; it tags every row inserted in this run so
        ' the report parameter and the final DELETE refer only to these rows.
        Dim numerodeSesion As Integer = randomClass.Next()   ' se genera el numero de sesion


        Dim Connection As Oracle.DataAccess.Client.OracleConnection = _
           New Oracle.DataAccess.Client.OracleConnection(oradb)

        ' The connection stays open through the insert, the modal viewer and the delete, and is
        ' closed at the end of this method.
        Connection.Open()
        Dim sqlInsert As String
        Dim sqlSelect As String
        ' Two blocks joined by UNION, one per year, each a UNION of twelve month subqueries. Each
        ' subquery sums ASISTENCIA per activity, installation, hour of FECHA (TO_CHAR HH24, stored
        ' as NOMBRE) and TIPO, for rows whose TO_CHAR(FECHA,'MMYYYY') equals the two-digit month
        ' followed by the year, such as '03' followed by año_seleccionado. The outer SELECT turns
        ' the month number into its Spanish name with DECODE and keeps only the months in
        ' meses_rec. The comparison block multiplies each sum by -1. Rows of the two years differ
        ' in AÑO, so UNION does not merge them.
        sqlSelect = "Select IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '1' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='01" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '2' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='02" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '3' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='03" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '4' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='04" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '5' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='05" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '6' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='06" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '7' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='07" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '8' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='08" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '9' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='09" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '10' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='10" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '11' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='11" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '12' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='12" & año_seleccionado & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO) WHERE MES IN (" & meses_rec & ") " _
& " UNION SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '1' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='01" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '2' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='02" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '3' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='03" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '4' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='04" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '5' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='05" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '6' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='06" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '7' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='07" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '8' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='08" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '9' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='09" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '10' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='10" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '11' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='11" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO UNION SELECT U.IDACTIV, CODINSTALACION, " & numerodeSesion _
& " AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '12' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ," & año_comparar & " AS AÑO " _
& " FROM USOS U, ACTIVIDADES A " _
& " WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='12" & año_comparar & "' AND U.IDACTIV " & str_actividad _
& " GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO) WHERE MES IN (" & meses_rec & ") "


        ' INSERT with a subquery copies every result row into MELNEREL1.LISUSOSACT in one
        ' statement, with columns in the same order as the SELECT list.
        sqlInsert = "INSERT INTO MELNEREL1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO) (" & sqlSelect & ")"
        Dim SQLInsertcmd As New Oracle.DataAccess.Client.OracleCommand(sqlInsert, Connection)
        SQLInsertcmd.ExecuteNonQuery()

        Dim pCodSesionCampo As New CrystalDecisions.Shared.ParameterField
        Dim mirpt_actividad As New CrystalDecisions.Shared.ParameterField
        Dim parametros As New CrystalDecisions.Shared.ParameterFields
        Dim sessionDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim actividadDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim sqlDelete As String
        ' pCodSesion gets the same number that was written into CODSESION of the inserted rows.
        pCodSesionCampo.ParameterFieldName = "pCodSesion"
        sessionDiscreteValue.Value = numerodeSesion
        pCodSesionCampo.CurrentValues.Add(sessionDiscreteValue)
        parametros.Add(pCodSesionCampo)
        mirpt_actividad.ParameterFieldName = "pActividad"
        ' The activity name comes from the same collection index as the code passed in by the
        ' accept handler.
        actividadDiscreteValue.Value = Me.collection(Me.ComboBox.SelectedIndex).actividad
        mirpt_actividad.CurrentValues.Add(actividadDiscreteValue)
        parametros.Add(mirpt_actividad)
        listados.rptViewer.ParameterFieldInfo = parametros
        ' ShowDialog blocks until the viewer closes, so the delete below runs only after the user
        ' has finished with the report.
        listados.ShowDialog()

        ' Deletes by the session number only, which matches exactly the rows inserted in this run.
        sqlDelete = "DELETE FROM LISUSOSACT WHERE CODSESION = " & numerodeSesion
        SQLInsertcmd = New Oracle.DataAccess.Client.OracleCommand(sqlDelete, Connection)
        SQLInsertcmd.ExecuteNonQuery()
        Connection.Close()
    End Sub

    Private Sub usosRangoYear_HORAS_ACT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each assignment that changes a box's state raises its CheckedChanged handler, which
        ' fills the matching month field, so all twelve months start selected.
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = True
        CheckBox4.Checked = True
        CheckBox5.Checked = True
        CheckBox6.Checked = True
        CheckBox7.Checked = True
        CheckBox8.Checked = True
        CheckBox9.Checked = True
        CheckBox10.Checked = True
        CheckBox11.Checked = True
        CheckBox12.Checked = True
        ' Both year lists get the current year and the three before it as Integers, oldest first;
        ' neither is preselected, so the accept check makes the user choose both.
        ComboAño.Items.Add(Year(Now) - 3)
        ComboAño.Items.Add(Year(Now) - 2)
        ComboAño.Items.Add(Year(Now) - 1)
        ComboAño.Items.Add(Year(Now))
        ComboAñoCambio.Items.Add(Year(Now) - 3)
        ComboAñoCambio.Items.Add(Year(Now) - 2)
        ComboAñoCambio.Items.Add(Year(Now) - 1)
        ComboAñoCambio.Items.Add(Year(Now))
        ' Activities are loaded last. Selecting entry 0 sets idActividad through
        ' Combobox_SelectedIndexChanged.
        cargar_cbo_actividades()     'Se carga combo de actividades
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' The trailing comma lets the month fields be joined directly; usosRangoAño removes only
        ' the final one.
        If CheckBox1.Checked = True Then
            enero = "1,"
        Else
            enero = ""
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Same rule for February: "2," while checked, empty otherwise.
        If CheckBox2.Checked = True Then
            febrero = "2,"
        Else
            febrero = ""
        End If
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' Same rule for March: "3,".
        If CheckBox3.Checked = True Then
            marzo = "3,"
        Else
            marzo = ""
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' Same rule for April: "4,".
        If CheckBox4.Checked = True Then
            abril = "4,"
        Else
            abril = ""
        End If
    End Sub
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' Same rule for May: "5,".
        If CheckBox5.Checked = True Then
            mayo = "5,"
        Else
            mayo = ""
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        ' Same rule for June: "6,".
        If CheckBox6.Checked = True Then
            junio = "6,"
        Else
            junio = ""
        End If
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        ' Same rule for July: "7,".
        If CheckBox7.Checked = True Then
            julio = "7,"
        Else
            julio = ""
        End If
    End Sub
    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        ' Same rule for August: "8,".
        If CheckBox8.Checked = True Then
            agosto = "8,"
        Else
            agosto = ""
        End If
    End Sub
    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        ' Same rule for September: "9,".
        If CheckBox9.Checked = True Then
            septiembre = "9,"
        Else
            septiembre = ""
        End If
    End Sub
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        ' Two-digit months also end in one comma, so trimming a single character still works; with
        ' only October ticked, meses_rec becomes "10".
        If CheckBox10.Checked = True Then
            octubre = "10,"
        Else
            octubre = ""
        End If
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        ' Same rule for November: "11,".
        If CheckBox11.Checked = True Then
            noviembre = "11,"
        Else
            noviembre = ""
        End If
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        ' December comes last in the join, so when it is ticked its comma is the one that
        ' usosRangoAño trims.
        If CheckBox12.Checked = True Then
            diciembre = "12,"
        Else
            diciembre = ""
        End If
    End Sub


End Class
