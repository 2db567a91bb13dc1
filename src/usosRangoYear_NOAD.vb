' Lets the user pick two years and a set of months, writes per-activity monthly attendance totals
' for the installation into LISUSOSACT, and shows them in a Crystal report. Each month checkbox
' keeps one field holding "n," or an empty string, and the two combos fill the year fields. The
' accept handler checks the combos and calls usosRangoAño, which joins the month fields into an IN
' list and runs one INSERT ... SELECT tagging every row with a random session number. That number
' goes to the report as pCodSesion, the viewer is shown modally, and the tagged rows are then
' deleted.
Imports Oracle.DataAccess.Client
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class usosRangoYear_NOAD

    ''' <summary>
    ''' Year chosen in ComboAño, kept as the combo item's text; usosRangoAño receives it as its
    ''' argument rather than reading the field directly.
    ''' </summary>
    Public año_seleccionado As String
    Public año_comparar As String
    ''' <summary>
    ''' Comma-separated month numbers used in the SQL IN filter, derived from meses by dropping its
    ''' trailing comma.
    ''' </summary>
    Public meses_rec As String
    ''' <summary>
    ''' Concatenation of the twelve month fields, e.g. "1,2,3," when only the first three boxes are
    ''' checked.
    ''' </summary>
    Public meses As String
    ''' <summary>
    ''' Each month field holds either its month number followed by a comma or an empty string, set
    ''' by the matching checkbox handler; concatenating them in calendar order keeps the list
    ''' ascending.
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


    ''' <summary>
    ''' Closes this form only after the report window has been dismissed, because usosRangoAño
    ''' blocks on ShowDialog.
    ''' </summary>
    Private Sub aceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            ' SelectedIndex is -1 while nothing is chosen in a combo.
            If ComboAño.SelectedIndex = -1 Or ComboCambio.SelectedIndex = -1 Then
                MsgBox("Debe de seleccionar el rango de años", MsgBoxStyle.Information, "Rango años")
                Exit Sub
            End If

            usosRangoAño(Me.año_seleccionado)
            Me.Close()
        Catch ex As Exception
            ' Any failure while building the query, writing the rows or showing the report ends up
            ' here; the form then stays open.
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Informe")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen year into año_seleccionado, but only while the combo's SelectedText is
    ''' empty; the item is stored in its string form.
    ''' </summary>
    Private Sub ComboAño_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAño.SelectedIndexChanged
        If String.IsNullOrEmpty(Me.ComboAño.SelectedText) Then
            Me.año_seleccionado = ComboAño.SelectedItem.ToString()
        End If
    End Sub
    ''' <summary>
    ''' Same as the year combo above, storing the comparison year in año_comparar.
    ''' </summary>
    Private Sub ComboCambio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboCambio.SelectedIndexChanged
        If String.IsNullOrEmpty(Me.ComboCambio.SelectedText) Then
            Me.año_comparar = ComboCambio.SelectedItem.ToString()
        End If
    End Sub
    ''' <summary>
    ''' One connection is opened at the start and used for both the INSERT and the closing DELETE.
    ''' </summary>
    Sub usosRangoAño(ByVal año_seleccionado As String)
        Dim rptPath As String
        ' The report file is looked up in an RPT folder beside the executable.
        rptPath = Application.StartupPath & "\RPT\usosActividadNoDirigida.rpt"

        Dim report As New ReportDocument
        report.Load(rptPath)
        ' Logs the report onto SIDECU1 with the value Clave returns for that name as the password,
        ' so the report reads the LISUSOSACT table filled below.
        report.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))

        ' The viewer is given the report now; the rows it shows are inserted further down, before
        ' ShowDialog opens the viewer.
        listados.rptViewer.ReportSource = report

        Dim nSesion As Integer
        Dim nAleatorio As New Random
        ' Next() returns a non-negative Int32; it tags this run's rows so the report and the final
        ' DELETE work on them only.
        nSesion = nAleatorio.Next()

        Dim ora_dbConection As OracleConnection
        Dim comando As OracleCommand
        Dim strSQL As String

        ora_dbConection = New OracleConnection(oradb)
        ora_dbConection.Open()

        ' Checked months in calendar order, e.g. January, February and March checked gives
        ' "1,2,3,".
        meses = Me.enero & Me.febrero & Me.marzo & Me.abril & Me.mayo & Me.junio & Me.julio & Me.agosto & Me.septiembre & Me.octubre & Me.noviembre & Me.diciembre

        ' Drops the trailing comma: "1,2,3," has length 6 and Left(..., 5) gives "1,2,3". With no
        ' month checked meses is empty, the length becomes -1 and Left raises an error, which the
        ' accept handler's Catch reports.
        meses_rec = Microsoft.VisualBasic.Left(meses, Len(meses) - 1)

        'los años se pasan como números para que no entre texto en la consulta
        año_seleccionado = CStr(CInt(año_seleccionado))
        ' Unlike the parameter above, año_comparar is the form field, so this rewrites the stored
        ' comparison year. A non-numeric value makes CInt throw before any SQL runs.
        año_comparar = CStr(CInt(año_comparar))

        ' Two halves joined by UNION. Each stacks twelve subqueries, one per month, summing
        ' ASISTENCIA per activity for installation gnInstalacion where FECHA formatted as MMYYYY
        ' equals the two-digit month followed by the year, e.g. '03' plus the four year digits for
        ' March. The outer SELECT keeps only months in meses_rec and turns the month number into
        ' its Spanish name through DECODE. The second half repeats this for año_comparar with the
        ' sum negated, so adding both years' rows for one activity and month gives selected minus
        ' compared. Every row carries nSesion as CODSESION.
        strSQL = "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (" & _
                        "SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '1' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='01" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '2' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='02" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '3' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='03" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '4' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='04" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '5' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='05" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '6' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='06" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '7' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='07" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '8' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='08" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '9' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='09" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '10' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='10" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '11' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='11" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '12' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ," & año_seleccionado & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='12" & año_seleccionado & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO" & _
                        ")WHERE MES IN (" & meses_rec & ") " & _
                        "UNION SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM (" & _
                        "SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '1' AS MES, TIPO,   -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='01" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '2' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='02" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '3' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='03" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '4' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='04" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '5' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='05" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '6' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='06" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '7' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='07" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '8' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='08" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '9' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='09" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '10' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='10" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '11' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='11" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO " & _
                        "UNION SELECT U.IDACTIV, CODINSTALACION, " & nSesion & " AS CODSESION, NOMBRE, '12' AS MES, TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA ," & año_comparar & " AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = " & gnInstalacion & " AND TO_CHAR(FECHA,'MMYYYY')='12" & año_comparar & "' GROUP BY U.IDACTIV, CODINSTALACION, NOMBRE, TIPO" & _
                        ") WHERE MES IN (" & meses_rec & ") "

        ' Wraps the SELECT in an INSERT so the rows are written on the server without being
        ' fetched; the column list follows the same order as the SELECT's columns.
        strSQL = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO) (" & _
                    strSQL & _
                    ")"

        ' Runs the insert on the open connection; the report then reads these rows through its own
        ' logon set above.
        comando = New OracleCommand(strSQL, ora_dbConection)
        comando.ExecuteNonQuery()

        'cargando valores para la sesion por periodo
        Dim parameterField As New ParameterField
        Dim parameterFields As New ParameterFields
        Dim parameterDiscreteValue1 As New ParameterDiscreteValue()

        ' The report's pCodSesion parameter receives the session number, so the report can pick
        ' only the rows inserted by this call.
        parameterField.ParameterFieldName = "pCodSesion"
        parameterDiscreteValue1.Value = nSesion
        parameterField.CurrentValues.Add(parameterDiscreteValue1)
        parameterFields.Add(parameterField)

        ' Parameters are placed on the viewer before ShowDialog so the value is in place when the
        ' report window opens.
        listados.rptViewer.ParameterFieldInfo = parameterFields

        ' Blocks until the report window is closed; the cleanup below relies on running only after
        ' that.
        listados.ShowDialog()
        ' Removes this run's rows by the same session number, so LISUSOSACT keeps nothing from
        ' this report once it is closed.
        strSQL = "DELETE FROM LISUSOSACT WHERE CODSESION = " & nSesion
        comando = New OracleCommand(strSQL, ora_dbConection)
        comando.ExecuteNonQuery()

        ora_dbConection.Close()
    End Sub

    ''' <summary>
    ''' Checking adds "1," to the month list and unchecking clears it; the other eleven handlers
    ''' follow the same pattern with their own month number.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            enero = "1" & ","
        Else
            enero = ""
        End If
    End Sub
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            febrero = "2" & ","
        Else
            febrero = ""
        End If
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            marzo = "3" & ","
        Else
            marzo = ""
        End If
    End Sub
    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            abril = "4" & ","
        Else
            abril = ""
        End If
    End Sub
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            mayo = "5" & ","
        Else
            mayo = ""
        End If
    End Sub
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            junio = "6" & ","
        Else
            junio = ""
        End If
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            julio = "7" & ","
        Else
            julio = ""
        End If
    End Sub
    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            agosto = "8" & ","
        Else
            agosto = ""
        End If
    End Sub
    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked = True Then
            septiembre = "9" & ","
        Else
            septiembre = ""
        End If
    End Sub
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = True Then
            octubre = "10" & ","
        Else
            octubre = ""
        End If
    End Sub
    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = True Then
            noviembre = "11" & ","
        Else
            noviembre = ""
        End If
    End Sub
    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked = True Then
            diciembre = "12" & ","
        Else
            diciembre = ""
        End If
    End Sub

    ''' <summary>
    ''' Checks all twelve months and fills both year combos with the current year and the three
    ''' years before it, oldest first.
    ''' </summary>
    Private Sub usosRangoYear_NOAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting Checked raises CheckedChanged whenever the state changes, which is what fills
        ' the month fields before the user touches anything.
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

        'cargando el combo de año
        Me.ComboAño.Items.Add((Year(Now()) - 3))
        ' Items are Integers; the combo handlers turn the selected one back into a string with
        ' ToString.
        Me.ComboAño.Items.Add((Year(Now()) - 2))
        Me.ComboAño.Items.Add((Year(Now()) - 1))
        Me.ComboAño.Items.Add(Year(Now()))

        'cargando el combo de año
        Me.ComboCambio.Items.Add((Year(Now()) - 3))
        Me.ComboCambio.Items.Add((Year(Now()) - 2))
        Me.ComboCambio.Items.Add((Year(Now()) - 1))
        Me.ComboCambio.Items.Add(Year(Now()))
    End Sub
End Class
