' A Windows Forms dialog that builds an hour-by-hour attendance comparison between two chosen
' years, for a chosen set of months, and shows it as a Crystal Reports report. The twelve checkbox
' handlers each store a fragment such as "3," in a month field, and the two combo handlers store
' the selected years. When the accept button runs, usosRangoAño joins the month fragments into an
' SQL IN list and runs one Oracle INSERT…SELECT. That statement copies per-hour attendance totals
' into LISUSOSACT, positive for the selected year and negated for the comparison year, all tagged
' with a random session number. The report is then shown modally, filtered by that session number,
' and this run's rows are deleted once the viewer closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Oracle.DataAccess.Client

Public Class usosRangoYear_HORAS

    ''' <summary>
    ''' Set by the ComboAño handler and passed to usosRangoAño, whose parameter of the same name
    ''' shadows this field inside the method.
    ''' </summary>
    Public año_seleccionado As String
    ''' <summary>
    ''' Read directly by usosRangoAño and bound as :pAnioComp, so it must be set by the
    ''' ComboAñoCambio handler before the report runs.
    ''' </summary>
    Public año_comparar As String

    ''' <summary>
    ''' The month list with its trailing comma removed, e.g. "1,2,12". It is spliced verbatim into
    ''' both WHERE MES IN (...) clauses.
    ''' </summary>
    Public meses_rec As String
    ''' <summary>
    ''' Raw concatenation of the twelve month fields, January first, always ending in a comma when
    ''' at least one month is chosen.
    ''' </summary>
    Public meses As String

    ''' <summary>
    ''' Each month field holds its month number plus a comma (e.g. "4,") while its checkbox is
    ''' checked, and "" otherwise. Load checks every box, so by default all twelve months are
    ''' included.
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
    ''' Runs the report only when both combos have a selection. Otherwise it shows a message and the
    ''' form stays open.
    ''' </summary>
    Private Sub aceptarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Try

            If ComboAño.SelectedIndex = -1 Or ComboAñoCambio.SelectedIndex = -1 Then
                MsgBox("Debe de seleccionar el rango de años", MsgBoxStyle.Information, "Rango años")
            Else
                usosRangoAño(año_seleccionado)
                ' Reached only after the report viewer has been closed, because usosRangoAño
                ' blocks on ShowDialog.
                Me.Close()

            End If

        Catch ex As Exception
            ' Any failure in the report path, including Oracle errors or an empty month list,
            ' lands here. The form then stays open.
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Informe")
        End Try
    End Sub

    ''' <summary>
    ''' SelectedText is the highlighted text in the combo's edit box. While it is empty, the
    ''' selected item (an Integer year added in Load) is stored as its four-digit text.
    ''' </summary>
    Private Sub ComboAño_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAño.SelectedIndexChanged
        If String.IsNullOrEmpty(ComboAño.SelectedText) Then
            año_seleccionado = ComboAño.SelectedItem.ToString
        End If
    End Sub

    Private Sub ComboAñoCambio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAñoCambio.SelectedIndexChanged
        If String.IsNullOrEmpty(ComboAñoCambio.SelectedText) Then
            año_comparar = ComboAñoCambio.SelectedItem.ToString
        End If
    End Sub

    ''' <summary>
    ''' Loads the report, writes this run's rows into LISUSOSACT under a random session number,
    ''' shows the viewer modally with that number as pCodSesion, then deletes the rows. The rows
    ''' must exist before ShowDialog and are removed only after it returns.
    ''' </summary>
    Public Sub usosRangoAño(ByVal año_seleccionado As String)

        'Cargamos el informe y establecemos la conexión a utilizar con Crystal Reports
        'para nuestro proyecto en árbol, si se desea HARDCODEAR hay que establecer justo
        'los datos de conexión que se desea (USR/PWD)

        Dim rptPath As String = Application.StartupPath + "\RPT\usosFranjaHoraria.rpt"
        ' The .rpt file is read from the RPT folder beside the executable; Load fails if it is not
        ' there.
        Dim cr As New ReportDocument
        cr.Load(rptPath)

        'ANALIZAMOS LOS MESES QUE SE HAN SELECCIONADO PARA SU VISUALIZACIÓN

        meses = enero + febrero + marzo + abril + mayo + junio + julio + agosto + septiembre + octubre + noviembre + diciembre
        ' Drops the last character, which is the trailing comma: "1,2,12," (7 chars) becomes
        ' "1,2,12". With no month checked, meses is "" and Left receives length -1, which throws
        ' ArgumentException before any database work.
        meses_rec = Microsoft.VisualBasic.Left(meses, Len(meses) - 1)

        ' The report logs on as SIDECU1, using whatever Clave returns for that name as the
        ' password.
        cr.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))

        ' The viewer gets the report now. The session parameter and the work-table rows it filters
        ' on are supplied below, before ShowDialog.
        listados.rptViewer.ReportSource = cr

        'CREAMOS TEMPORAL ...

        Dim valor_aleatorio1 As Integer
        ' Random.Next yields a non-negative Int32. It is used as CODSESION so this run's rows can
        ' be told apart in LISUSOSACT and deleted afterwards.
        Dim aleatorio As New Random()
        valor_aleatorio1 = aleatorio.Next()

        'Nos conectamos con la base de datos Oracle
        Dim orclConex As New OracleConnection(oradb)
        ' The same command variable is reused, first for the INSERT and then for the DELETE.
        Dim orclCmd As OracleCommand
        Dim orclSQL As String

        Dim conSQL As String

        'SI SE ABRE CONEXION,SE EJECUTA LA SIGUIENTE INSTRUCCIÓN SQL

        orclConex.Open()

        ' Two blocks joined by UNION, each itself a UNION of twelve one-month subqueries. Each
        ' subquery keeps rows whose TO_CHAR(FECHA,'MMYYYY') equals the two-digit month followed by
        ' the year, e.g. '03' || :pAnio. It then sums ASISTENCIA per activity, installation, hour
        ' (HH24, stored in NOMBRE) and TIPO. Inner MES is the text '1'..'12', which the outer
        ' WHERE compares against the numeric IN list. DECODE then turns it into the Spanish month
        ' name. The second block multiplies the sums by -1 and stamps :pAnioComp as AÑO, so
        ' comparison-year rows differ by sign as well as by year. Because plain UNION removes
        ' duplicate rows, two identical grouped rows would appear only once.
        conSQL = "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM " & _
        "(SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '1' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='01' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '2' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='02' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '3' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='03' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '4' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='04' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '5' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='05' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '6' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='06' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '7' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='07' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '8' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='08' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '9' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='09' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '10' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='10' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '11' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='11' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '12' AS MES, TIPO, SUM(ASISTENCIA) AS ASISTENCIA ,:pAnio AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='12' || :pAnio GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO)WHERE MES IN (" & meses_rec & ") " & _
        "UNION " & _
        "SELECT IDACTIV,CODINSTALACION,CODSESION,NOMBRE,DECODE(MES,'1','ENERO','2','FEBRERO','3','MARZO','4','ABRIL','5','MAYO','6','JUNIO','7','JULIO','8','AGOSTO','9','SEPTIEMBRE','10','OCTUBRE','11','NOVIEMBRE','12','DICIEMBRE') AS MES,TIPO,ASISTENCIA,AÑO FROM " & _
        "(SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '1' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='01' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '2' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='02' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '3' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='03' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '4' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='04' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '5' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='05' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '6' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='06' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '7' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='07' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '8' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='08' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '9' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='09' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '10' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='10' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '11' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='11' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO " & _
        "UNION " & _
        "SELECT U.IDACTIV, CODINSTALACION, :pSesion AS CODSESION, TO_CHAR(FECHA, 'HH24') AS NOMBRE, '12' AS MES, TIPO, -1*(SUM(ASISTENCIA)) AS ASISTENCIA ,:pAnioComp AS AÑO  FROM USOS U, ACTIVIDADES A WHERE U.IDACTIV = A.ID AND CODINSTALACION = :pInst AND TO_CHAR(FECHA,'MMYYYY')='12' || :pAnioComp GROUP BY U.IDACTIV, CODINSTALACION, TO_CHAR(FECHA, 'HH24'), TIPO)WHERE MES IN (" & meses_rec & ") "

        ' The column list matches the SELECT list position by position: IDACTIV, CODINSTALACION,
        ' CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO.
        orclSQL = "INSERT INTO SIDECU1.LISUSOSACT (IDACTIV, CODINSTALACION, CODSESION, NOMBRE, MES, TIPO, ASISTENCIA, AÑO) (" & conSQL & ")"

        orclCmd = New OracleCommand(orclSQL, orclConex)
        ' Each placeholder appears many times in the statement, so parameters are bound by name.
        ' Positional binding would need one parameter per occurrence, in order.
        orclCmd.BindByName = True
        orclCmd.Parameters.Add("pSesion", OracleDbType.Int32).Value = valor_aleatorio1
        orclCmd.Parameters.Add("pAnio", OracleDbType.Varchar2).Value = año_seleccionado
        orclCmd.Parameters.Add("pAnioComp", OracleDbType.Varchar2).Value = año_comparar
        ' The installation filter is bound as text, so gnINSTALACION is converted with CStr first.
        orclCmd.Parameters.Add("pInst", OracleDbType.Varchar2).Value = CStr(gnINSTALACION)
        ' Inserts one row per activity, installation, hour, month and type that has data, for each
        ' of the two years.
        orclCmd.ExecuteNonQuery()

        'Se declara un Objeto para el parametro de la tabla 
        Dim parameterField As New ParameterField

        'Se declara un objeto para el/los valores del parametro 
        Dim parameterFields As New ParameterFields

        'Se declara un objeto para los posibles/un Valores que toma el Parametro 
        Dim parameterDiscreteValue As New ParameterDiscreteValue

        'Se le asigna el nombre del parametro 
        parameterField.ParameterFieldName = "pCodSesion"

        'Se le asigna el valor a buscar 
        parameterDiscreteValue.Value = valor_aleatorio1

        'Se añade al objeto de valores del Parametro 
        parameterField.CurrentValues.Add(parameterDiscreteValue)

        'Se añaden a la coleccion 
        parameterFields.Add(parameterField)

        'Se le dice donde debe cargar el valor de la coleccion 
        listados.rptViewer.ParameterFieldInfo = parameterFields

        ' Blocks until the user closes the viewer. Only then does the cleanup below run.
        listados.ShowDialog()

        ' Removes only the rows carrying this run's session number. Unlike the INSERT, the table
        ' name is not schema-qualified, so it resolves through the connected user's names.
        orclSQL = "DELETE FROM LISUSOSACT WHERE CODSESION = :pSesion"

        orclCmd = New OracleCommand(orclSQL, orclConex)
        orclCmd.BindByName = True
        orclCmd.Parameters.Add("pSesion", OracleDbType.Int32).Value = valor_aleatorio1
        orclCmd.ExecuteNonQuery()

        ' Closes the connection once the cleanup DELETE has run.
        orclConex.Close()

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            enero = "1,"
        Else
            enero = ""
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            febrero = "2,"
        Else
            febrero = ""
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            marzo = "3,"
        Else
            marzo = ""
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            abril = "4,"
        Else
            abril = ""
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            mayo = "5,"
        Else
            mayo = ""
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            junio = "6,"
        Else
            junio = ""
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            julio = "7,"
        Else
            julio = ""
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            agosto = "8,"
        Else
            agosto = ""
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked = True Then
            septiembre = "9,"
        Else
            septiembre = ""
        End If
    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = True Then
            octubre = "10,"
        Else
            octubre = ""
        End If
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = True Then
            noviembre = "11,"
        Else
            noviembre = ""
        End If
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked = True Then
            diciembre = "12,"
        Else
            diciembre = ""
        End If
    End Sub

    ''' <summary>
    ''' Checking every box runs each CheckedChanged handler for boxes that start unchecked, which
    ''' fills all twelve month fields before the user touches anything.
    ''' </summary>
    Private Sub usosRangoYear_HORAS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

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

        ' The items are Integers: the current year and the three before it. The combo handler
        ' turns the selected one into text for the :pAnio binding.
        ComboAño.Items.Add(Year(Now) - 3)
        ComboAño.Items.Add(Year(Now) - 2)
        ComboAño.Items.Add(Year(Now) - 1)
        ComboAño.Items.Add(Year(Now))

        ' The comparison combo offers the same four years, and nothing stops the user from picking
        ' the same year in both.
        ComboAñoCambio.Items.Add(Year(Now) - 3)
        ComboAñoCambio.Items.Add(Year(Now) - 2)
        ComboAñoCambio.Items.Add(Year(Now) - 1)
        ComboAñoCambio.Items.Add(Year(Now))

    End Sub

End Class
