' A caller of the horarios web service client: points WebService1.Url at the service (by default
' the stand-in that stubs/start runs on loopback), lists the activities, names a user through it,
' and prints the name of a centre with Accesos.Nombre_Instalacion.
' Usage: mono Horarios.exe [url] [password]
Module Ejemplo
    Sub Main(ByVal args() As String)
        Dim ws As New USOS.WebService.WebService1()
        ws.Url = If(args.Length > 0, args(0), "http://127.0.0.1:8099/WebServiceUsos/WebService1.asmx")
        Dim clave As String = If(args.Length > 1, args(1), "horarios")
        For Each r As DataRow In ws.DevolverActividades(clave).Rows
            Console.WriteLine("Actividad " & r("Id").ToString() & ": " & r("Nombre").ToString())
        Next
        Console.WriteLine("Usuario 1: " & ws.ObtenerNombreUsuario(1, clave))
        Console.WriteLine("Centro 1: " & USOS.Accesos.Nombre_Instalacion(1))
    End Sub
End Module
