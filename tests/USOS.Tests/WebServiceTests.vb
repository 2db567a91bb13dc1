Imports System.Threading

''' <summary>The horarios web service client, against the stand-in server on loopback.</summary>
Public Class WebServiceTests

    ''' <summary>
    ''' Password passed to every service call, read from USOS_WS_PASSWORD when set and otherwise the
    ''' literal fallback.
    ''' </summary>
    Private Shared ReadOnly Clave As String = If(Environment.GetEnvironmentVariable("USOS_WS_PASSWORD"), "horarios")

    ''' <summary>
    ''' Builds a new client on each call, aimed at loopback on USOS_WS_PORT (8099 when unset), so
    ''' tests share no client state or handlers.
    ''' </summary>
    Private Shared Function Cliente() As Global.USOS.WebService.WebService1
        Dim ws As New Global.USOS.WebService.WebService1()
        ws.Url = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("USOS_WS_PORT"), "8099") & "/WebServiceUsos/WebService1.asmx"
        Return ws
    End Function

    <Fact>
    Public Sub DevolverActividadesReturnsTheDatabaseRows()
        Dim t As DataTable = Cliente().DevolverActividades(Clave)
        Dim esperadas As DataTable = Db.Tabla("SELECT Id, Nombre FROM Actividades")
        ' The sequences are compared element by element as "Id Nombre" strings, so row order
        ' matters as well as content.
        Assert.Equal(esperadas.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)),
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Id") & " " & r("Nombre")))
    End Sub

    <Fact>
    Public Sub ALineInsertedIsListedUpdatedAndRemoved()
        ' Runs before the insert because the later asserts expect exactly one USOS row, then none.
        Db.Limpiar()
        Dim ws As Global.USOS.WebService.WebService1 = Cliente()
        Dim fecha As String = Date.Today.AddHours(7.5).ToString("dd-MM-yyyy HH:mm:ss")
        ws.InsertarNuevaLineaUsos(fecha, 29, 1, 0, 2010, 1, Date.Now, Clave)
        Dim usos As DataTable = ws.DevolverUsos(False, True, False, False, False, 1, Clave)
        Assert.Equal(1, usos.Rows.Count)
        Assert.Equal(Date.Today.AddHours(7.5), CDate(usos.Rows(0)("FECHA")))
        ' Success comes back as the string "1", and ASISTENCIA is then read straight from the
        ' database.
        Assert.Equal("1", ws.ActualizarAsistencia(1, fecha, 29, Clave, 14))
        Assert.Equal(14, CInt(Db.Valor("SELECT ASISTENCIA FROM USOS")))
        ws.EliminarLineaUsos(1, 29, fecha, Clave)
        Assert.Equal(0, CInt(Db.Valor("SELECT COUNT(*) FROM USOS")))
    End Sub

    <Fact>
    Public Sub AnAsyncCallRaisesItsCompletedEventWithTheResult()
        Dim ws As Global.USOS.WebService.WebService1 = Cliente()
        Dim nombre As String = Nothing
        Dim hecho As New ManualResetEvent(False)
        ' Attached before the async call so completion isn't missed; it stores the result and
        ' signals the event.
        AddHandler ws.ObtenerNombreUsuarioCompleted, Sub(s, e)
                                                         nombre = e.Result
                                                         hecho.Set()
                                                     End Sub
        ws.ObtenerNombreUsuarioAsync(1, Clave)
        ' WaitOne returns False after 30 seconds, failing the test rather than hanging.
        Assert.True(hecho.WaitOne(30000))
        Assert.Equal("TECNICO", nombre)
    End Sub

    <Fact>
    Public Sub NombreInstalacionNamesACentre()
        Assert.Equal("Piscina Sur", Accesos.Nombre_Instalacion(2))
    End Sub
End Class
