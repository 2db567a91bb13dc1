''' <summary>
''' Drives the main window through Ui.Sesion as different users and checks what its grid shows and
''' what the database holds after creating, editing or cancelling a uso. Each test runs on its own
''' STA thread through Ui.Run, empties the uso tables with Db.Limpiar, seeds rows with Db.Uso, then
''' logs in and works controls found by name inside the body handed to Sesion. A Modales object
''' answers the modal windows the main window opens. Editar goes to an action registered with Al
''' before the click that opens it. Message boxes are closed and their texts kept in Mensajes, which
''' the tests read after the session ends. Grid rows are compared as their first five cells joined
''' by spaces.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' Read once, when the class is first used; every seeded date and expected row is built from
    ''' it, so the usos share one day unless shifted by days or months.
    ''' </summary>
    Private Shared ReadOnly Hoy As Date = Date.Today

    ''' <summary>
    ''' Gives only the date part as day/month/year; the expected rows follow it with the time as the
    ''' assertions spell it, e.g. 8:00:00 with no leading zero.
    ''' </summary>
    Private Shared Function Dia(ByVal d As Date) As String
        Return d.ToString("dd/MM/yyyy")
    End Function

    <Fact>
    Public Sub ATecUserSeesThisMonthsUsosOfTheCentreNewestFirstAndACentreChangeRefills()
        Ui.Run(Sub()
                   Db.Limpiar()
                   ' Of these five usos, only the three at hours 8, 10.5 and 7 are both on centre
                   ' 1 and in this month. The one a month back and the centre 2 one at hour 9 are
                   ' left out, so the grid lists 10:30, 8:00, then 7:00, newest first.
                   Db.Uso(Hoy.AddHours(8), 29, 1, 10, 2010)
                   ' Monitor 0 is what the expected row shows as Sin monitor.
                   Db.Uso(Hoy.AddHours(10.5), 12, 1, 0, 0)
                   Db.Uso(Hoy.AddMonths(-1), 29, 1, 5, 2010)
                   Db.Uso(Hoy.AddHours(9), 30, 2, 7, 2011)
                   Db.Uso(Hoy.AddHours(7), 40, 1, 3, 2003)
                   ' Sesion logs in and runs this body while the main window is open; the Modales
                   ' it returns holds every message box text shown during the session.
                   Dim m As Modales = Ui.Sesion("TECNICO", Sub(main, mm)
                                                               ' The last expected row ends in a space because its
                                                               ' fifth cell is empty; Ui.Filas joins five cells
                                                               ' even when one has no value.
                                                               Assert.Equal({Dia(Hoy) & " 10:30:00 BAÑO PG 0 Sin monitor", Dia(Hoy) & " 8:00:00 SALA 10 ANA", Dia(Hoy) & " 7:00:00 PILATES 3 "}, Ui.Filas(main))
                                                               Assert.True(Ui.Control(main, "crearButton").Enabled)
                                                               Assert.True(Ui.Control(main, "usosAreaButton").Visible)
                                                               ' Choosing centre 2 both sets Accesos.gnINSTALACION,
                                                               ' which Db.Limpiar resets to 1, and refills the grid
                                                               ' with the only centre 2 uso of this month.
                                                               CType(Ui.Control(main, "centroComboBox"), ComboBox).SelectedValue = 2
                                                               Assert.Equal(2, Accesos.gnINSTALACION)
                                                               Assert.Equal({Dia(Hoy) & " 9:00:00 SPA 7 LUIS"}, Ui.Filas(main))
                                                           End Sub)
                   ' The text Piscina Sur was shown in a message box at some point during the
                   ' session.
                   Assert.Contains("Piscina Sur", m.Mensajes)
               End Sub)
    End Sub

    <Theory>
    <InlineData("SALA", "SALA")>
    <InlineData("AGUA", "BAÑO PG")>
    <InlineData("ACTDIR", "PILATES")>
    Public Sub AUserOutsideTecSeesTodaysUnattendedUsosOfTheirGroupOnly(ByVal usuario As String, ByVal actividad As String)
        Ui.Run(Sub()
                   Db.Limpiar()
                   ' Three usos are today with attendance 0, one for each activity id 29, 12 and
                   ' 40. Three more are the same with attendance 4, and three are yesterday's with
                   ' attendance 0. Each user must see exactly one: today's unattended uso of the
                   ' activity their group covers.
                   Db.Uso(Hoy.AddHours(8), 29, 1, 0, 2010)
                   Db.Uso(Hoy.AddHours(9), 12, 1, 0, 2010)
                   Db.Uso(Hoy.AddHours(10), 40, 1, 0, 2010)
                   Db.Uso(Hoy.AddHours(11), 29, 1, 4, 2010)
                   Db.Uso(Hoy.AddHours(12), 12, 1, 4, 2010)
                   Db.Uso(Hoy.AddHours(13), 40, 1, 4, 2010)
                   Db.Uso(Hoy.AddDays(-1).AddHours(8), 29, 1, 0, 2010)
                   Db.Uso(Hoy.AddDays(-1).AddHours(9), 12, 1, 0, 2010)
                   Db.Uso(Hoy.AddDays(-1).AddHours(10), 40, 1, 0, 2010)
                   Ui.Sesion(usuario, Sub(main, m)
                                          Dim filas As List(Of String) = Ui.Filas(main)
                                          Assert.Single(filas)
                                          Assert.Contains(" " & actividad & " 0 ANA", filas(0))
                                          ' Unlike for TECNICO, the create button and the centre
                                          ' combo are disabled and the area report button is
                                          ' hidden.
                                          Assert.False(Ui.Control(main, "crearButton").Enabled)
                                          Assert.False(Ui.Control(main, "centroComboBox").Enabled)
                                          Assert.False(Ui.Control(main, "usosAreaButton").Visible)
                                      End Sub)
               End Sub)
    End Sub

    ''' <summary>TEC with SALA gets both lists; a group outside the four (5) gets none.</summary>
    <Theory>
    <InlineData(2, 2)>
    <InlineData(5, 0)>
    Public Sub AUserGetsTheListOfEachOfTheirGroups(ByVal grupo As Integer, ByVal filas As Integer)
        Ui.Run(Sub()
                   Db.Limpiar()
                   ' Removing user 90 first means the inserts cannot collide with rows left by a
                   ' run that ended before its Finally.
                   Db.Ejecutar("DELETE FROM GRUPOUSOS WHERE CODUSUARIO = 90")
                   Db.Ejecutar("DELETE FROM USUARIOS WHERE CODUSUARIO = 90")
                   Db.Ejecutar("INSERT INTO USUARIOS VALUES (90, 'MIXTO', 'usos', 0)")
                   ' Group 1 is added only in the group-2 case; with group 5 the user has that
                   ' single group, and the case expects no rows.
                   If grupo <> 5 Then Db.Ejecutar("INSERT INTO GRUPOUSOS VALUES (90, 1)")
                   ' Db.Ejecutar binds its values in order, so :g takes grupo.
                   Db.Ejecutar("INSERT INTO GRUPOUSOS VALUES (90, :g)", grupo)
                   ' One unattended uso and one with attendance 6, both today; the group-2 case
                   ' expects both rows.
                   Db.Uso(Hoy.AddHours(8), 29, 1, 0, 2010)
                   Db.Uso(Hoy.AddHours(9), 12, 1, 6, 2010)
                   Try
                       Dim m As Modales = Ui.Sesion("MIXTO", Sub(main, mm) Assert.Equal(filas, Ui.Filas(main).Count))
                       ' Every message box of the session must read Polideportivo Norte;
                       ' Assert.All also passes when none was shown.
                       Assert.All(m.Mensajes, Sub(t) Assert.Equal("Polideportivo Norte", t))
                   Finally
                       Db.Ejecutar("DELETE FROM GRUPOUSOS WHERE CODUSUARIO = 90")
                       Db.Ejecutar("DELETE FROM USUARIOS WHERE CODUSUARIO = 90")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub CrearInsertsTheUsoAndAppendsItToTheGrid()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Ui.Sesion("TECNICO", Sub(main, m)
                                            ' The uso's date comes from the first picker and its
                                            ' time from the second. Here that is today at 03:00
                                            ' and three days back at 11:15, so the stored FECHA is
                                            ' today at 11:15.
                                            CType(Ui.Control(main, "dateTimePicker1"), DateTimePicker).Value = Hoy.AddHours(3)
                                            CType(Ui.Control(main, "dateTimePicker2"), DateTimePicker).Value = Hoy.AddDays(-3).AddHours(11.25)
                                            CType(Ui.Control(main, "actividadComboBox"), ComboBox).SelectedValue = 40
                                            CType(Ui.Control(main, "monitorComboBox"), ComboBox).SelectedValue = 2010
                                            ' The refresh timer's tick is raised directly through
                                            ' its protected OnTick rather than waited for.
                                            Ui.Evento(main.refrescoTimer, "OnTick", EventArgs.Empty)
                                            Ui.Control(main, "asistenciaNumericTextBox").Text = "12"
                                            CType(Ui.Control(main, "crearButton"), Button).PerformClick()
                                            ' The new uso appears as the grid's last row.
                                            Assert.Equal(Dia(Hoy) & " 11:15:00 PILATES 12 ANA", Ui.Filas(main).Last())
                                            ' The same uso again: the insert fails, the error is shown and nothing is added.
                                            Dim mensajes As Integer = m.Mensajes.Count
                                            CType(Ui.Control(main, "crearButton"), Button).PerformClick()
                                            ' Exactly one more message box, the error, was
                                            ' recorded.
                                            Assert.Equal(mensajes + 1, m.Mensajes.Count)
                                            Assert.Single(Ui.Filas(main))
                                        End Sub)
                   Dim t As DataTable = Db.Tabla("SELECT FECHA, IDACTIV, CODINSTALACION, ASISTENCIA, IDMONITOR, CODUSUARIO, FECHAINTRO FROM USOS")
                   Assert.Equal(1, t.Rows.Count)
                   Dim r As DataRow = t.Rows(0)
                   Assert.Equal(Hoy.AddHours(11.25), CDate(r("FECHA")))
                   ' The form sent activity 40, centre 1 from gnINSTALACION as Limpiar left it,
                   ' attendance 12, monitor 2010 and CODUSUARIO 1 for the logged-in user.
                   Assert.Equal({40, 1, 12, 2010, 1}, {CInt(r("IDACTIV")), CInt(r("CODINSTALACION")), CInt(r("ASISTENCIA")), CInt(r("IDMONITOR")), CInt(r("CODUSUARIO"))})
                   ' FECHAINTRO must be the moment of the insert, allowing two minutes before and
                   ' one after the check.
                   Assert.InRange(CDate(r("FECHAINTRO")), Date.Now.AddMinutes(-2), Date.Now.AddMinutes(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub CrearWithNoAttendanceSaysSoAndInsertsNothing()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Dim m As Modales = Ui.Sesion("TECNICO", Sub(main, mm)
                                                               ' An empty attendance is refused before any insert,
                                                               ' so the message shows and USOS stays empty.
                                                               Ui.Control(main, "asistenciaNumericTextBox").Text = ""
                                                               CType(Ui.Control(main, "crearButton"), Button).PerformClick()
                                                           End Sub)
                   Assert.Contains("Introduzca el número de Asistencias.", m.Mensajes)
                   Assert.Equal(0, CInt(Db.Valor("SELECT COUNT(*) FROM USOS")))
               End Sub)
    End Sub

    <Theory>
    <InlineData("5"c, False)>
    <InlineData("a"c, True)>
    Public Sub TheAttendanceBoxTakesDigitsOnly(ByVal tecla As Char, ByVal rechazada As Boolean)
        ' No Ui.Run is needed, since no window, default instance or database is involved.
        Dim caja As New NumericTextBox()
        Dim e As New KeyPressEventArgs(tecla)
        Ui.Evento(caja, "OnKeyPress", e)
        ' Handled true means the box swallowed the key, so a digit passes and a letter is
        ' rejected.
        Assert.Equal(rechazada, e.Handled)
    End Sub

    <Fact>
    Public Sub EditarOpensFilledFromTheRowAndAceptarUpdatesIt()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Db.Uso(Hoy.AddHours(8), 29, 1, 10, 2010)
                   Ui.Sesion("TECNICO", Sub(main, m)
                                            ' The action must be registered before the click,
                                            ' because Modales hands a modal window only to an
                                            ' action already set for its type when its timer
                                            ' ticks.
                                            m.Al(Of Editar)(Sub(ed)
                                                                Assert.Equal("SALA", Ui.Control(ed, "actividadComboBox").Text)
                                                                Assert.Equal("ANA", Ui.Control(ed, "monitorComboBox").Text)
                                                                Assert.Equal("10", Ui.Control(ed, "asistenciaNumericTextBox").Text)
                                                                ' The stored moment is split across two pickers; the
                                                                ' date of one plus the time of day of the other must
                                                                ' give today at 08:00.
                                                                Assert.Equal(Hoy.AddHours(8), CType(Ui.Control(ed, "fechaDateTimePicker"), DateTimePicker).Value.Date.Add(CType(Ui.Control(ed, "horaDateTimePicker"), DateTimePicker).Value.TimeOfDay))
                                                                Assert.True(Ui.Control(ed, "fechaDateTimePicker").Enabled)
                                                                Ui.Control(ed, "asistenciaNumericTextBox").Text = "25"
                                                                ' Monitor value 0 is what the grid then shows as Sin
                                                                ' monitor and the table stores as 0.
                                                                CType(Ui.Control(ed, "monitorComboBox"), ComboBox).SelectedValue = 0
                                                                CType(Ui.Control(ed, "aceptarButton"), Button).PerformClick()
                                                            End Sub)
                                            Dim grid As DataGridView = CType(Ui.Control(main, "tablaDataGridView"), DataGridView)
                                            ' Editar works on the selected row, so row 0 is
                                            ' selected before the click.
                                            grid.Rows(0).Selected = True
                                            CType(Ui.Control(main, "editarButton"), Button).PerformClick()
                                            Assert.Equal({Dia(Hoy) & " 8:00:00 SALA 25 Sin monitor"}, Ui.Filas(main))
                                        End Sub)
                   ' The Oracle || operator joins both numbers as text, giving 25 0 for the edited
                   ' row.
                   Assert.Equal("25 0", Db.Tabla("SELECT ASISTENCIA || ' ' || IDMONITOR FROM USOS").Rows(0)(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub ADoubleClickOpensEditarAndCancelarChangesNothing()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Db.Uso(Hoy.AddHours(8), 29, 1, 10, 2010)
                   Ui.Sesion("TECNICO", Sub(main, m)
                                            ' Without this flag the test would also pass if the
                                            ' double click opened nothing.
                                            Dim abierto As Boolean = False
                                            m.Al(Of Editar)(Sub(ed)
                                                                abierto = True
                                                                Ui.Control(ed, "asistenciaNumericTextBox").Text = "99"
                                                                CType(Ui.Control(ed, "cancelarButton"), Button).PerformClick()
                                                            End Sub)
                                            Dim grid As DataGridView = CType(Ui.Control(main, "tablaDataGridView"), DataGridView)
                                            grid.Rows(0).Selected = True
                                            ' The cell double-clicked is column 2 of row 0, the
                                            ' row selected just before.
                                            Ui.Evento(grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, 0))
                                            Assert.True(abierto)
                                        End Sub)
                   ' Cancelar keeps the seeded 10, not the 99 typed.
                   Assert.Equal(10, CInt(Db.Valor("SELECT ASISTENCIA FROM USOS")))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditarWithNoAttendanceSaysSoAndAUserOutsideTecCannotChangeDateAndTime()
        Ui.Run(Sub()
                   Db.Limpiar()
                   Db.Uso(Hoy.AddHours(8), 29, 1, 0, 2010)
                   Dim msgs As Modales = Ui.Sesion("SALA", Sub(main, m)
                                                               m.Al(Of Editar)(Sub(ed)
                                                                                   ' For SALA both pickers are disabled, whereas for
                                                                                   ' TECNICO the date picker is enabled.
                                                                                   Assert.False(Ui.Control(ed, "fechaDateTimePicker").Enabled)
                                                                                   Assert.False(Ui.Control(ed, "horaDateTimePicker").Enabled)
                                                                                   Ui.Control(ed, "asistenciaNumericTextBox").Text = ""
                                                                                   ' Counting sessions before and after the refused
                                                                                   ' Aceptar checks that it leaves no extra database
                                                                                   ' session open.
                                                                                   Dim abiertas As Integer = Db.Abiertas()
                                                                                   CType(Ui.Control(ed, "aceptarButton"), Button).PerformClick()
                                                                                   Assert.Equal(abiertas, Db.Abiertas())
                                                                                   ' The action closes Editar itself, so the modal call
                                                                                   ' behind editarButton's click returns.
                                                                                   ed.Close()
                                                                               End Sub)
                                                               Dim grid As DataGridView = CType(Ui.Control(main, "tablaDataGridView"), DataGridView)
                                                               grid.Rows(0).Selected = True
                                                               CType(Ui.Control(main, "editarButton"), Button).PerformClick()
                                                           End Sub)
                   ' The refusal text of Editar differs from Crear's, so each test checks its own.
                   Assert.Contains("Introduzca un numero en Asistencia.", msgs.Mensajes)
                   Assert.Equal(0, CInt(Db.Valor("SELECT ASISTENCIA FROM USOS")))
               End Sub)
    End Sub
End Class
