' Builds a Crystal Reports listing that compares, month by month, the rounded average attendance
' per activity at installation gnINSTALACION for two years picked in combo boxes. The combo and
' checkbox handlers record the chosen years and months in public string fields, and the Load
' handler ticks all twelve months and fills both combos first. On accept, usosRangoAño turns those
' fields into one Oracle INSERT ... SELECT that copies both years' rows into LISUSOSACT under a
' random session code. It then shows the report for that code in the listados dialog and deletes
' the rows once the dialog closes.
Imports USOS.Funciones
Imports USOS.Accesos
Imports Oracle.DataAccess.Client
Imports Microsoft.VisualBasic.DateAndTime

Public Class usosRangoYear_AD

    ''' <summary>
    ''' Shared state for the whole form. Each of the twelve month fields holds either its month
    ''' number followed by a comma or an empty string, set by the CheckBox handlers. usosRangoAño
    ''' joins them into meses and trims the trailing comma into meses_rec. año_seleccionado and
    ''' año_comparar hold the year text from the two combos and are pasted straight into the SQL
    ''' text.
    ''' </summary>
    Public año_seleccionado, año_comparar, meses_rec, meses, enero, febrero, marzo, abril, mayo, junio, julio, agosto, septiembre, octubre, noviembre, diciembre As String

    ''' <summary>
    ''' The report runs only when both combos have a selection; otherwise a message is shown and the
    ''' form stays open. The form closes only after usosRangoAño returns, which happens after the
    ''' report dialog has been dismissed and the temporary rows deleted.
    ''' </summary>
    Private Sub aceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aceptar_btn.Click

        Try

            If ComboAño.SelectedIndex = -1 Or ComboCambio.SelectedIndex = -1 Then
                MsgBox("Debe de seleccionar el rango de años", MsgBoxStyle.Information, "Rango años")
            Else
                ' Passes the field año_seleccionado. Inside usosRangoAño the parameter of the same
                ' name hides the field, while año_comparar is read from the field directly.
                usosRangoAño(año_seleccionado)
                Me.Close()
            

            End If

        Catch ex As Exception
            ' Any failure inside usosRangoAño lands here, including a missing report file, an
            ' Oracle error or an empty month list. Err.Description carries the exception message,
            ' and Me.Close is skipped so the form stays open.
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Informe")
        End Try
        
    End Sub

    'VARIABLE QUE GUARDA EL VALOR DEL AÑO A ELEGIR
    Private Sub ComboAño_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAño.SelectedIndexChanged
        ' The year is stored only when SelectedText is empty, and it takes the item's text, so the
        ' Integer item Y-1 becomes its decimal string.
        If String.IsNullOrEmpty(ComboAño.SelectedText) Then año_seleccionado = ComboAño.SelectedItem.ToString()
    End Sub

     'VARIABLE QUE GUARDA EL AÑO CON EL QUE HACER LA COMPARACION
    Private Sub ComboCambio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboCambio.SelectedIndexChanged
        ' Same rule as ComboAño: the comparison year is recorded as the selected item's text.
        If String.IsNullOrEmpty(ComboCambio.SelectedText) Then año_comparar = ComboCambio.SelectedItem.ToString()
    End Sub

    ''' <summary>
    ''' Runs the whole report cycle synchronously: load the report, write the rows, show them, then
    ''' delete them. Only the first year arrives as a parameter; año_comparar, meses_rec and
    ''' gnINSTALACION are read from shared state.
    ''' </summary>
    Public Sub usosRangoAño(ByVal año_seleccionado As String)

        Dim report As String
        ' The .rpt file is expected in an RPT folder beside the executable. If it is absent, Load
        ' raises an exception before any database work is done.
        report = Application.StartupPath & "\RPT\usosActividadDirigida.rpt"

        Dim LisActividad As CrystalDecisions.CrystalReports.Engine.ReportDocument
        LisActividad = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        LisActividad.Load(report)


        'MESES
        meses = enero & febrero & marzo & abril & mayo & junio & julio & agosto & septiembre & octubre & noviembre & diciembre
        ' Drops the trailing comma left by the last ticked month, so January and March ticked give
        ' "1,3," and then "1,3". With no month ticked, meses is empty, Left receives length -1 and
        ' throws an ArgumentException, so nothing is inserted or shown.
        meses_rec = Microsoft.VisualBasic.Left(meses, Len(meses) - 1)

        'CONEXION A LA BASE DE DATOS
        LisActividad.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))

        ' Only wires the report into the viewer; the dialog that displays it is opened after the
        ' insert below.
        listados.rptViewer.ReportSource = LisActividad

        Dim codsesion As Integer

        Dim rnd As New Random
        ' rnd.Next gives a non-negative Integer. This code tags every row this run inserts, so the
        ' report and the delete only touch this run's rows.
        codsesion = rnd.Next()

        Dim connectiondb As OracleConnection
        connectiondb = New OracleConnection(Accesos.oradb)
        ' The connection stays open through the insert, the modal dialog and the delete, so the
        ' same connection runs both commands.
        connectiondb.Open()

        'AÑO SELECCIONADO MESES
        'AÑO CON EL QUE HAGO LA COMPARACION DE MESES
        Dim DatosActividad1 As String = "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "1" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "01" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "2" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "02" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "3" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "03" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "4" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "04" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "5" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "05" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "6" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "06" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "7" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "07" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "8" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "08" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "9" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "09" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "10" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "10" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "11" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "11" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "12" & "' AS MES, TIPO, ROUND(AVG(ASISTENCIA)) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "12" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO)" & _
         "WHERE MES IN (" & meses_rec & ") UNION " & _
         "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "1" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "01" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "2" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "02" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "3" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "03" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "4" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "04" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "5" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "05" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "6" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "06" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "7" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "07" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "8" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "08" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "9" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "09" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "10" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "10" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "11" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "11" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO UNION " & _
         "SELECT U.IDACTIV, CODINSTALACION, " & codsesion & " AS CODSESION, NOMBRE, '" & "12" & "' AS MES, TIPO, -1*(ROUND(AVG(ASISTENCIA))) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnINSTALACION & " AND TO_CHAR(FECHA,'MMYYYY')='" & "12" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO) WHERE MES IN (" & meses_rec & ") "

        ' DatosActividad1 has two halves joined by UNION, each made of twelve per-month
        ' subqueries. Each subquery averages ASISTENCIA per activity for gnINSTALACION in one
        ' month, matched as text: month 3 of year Y compares TO_CHAR(FECHA,'MMYYYY') with '03'
        ' followed by Y. Attendances of 10 and 15 average 12.5, which rounds to 13, and the
        ' comparison-year half stores -13. The outer WHERE filters on the inner '1'..'12' code
        ' against meses_rec, before DECODE turns that code into the month name.
        Dim sqlInsert As String = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO) (" & DatosActividad1 & ")"
        ' UNION removes duplicate rows across both halves. When both combos hold the same year, a
        ' month whose rounded average is 0 yields identical rows in each half, and only one of
        ' them is inserted.
        Dim Insert As OracleCommand = New OracleCommand(sqlInsert, connectiondb)
        ' An activity with no USOS rows in a month gets no row for that month rather than a zero.
        ' Every inserted row carries codsesion, which links this run's rows to the report
        ' parameter and to the later delete.
        Insert.ExecuteNonQuery()

        Dim param As New CrystalDecisions.Shared.ParameterField
        Dim params As New CrystalDecisions.Shared.ParameterFields

        Dim value As New CrystalDecisions.Shared.ParameterDiscreteValue

        ' The name is expected to match the parameter defined in usosActividadDirigida.rpt,
        ' through which the report limits itself to rows tagged with this codsesion.
        param.ParameterFieldName = "pCodSesion"

        value.Value = codsesion

        param.CurrentValues.Add(value)
        params.Add(param)
        ' The viewer hands this single discrete value to the report when the dialog displays it.
        listados.rptViewer.ParameterFieldInfo = params

        ' ShowDialog blocks until the user closes listados, so the delete below runs only after
        ' the report has been viewed. Running the delete before this call would leave the report
        ' with no rows.
        listados.ShowDialog()

        ' Returns LISUSOSACT to its earlier contents by removing only the rows tagged with this
        ' run's codsesion.
        Dim SqlDel As String = "DELETE FROM LISUSOSACT WHERE CODSESION = " & codsesion
        Insert = New OracleCommand(SqlDel, connectiondb)
        Insert.ExecuteNonQuery()

        connectiondb.Close()

    End Sub

    ''' <summary>
    ''' Each CheckBox handler keeps its month field in step with its box: ticked gives the month
    ''' number and a comma, unticked gives an empty string. Because usosRangoAño concatenates the
    ''' fields in a fixed order, the list always comes out in calendar order, whatever order the
    ''' boxes were ticked in.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            enero = "1,"
        Else
            enero = ""
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            febrero = "2,"
        Else
            febrero = ""
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            marzo = "3,"
        Else
            marzo = ""
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            abril = "4,"
        Else
            abril = ""
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            mayo = "5,"
        Else
            mayo = ""
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            junio = "6,"
        Else
            junio = ""
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            julio = "7,"
        Else
            julio = ""
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            agosto = "8,"
        Else
            agosto = ""
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked = True Then
            septiembre = "9,"
        Else
            septiembre = ""
        End If
    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = True Then
            octubre = "10,"
        Else
            octubre = ""
        End If
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = True Then
            noviembre = "11,"
        Else
            noviembre = ""
        End If
    End Sub

    ''' <summary>
    ''' Two-digit months add three characters, such as "12,", and the trim in usosRangoAño still
    ''' removes only the final comma.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked = True Then
            diciembre = "12,"
        Else
            diciembre = ""
        End If
    End Sub


    ''' <summary>
    ''' Ticking all twelve boxes here means every month starts selected. Each box whose state
    ''' changes runs its CheckedChanged handler, which fills its month field.
    ''' </summary>
    Private Sub usosRangoYear_AD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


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


        ' Both combos list the same four years as Integer items: with Year(Now()) = Y the order is
        ' Y-3, Y-2, Y-1, Y. No item is preselected, so the accept check fails until the user picks
        ' in both combos.
        ComboAño.Items.Add(Year(Now()) - 3)
        ComboAño.Items.Add(Year(Now()) - 2)
        ComboAño.Items.Add(Year(Now()) - 1)
        ComboAño.Items.Add(Year(Now()))

        ComboCambio.Items.Add(Year(Now()) - 3)
        ComboCambio.Items.Add(Year(Now()) - 2)
        ComboCambio.Items.Add(Year(Now()) - 1)
        ComboCambio.Items.Add(Year(Now()))

    End Sub
End Class
