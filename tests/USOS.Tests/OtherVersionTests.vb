''' <summary>
''' The screens of another version: nothing in this version opens them, so the tests open them as
''' that version did, and run them on usos of two years.
''' </summary>
Public Class OtherVersionTests

    ''' <summary>
    ''' Taking the current year keeps the seeded usos in this year and the last, the two years the
    ''' comparisons choose.
    ''' </summary>
    Private Shared ReadOnly Y As Integer = Date.Today.Year

    Private Shared Sub Datos()
        Db.Limpiar()
        ' March of Y gives SALA at hour 09 the sum 20 + 10 = 30, and March 10 of Y-1 gives 12.
        ' February's 50 never shows because Comparar unticks it. Centre 2's 100 never shows
        ' because Limpiar leaves gnINSTALACION at 1.
        Db.Uso(New Date(Y, 3, 5, 9, 45, 0), 29, 1, 20, 2010)
        Db.Uso(New Date(Y, 3, 6, 9, 15, 0), 29, 1, 10, 2010)
        Db.Uso(New Date(Y - 1, 3, 10, 9, 15, 0), 29, 1, 12, 2010)
        Db.Uso(New Date(Y, 6, 1, 18, 30, 0), 42, 1, 8, 2010)
        Db.Uso(New Date(Y - 1, 6, 3, 18, 0, 0), 42, 1, 5, 2010)
        Db.Uso(New Date(Y, 3, 5, 18, 0, 0), 12, 1, 7, 0)
        Db.Uso(New Date(Y, 2, 1, 10, 0, 0), 29, 1, 50, 2010)
        Db.Uso(New Date(Y, 3, 5, 9, 0, 0), 29, 2, 100, 2011)
    End Sub

    ''' <summary>
    ''' Shows the form, chooses this year against the last one, unticks February and clicks
    ''' Aceptar; before the click, elegir may choose more.
    ''' </summary>
    Private Shared Function Comparar(ByVal f As Form, ByVal cambio As String, ByVal boton As String, Optional ByVal elegir As Action(Of Form) = Nothing) As Informe
        ' Informe.Ver runs the body and returns what the report viewer received; the button click
        ' must come last, after the years and months are set.
        Return Informe.Ver(Sub(m)
                               f.Show()
                               Dim años As ComboBox = CType(Ui.Control(f, "ComboAño"), ComboBox)
                               ' Items are looked up by the integer year; IndexOf gives -1 when
                               ' the combo lacks it, and that index leaves nothing selected.
                               años.SelectedIndex = años.Items.IndexOf(Y)
                               Dim otro As ComboBox = CType(Ui.Control(f, cambio), ComboBox)
                               otro.SelectedIndex = otro.Items.IndexOf(Y - 1)
                               CType(Ui.Control(f, "CheckBox2"), CheckBox).Checked = False
                               If elegir IsNot Nothing Then elegir(f)
                               CType(Ui.Control(f, boton), Button).PerformClick()
                           End Sub)
    End Function

    Private Shared Function Filas(ByVal ParamArray f() As String) As List(Of String)
        ' The {Y} and {Y-1} placeholders become the real years, and the rows are put in the order
        ' Informe.Ordenadas gives, so both sides of the comparison match.
        Return Informe.Ordenadas(f.Select(Function(x) x.Replace("{Y}", CStr(Y)).Replace("{Y-1}", CStr(Y - 1))).ToArray())
    End Function

    <Theory>
    <InlineData("usosRangoYear_AD", "ComboCambio", "aceptar_btn", "usosActividadDirigida.rpt", "BAÑO PG MARZO 7 {Y}|SALA MARZO 15 {Y}|SALA MARZO -12 {Y-1}|SPINNING JUNIO 8 {Y}|SPINNING JUNIO -5 {Y-1}")>
    <InlineData("usosRangoYear_NOAD", "ComboCambio", "btnAceptar", "usosActividadNoDirigida.rpt", "BAÑO PG MARZO 7 {Y}|SALA MARZO 30 {Y}|SALA MARZO -12 {Y-1}|SPINNING JUNIO 8 {Y}|SPINNING JUNIO -5 {Y-1}")>
    <InlineData("usosRangoYear_AREA", "ComboAñoCambio", "BtnAceptar", "usosArea.rpt", "AGUA MARZO 7 {Y}|SECO JUNIO 8 {Y}|SECO JUNIO -5 {Y-1}|SECO MARZO 30 {Y}|SECO MARZO -12 {Y-1}")>
    <InlineData("usosRangoYear_HORAS", "ComboAñoCambio", "BtnAceptar", "usosFranjaHoraria.rpt", "09 MARZO 30 {Y}|09 MARZO -12 {Y-1}|18 JUNIO 8 {Y}|18 JUNIO -5 {Y-1}|18 MARZO 7 {Y}")>
    Public Sub AYearComparisonStagesBothYearsForTheTickedMonths(ByVal pantalla As String, ByVal cambio As String, ByVal boton As String, ByVal rpt As String, ByVal esperadas As String)
        Ui.Run(Sub()
                   Datos()
                   ' The screen is found by its type name in the program's assembly and created
                   ' directly, not through a button of the main window.
                   Dim f As Form = CType(Activator.CreateInstance(GetType(MainForm).Assembly.GetType("USOS." & pantalla)), Form)
                   Dim inf As Informe = Comparar(f, cambio, boton)
                   Assert.Contains(rpt, inf.Contenido)
                   ' The earlier year's figures carry a minus sign, e.g. SALA MARZO -12 from the
                   ' 12 attended on March 10 of Y-1.
                   Assert.Equal(Filas(esperadas.Split("|"c)), inf.Filas)
                   ' After Aceptar the screen has been disposed.
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub UsosRangoYearHorasActListsTheActivitiesAndComparesTheChosenOne()
        Ui.Run(Sub()
                   Datos()
                   Dim f As New usosRangoYear_HORAS_ACT()
                   Dim inf As Informe = Comparar(f, "ComboAñoCambio", "BtnAceptar",
                                                 Sub(x)
                                                     Assert.Equal({"AD", "AQUAGYM", "BAÑO PG", "BAÑO PP", "PILATES", "SALA", "SALA LIBRE", "SPA"}, f.ComboBox.Items.Cast(Of String)())
                                                     ' SALA is picked from the activity names the combo
                                                     ' offers.
                                                     f.ComboBox.SelectedIndex = f.ComboBox.Items.IndexOf("SALA")
                                                 End Sub)
                   Assert.Contains("usosHORA_ACT.rpt", inf.Contenido)
                   ' The chosen activity reaches the report as the pActividad parameter.
                   Assert.Contains("pActividad = SALA", inf.Contenido)
                   ' Only SALA's hour-09 rows remain: 20 + 10 this March against 12 last March.
                   Assert.Equal(Filas("09 MARZO 30 {Y}", "09 MARZO -12 {Y-1}"), inf.Filas)
               End Sub)
    End Sub

    <Theory>
    <InlineData("usosRangoYear_AD", "ComboCambio", "aceptar_btn")>
    <InlineData("usosRangoYear_AREA", "ComboAñoCambio", "BtnAceptar")>
    Public Sub NoYearChosenOrNoMonthTickedSaysSoAndStagesNothing(ByVal pantalla As String, ByVal cambio As String, ByVal boton As String)
        Ui.Run(Sub()
                   Datos()
                   Dim tipo As Type = GetType(MainForm).Assembly.GetType("USOS." & pantalla)
                   Dim sinAño As Informe = Informe.Ver(Sub(m)
                                                           Dim f As Form = CType(Activator.CreateInstance(tipo), Form)
                                                           f.Show()
                                                           CType(Ui.Control(f, boton), Button).PerformClick()
                                                           f.Close()
                                                       End Sub)
                   ' With no year chosen, the click shows only the range message.
                   Assert.Equal({"Debe de seleccionar el rango de años"}, sinAño.Mensajes)
                   ' A fresh screen is created, since the first one was closed.
                   Dim sinMes As Informe = Comparar(CType(Activator.CreateInstance(tipo), Form), cambio, boton,
                                                    Sub(f)
                                                        ' Unticking CheckBox1 through CheckBox12 leaves no
                                                        ' month ticked.
                                                        For i As Integer = 1 To 12
                                                            CType(Ui.Control(f, "CheckBox" & i), CheckBox).Checked = False
                                                        Next
                                                    End Sub)
                   ' Nothing reaches the viewer, and exactly one message box is shown, whatever
                   ' its text.
                   Assert.Null(sinMes.Contenido)
                   Assert.Single(sinMes.Mensajes)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImprimirEtiquetasStagesTheSubscribersFromToAndShowsTheLabels()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Dim inf As Informe = Informe.Ver(Sub(m)
                                                        Dim f As New ImprimirEtiquetas()
                                                        f.Show()
                                                        f.txtDesde.Text = "2"
                                                        f.txtHasta.Text = "3"
                                                        f.btnImprimir.PerformClick()
                                                        f.Close()
                                                    End Sub)
                   Assert.Contains("Etiquetas.rpt", inf.Contenido)
                   ' The session code is matched only as digits, since its value is not fixed.
                   Assert.Matches("Selección: \{LIST_ETIQUETAS.CODSESION\} = \d+", inf.Contenido)
                   ' Only the subscribers numbered 2 to 3, from txtDesde to txtHasta, are staged
                   ' as labels.
                   Assert.Equal({"1 NORTE 2 Jon Ruiz Sanz", "1 NORTE 3 Eva Mora Diez"}, inf.Filas)
               End Sub)
    End Sub
End Class
