''' <summary>
''' Clicks the main window's report buttons through Informe.Correr, then checks which .rpt file the
''' viewer was given and which rows were staged for it. The data is a fixed set of usos from Datos.
''' Those usos cover centre 1 in 2025 and 2026, plus one centre 2 uso that no expected row includes,
''' since Limpiar leaves gnINSTALACION at 1. ActHora builds the session body that opens the
''' activity-hour screen, types an activity and accepts. The date-range test expects only parameters
''' and no staged rows.
''' </summary>
Public Class ReportTests

    ''' <summary>Usos of centre 1 in several months, hours and years, and one of centre 2.</summary>
    Private Shared Sub Datos()
        Db.Limpiar()
        ' This 2025 uso counts together with March 2026: SALA at hour 09 adds its 10 to the 20
        ' below, giving the 30 in the expected rows.
        Db.Uso(New Date(2025, 3, 10, 9, 15, 0), 29, 1, 10, 2010)
        Db.Uso(New Date(2026, 3, 5, 9, 45, 0), 29, 1, 20, 2010)
        Db.Uso(New Date(2026, 3, 5, 18, 0, 0), 12, 1, 7, 0)
        Db.Uso(New Date(2026, 6, 1, 18, 30, 0), 40, 1, 5, 2010)
        Db.Uso(New Date(2026, 6, 2, 18, 0, 0), 40, 1, 6, 2010)
        Db.Uso(New Date(2026, 1, 20, 10, 0, 0), 13, 1, 4, 0)
        Db.Uso(New Date(2026, 1, 20, 11, 0, 0), 30, 1, 3, 0)
        Db.Uso(New Date(2026, 3, 5, 9, 0, 0), 29, 2, 100, 2011)
    End Sub

    <Theory>
    <InlineData("usosAreaButton", "usosArea.rpt", "AGUA ENERO 7|AGUA MARZO 7|SECO JUNIO 11|SECO MARZO 30")>
    <InlineData("usosActividadButton", "usosActividadDirigida.rpt", "BAÑO PG MARZO 7|BAÑO PP ENERO 4|PILATES JUNIO 6|SALA MARZO 15|SPA ENERO 3")>
    <InlineData("usosActividadNoDirButton", "usosActividadNoDirigida.rpt", "BAÑO PG MARZO 7|BAÑO PP ENERO 4|PILATES JUNIO 11|SALA MARZO 30|SPA ENERO 3")>
    <InlineData("usosFHorariaButton", "usosFranjaHoraria.rpt", "09 MARZO 30|10 ENERO 4|11 ENERO 3|18 JUNIO 11|18 MARZO 7")>
    Public Sub AReportButtonStagesItsFiguresPerMonthWhileTheViewerIsOpen(ByVal boton As String, ByVal rpt As String, ByVal filas As String)
        Ui.Run(Sub()
                   Datos()
                   ' Informe.Correr runs the body in a logged-in session and returns what the
                   ' viewer was given, including the rows staged while it was open.
                   Dim inf As Informe = Informe.Correr(Sub(main, m) CType(Ui.Control(main, boton), Button).PerformClick())
                   Assert.Contains(rpt, inf.Contenido)
                   ' The expected rows go through the same ordering before the comparison, so
                   ' their order in InlineData does not matter.
                   Assert.Equal(Informe.Ordenadas(filas.Split("|"c)), inf.Filas)
               End Sub)
    End Sub

    ''' <summary>Opens Usos Act-Hora from the main window, types the text and clicks Aceptar.</summary>
    Private Shared Function ActHora(ByVal texto As String) As Action(Of MainForm, Modales)
        Return Sub(main, m)
                   CType(Ui.Control(main, "usosActHoraButton"), Button).PerformClick()
                   ' Default instances are per thread, so this is the screen the button just
                   ' showed.
                   Dim f As usosActHora = Global.USOS.My.MyProject.Forms.usosActHora
                   f.ComboBox.Text = texto
                   f.AceptarButton.PerformClick()
                   f.Close()
               End Sub
    End Function

    <Theory>
    <InlineData("SALA", "usosSala.rpt", "09 MARZO 30")>
    <InlineData("BAÑO PG", "usosPG.rpt", "18 MARZO 7")>
    <InlineData("BAÑO PP", "usosPP.rpt", "10 ENERO 4")>
    <InlineData("SPA", "usosSpa.rpt", "11 ENERO 3")>
    <InlineData("AD", "usosAD.rpt", "18 JUNIO 11")>
    Public Sub UsosActHoraStagesTheSumsPerHourOfTheChosenActivities(ByVal actividad As String, ByVal rpt As String, ByVal fila As String)
        Ui.Run(Sub()
                   Datos()
                   Dim inf As Informe = Informe.Correr(ActHora(actividad))
                   Assert.Contains(rpt, inf.Contenido)
                   ' Each activity yields a single hour row, e.g. SALA gives 09 MARZO 30 from 20
                   ' in 2026 and 10 in 2025.
                   Assert.Equal({fila}, inf.Filas)
               End Sub)
    End Sub

    <Fact>
    Public Sub UsosActHoraWithAnUnknownTextSaysSoAndStagesNothing()
        Ui.Run(Sub()
                   Datos()
                   ' A name the screen does not know stages nothing and shows the error text
                   ' instead.
                   Dim inf As Informe = Informe.Correr(ActHora("PISCINA"))
                   Assert.Null(inf.Contenido)
                   Assert.Contains("ERROR: Error al generar el análisis de usos de las actividades.", inf.Mensajes)
               End Sub)
    End Sub

    <Fact>
    Public Sub UsosRangoShowsTheReportForTheChosenCentreAndDates()
        Ui.Run(Sub()
                   Datos()
                   Dim inf As Informe = Informe.Correr(Sub(main, m)
                                                           ' Centre 2 is chosen before the screen opens, and it
                                                           ' reaches the report as pCodInstalacion = 2.
                                                           CType(Ui.Control(main, "centroComboBox"), ComboBox).SelectedValue = 2
                                                           CType(Ui.Control(main, "usosRangoFechaButton"), Button).PerformClick()
                                                           Dim f As usosRangoFechas = Global.USOS.My.MyProject.Forms.usosRangoFechas
                                                           CType(Ui.Control(f, "dateTimePicker1"), DateTimePicker).Value = New Date(2026, 3, 1)
                                                           CType(Ui.Control(f, "DateTimePicker2"), DateTimePicker).Value = New Date(2026, 3, 31)
                                                           f.aceptarButton.PerformClick()
                                                           f.Close()
                                                       End Sub)
                   ' The report path is built from the program's startup folder, and both dates
                   ' are passed as day/month/year.
                   Assert.Equal(String.Join(Environment.NewLine, "Informe: " & Application.StartupPath & "\RPT\usosActFecha2Fecha.rpt",
                                            "pCodInstalacion = 2", "pFechaIni = 01/03/2026", "pFechaFin = 31/03/2026"), inf.Contenido)
                   ' This report gets parameters only, so nothing is staged.
                   Assert.Empty(inf.Filas)
               End Sub)
    End Sub
End Class
