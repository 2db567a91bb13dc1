' Prints subscriber labels by copying the chosen subscribers into the shared LIST_ETIQUETAS table
' under a random session number. It then shows the Crystal report filtered to that number and
' deletes those rows afterwards.
Imports CrystalDecisions.CrystalReports.Engine
Imports Oracle.DataAccess
Imports Oracle.DataAccess.Client

Public Class ImprimirEtiquetas

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        Dim objRpt As ReportDocument
        Dim nomFich As String
        Dim sql As String
        Dim cmd As OracleCommand
        Dim codSesion As Integer
        Dim cn As OracleConnection
        Dim random_generator As New Random

        nomFich = Application.StartupPath & "\RPT\Etiquetas.rpt"
        objRpt = New ReportDocument
        objRpt.Load(nomFich)
        objRpt.SetDatabaseLogon("SIDECU1", Clave("SIDECU1"))
        listados.rptViewer.ReportSource = objRpt

        ' Random.Next returns a non-negative integer that tags this run's rows in the shared
        ' table.
        codSesion = random_generator.Next()

        cn = New OracleConnection(oradb)
        cn.Open()
        ' Only installation 1 is copied, and both bounds are inclusive: desde 10 and hasta 20 copy
        ' codes 10 through 20.
        sql = "INSERT INTO SIDECU1.LIST_ETIQUETAS (CODSESION, CODINSTALACION, ALIAS, CODIGO, NOMBRE, APELLIDOS ) " & _
              "SELECT " & codSesion & " , a.codinstalacion, i.alias, a.codigo, a.nombre, a.apellidos from abonados a " & _
              "inner join instalaciones i on (a.codinstalacion=i.codinstalacion) " & _
              " WHERE  a.codinstalacion = 1 and a.codigo >= :desde and a.codigo <= :hasta " & _
              "ORDER BY a.codigo aSC"
        cmd = New OracleCommand(sql, cn)
        cmd.Parameters.Add("desde", txtDesde.Text)
        cmd.Parameters.Add("hasta", txtHasta.Text)
        cmd.ExecuteNonQuery()

        ' The filter is set before Refresh so the viewer reads only this session's rows.
        objRpt.RecordSelectionFormula = "{LIST_ETIQUETAS.CODSESION} = " & codSesion
        listados.rptViewer.Refresh()
        listados.ShowDialog()

        ' This runs only after ShowDialog returns, once the viewer window is closed.
        sql = "DELETE FROM LIST_ETIQUETAS WHERE CODSESION = " & codSesion
        cmd = New OracleCommand(sql, cn)
        cmd.ExecuteNonQuery()
        cn.Close()

    End Sub

End Class
