' A form that builds a monthly attendance comparison between two years for the current
' installation and shows it in a Crystal report. The month checkboxes and the two year lists only
' store values in the form's fields. The accept button then passes those fields to usosRangoAño.
' That method inserts one row per area and selected month into LISUSOSACT, with both years' rows
' tagged by one random session number. It opens the report viewer filtered by that number and
' deletes the rows once the viewer closes. The fields must be set before accept is pressed,
' because usosRangoAño only reads them and never looks at the controls.
Imports CrystalDecisions.CrystalReports.Engine
Imports Oracle.DataAccess.Client
Imports CrystalDecisions.Shared
Public Class usosRangoYear_AREA
   ''' <summary>
   ''' Only the two combo handlers write these, as the text of the chosen item. usosRangoAño
   ''' receives them as parameters of the same name and pastes them unquoted into the SQL. There
   ''' they are used both as a number for AÑO and as the year part of each 'MMYYYY' literal.
   ''' </summary>
   Public año_seleccionado, año_comparar As String
   ''' <summary>
   ''' Each field holds its month number followed by a comma, or an empty string, as set by the
   ''' matching CheckedChanged handler.
   ''' </summary>
   Public enero, febrero, marzo, abril, mayo, junio, julio, agosto, septiembre, octubre, noviembre, diciembre As String
   ''' <summary>
   ''' meses is the raw concatenation of the twelve month fields. meses_rec is the same text without
   ''' its last comma and becomes the SQL IN list.
   ''' </summary>
   Public meses As String
   Public meses_rec As String


   ''' <summary>
   ''' Checks that both years were chosen, runs the report, and closes the form. On any error the
   ''' form stays open, so the user can change the choice and try again.
   ''' </summary>
   Private Sub aceptarButton_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles BtnAceptar.Click
      Try
         ' The check looks at the combos' indexes, not at the fields. If nothing is picked the
         ' index is -1, and the fields would still be unset.
         If (ComboAño.SelectedIndex = -1 Or ComboAñoCambio.SelectedIndex = -1) Then
            MsgBox("Debe de seleccionar el rango de años", MsgBoxStyle.Information, "Rango años")
            Exit Sub
         End If

         Call usosRangoAño(año_seleccionado, año_comparar)
         ' Reached only after usosRangoAño returns, which happens after the modal viewer has been
         ' closed and the session rows deleted.
         Me.Close()
      Catch ex As Exception
         ' Err.Description reflects the exception caught here. Errors raised inside usosRangoAño
         ' are raised again by its On Error handler and reach this point.
         MsgBox(Err.Description, MsgBoxStyle.Critical, "Informe")
      End Try
   End Sub

   Private Sub ComboAño_SelectedIndexChanged(ByVal sender As System.Object, _
                                                           ByVal e As System.EventArgs) _
                                                           Handles ComboAño.SelectedIndexChanged
      ' SelectedText is the highlighted part of the combo's edit text. While it is empty, the
      ' chosen item's text is copied into the field.
      If (String.IsNullOrEmpty(ComboAño.SelectedText)) Then
         año_seleccionado = ComboAño.SelectedItem.ToString
      End If

   End Sub
   ''' <summary>
   ''' Same pattern as the first list, feeding the comparison year whose totals are stored as
   ''' negative numbers.
   ''' </summary>
   Private Sub ComboAñoCambio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAñoCambio.SelectedIndexChanged
      If (String.IsNullOrEmpty(ComboAñoCambio.SelectedText)) Then
         año_comparar = ComboAñoCambio.SelectedItem.ToString
      End If
   End Sub
   ''' <summary>
   ''' The parameters shadow the form fields of the same name. The month list is read straight from
   ''' meses and the month fields. The order is fixed: build the month list, prepare the report,
   ''' open the connection, insert, set the parameter, show the viewer, then delete.
   ''' </summary>
   Sub usosRangoAño(ByVal año_seleccionado As String, ByVal año_comparar As String)
      'Establecemos Ubicacion informe
      Dim sNombreInforme As String
      ' The report file is looked up in an RPT folder beside the running executable.
      sNombreInforme = Application.StartupPath & "\RPT\usosArea.rpt"
      'Creando el objeto informe
      Dim myreport As New ReportDocument
      ' From here on, any runtime error jumps to Errores, which raises it again for the caller's
      ' Catch. The steps after the failure, including the DELETE and Conexion.Close, do not run.
      On Error GoTo Errores


      ' The fields are joined in calendar order, so the list is always ascending. For example,
      ' with only March and October checked, meses is "3,10,".
      meses = enero & febrero & marzo & abril & mayo & junio & julio & agosto & septiembre & octubre & noviembre & diciembre
      ' Drops the trailing comma left by the month pieces. For example, with January and March
      ' checked, meses is "1,3," and meses_rec is "1,3". If no month is checked, meses is empty,
      ' so the length is -1 and Left raises an error. That error goes through Errores to the
      ' caller, so no report is shown.
      meses_rec = Microsoft.VisualBasic.Left(meses, Len(meses) - 1)


      ' Cargamos informe
      myreport.Load(sNombreInforme)
      'Creamos conexion
      myreport.SetDatabaseLogon("MELNEREL1", Clave("MELNEREL1"))
      'Conectamos con Form_Visor
      Listados.rptViewer.ReportSource = myreport
      ' Generamos numero aleatorio
      Dim sesion As Integer
      ' A fresh Random is created on each run; only its first value is used.
      Dim generador As New System.Random
      ' Next() returns a non-negative Int32. This number is written as CODSESION on every inserted
      ' row and is the only key used to find those rows again.
      sesion = generador.Next()

      ''CONEXION
      Dim Conexion As New OracleConnection(oradb)
      ' The one connection is used for both the INSERT and the later DELETE.
      Conexion.Open()

      ''//AÑO SELECCIONADO
      Dim strSQLusosingresos As String
      ' The outer SELECT turns the month number into its Spanish name with DECODE. The inner union
      ' has twelve branches, one per month, and each sums ASISTENCIA per area and installation.
      ' Each branch matches FECHA through TO_CHAR(FECHA,'MMYYYY') against a two-digit month
      ' followed by the year; for March that literal is '03' followed by año_seleccionado. A month
      ' with no USOS rows forms no group, so it adds no row; NVL only turns a null sum into 0. The
      ' outer WHERE keeps only the months in meses_rec.
      strSQLusosingresos = "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO " & _
                           "FROM (" & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '1' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='01" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '2' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='02" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '3' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='03" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '4' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='04" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '5' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='05" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '6' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='06" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '7' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='07" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '8' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='08" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '9' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='09" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '10' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='10" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '11' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='11" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                              "UNION " & _
                              "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '12' AS MES, '0' AS TIPO, NVL(SUM(ASISTENCIA),0) AS ASISTENCIA," & año_seleccionado & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                              "WHERE TO_CHAR(FECHA,'MMYYYY')='12" & año_seleccionado & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           ")WHERE MES IN (" & meses_rec & ")" & _
                           " UNION" & _
                           " SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO" & _
                           " FROM (" & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '1' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='01" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '2' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='02" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '3' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='03" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '4' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='04" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '5' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='05" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '6' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='06" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '7' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='07" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '8' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='08" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '9' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='09" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '10' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='10" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '11' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='11" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           "UNION " & _
                           "SELECT A.AREA AS IDACTIV, CODINSTALACION, " & sesion & " AS CODSESION, DECODE(A.AREA,'0','AGUA','1','SECO') AS NOMBRE, '12' AS MES, '0' AS TIPO, -1*(NVL(SUM(ASISTENCIA),0)) AS ASISTENCIA," & año_comparar & " AS AÑO FROM ACTIVIDADES A, USOS U " & _
                           "WHERE TO_CHAR(FECHA,'MMYYYY')='12" & año_comparar & "' AND U.IDACTIV=A.ID AND CODINSTALACION='" & gnINSTALACION & "' GROUP BY AREA, CODINSTALACION " & _
                           ")WHERE MES IN (" & meses_rec & ") "
      ' The column list must stay in the same order as the outer SELECT's columns, because INSERT
      ' ... (query) maps them by position. The table is qualified here with MELNEREL1, while the
      ' DELETE below uses the bare name.
      Dim strSQLUsosAct As String = "INSERT INTO MELNEREL1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO) (" & strSQLusosingresos & ")"
      ' No transaction is started on the connection, so the insert is committed as soon as it
      ' runs, before the report reads the rows under its own logon.
      Dim cmd As New OracleCommand(strSQLUsosAct, Conexion)
      ' The count of inserted rows is not checked. If no month or area had data, the report simply
      ' opens with no rows for this session.
      cmd.ExecuteNonQuery()

      ' One parameter field carrying a single discrete value is enough, because the report takes
      ' only the session number.
      Dim parameterField As New CrystalDecisions.Shared.ParameterField
      Dim parameterFields As New CrystalDecisions.Shared.ParameterFields
      Dim parameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue

      '     para pasar los parametros a cristal
      ' This name must match the parameter defined in usosArea.rpt. Its value is the CODSESION
      ' given to this run's rows.
      parameterField.ParameterFieldName = "pCodSesion"
      ' The value is the same Integer that was written into CODSESION, so the report selects
      ' exactly this run's rows.
      parameterDiscreteValue.Value = sesion
      parameterField.CurrentValues.Add(parameterDiscreteValue)
      parameterFields.Add(parameterField)
      ' Setting ParameterFieldInfo before the viewer is shown supplies pCodSesion up front, so the
      ' report gets its value without asking the user.
      Listados.rptViewer.ParameterFieldInfo = parameterFields

      ' ShowDialog blocks until the user closes the viewer. The report therefore reads the rows
      ' while they still exist, and the DELETE runs only afterwards.
      Listados.ShowDialog()

      ' Only rows carrying this run's session number are removed, so rows written by other runs
      ' stay untouched.
      Dim strSQLDelete = "DELETE FROM LISUSOSACT WHERE CODSESION = " & sesion
      cmd = New OracleCommand(strSQLDelete, Conexion)
      cmd.ExecuteNonQuery()

      ' The connection is closed only on this success path.
      Conexion.Close()
      ' Exit Sub keeps a successful run from falling through into the Errores label and raising an
      ' error with no cause.
      Exit Sub

Errores:
      ' Err.Raise rethrows the current error with its own number, source and text. The exception
      ' then reaches the caller's Try, which shows Err.Description in a message box.
      Err.Raise(Err.Number, Err.Source, Err.Description)
   End Sub

   ''' <summary>
   ''' Each of the twelve checkbox handlers follows the same pattern. A checked box stores the month
   ''' number plus a comma and an unchecked box stores an empty string. That trailing comma is what
   ''' usosRangoAño strips before building the IN list.
   ''' </summary>
   Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
      If (CheckBox1.Checked = True) Then
         enero = "1,"
      Else
         enero = ""
      End If
   End Sub
   Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
      If (CheckBox2.Checked = True) Then
         febrero = "2,"
      Else
         febrero = ""
      End If
   End Sub
   Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
      If (CheckBox3.Checked = True) Then
         marzo = "3,"
      Else
         marzo = ""
      End If
   End Sub
   Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
      If (CheckBox4.Checked = True) Then
         abril = "4,"
      Else
         abril = ""
      End If
   End Sub
   Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
      If (CheckBox5.Checked = True) Then
         mayo = "5,"
      Else
         mayo = ""
      End If
   End Sub
   Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
      If (CheckBox6.Checked = True) Then
         junio = "6,"
      Else
         junio = ""
      End If
   End Sub
   Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
      If (CheckBox7.Checked = True) Then
         julio = "7,"
      Else
         julio = ""
      End If
   End Sub
   Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
      If (CheckBox8.Checked = True) Then
         agosto = "8,"
      Else
         agosto = ""
      End If
   End Sub
   Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
      If (CheckBox9.Checked = True) Then
         septiembre = "9,"
      Else
         septiembre = ""
      End If
   End Sub
   ''' <summary>
   ''' Two-digit months are stored as plain numbers too. The IN list compares them with the MES
   ''' values '10' to '12', while only the date literals use the zero-padded form.
   ''' </summary>
   Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
      If (CheckBox10.Checked = True) Then
         octubre = "10,"
      Else
         octubre = ""
      End If
   End Sub
   Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
      If (CheckBox11.Checked = True) Then
         noviembre = "11,"
      Else
         noviembre = ""
      End If
   End Sub
   ''' <summary>
   ''' December is the last piece in the concatenation, so its comma is the one removed when it is
   ''' checked.
   ''' </summary>
   Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
      If (CheckBox12.Checked = True) Then
         diciembre = "12,"
      Else
         diciembre = ""
      End If
   End Sub

   ''' <summary>
   ''' On load, every month is checked, so by default the report covers the whole year. Both year
   ''' lists get the same four choices, the current year and the three before it, added as Integer
   ''' items. No year is preselected, so the user must pick both before accept will run.
   ''' </summary>
   Private Sub usosRangoYear_AREA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
      ' Year(Now) is read again for each item. The values are numbers, and the combo handlers
      ' later turn them into text with ToString.
      ComboAño.Items.Add(Year(Now) - 3)
      ComboAño.Items.Add(Year(Now) - 2)
      ComboAño.Items.Add(Year(Now) - 1)
      ComboAño.Items.Add(Year(Now))

      ' The comparison list gets the same range, so the same year can be chosen in both lists.
      ComboAñoCambio.Items.Add(Year(Now) - 3)
      ComboAñoCambio.Items.Add(Year(Now) - 2)
      ComboAñoCambio.Items.Add(Year(Now) - 1)
      ComboAñoCambio.Items.Add(Year(Now))
   End Sub
End Class
