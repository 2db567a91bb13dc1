' Stand-in for the horarios web service (WebService1.asmx), which can't be had here: a small
' HttpListener server on loopback that answers SOAP 1.1 for the 13 operations of the program's
' client (src/WebService/WebService1.vb), on the same database through the Oracle stand-in, with
' bound parameters. A call whose Password is not the one given at start gets a SOAP fault.
' Start: mono WebServiceUsos.exe <password> [port]; the database user comes from USOS_WS_DB
' ("User Id=...;Password=...;"), the database server from USOS_DB_SERVER as for the program.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Module Servicio
    Private Const Tempuri As String = "http://tempuri.org/"
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private clave As String
    Private conexion As String

    Sub Main(ByVal args() As String)
        clave = args(0)
        Dim puerto As String = If(args.Length > 1, args(1), "8099")
        conexion = Environment.GetEnvironmentVariable("USOS_WS_DB")
        Dim oyente As New HttpListener()
        oyente.Prefixes.Add("http://127.0.0.1:" & puerto & "/WebServiceUsos/")
        oyente.Start()
        Console.WriteLine("WebServiceUsos on http://127.0.0.1:" & puerto & "/WebServiceUsos/WebService1.asmx")
        While True
            Dim ctx As HttpListenerContext = oyente.GetContext()
            Try
                Atender(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
        End While
    End Sub

    Private Sub Atender(ByVal ctx As HttpListenerContext)
        Dim peticion As New XmlDocument()
        ' ASMX answers GET requests for its help page and WSDL. Here, a request with no XML body
        ' makes Load throw before the Try, and only Main's Catch logs it.
        peticion.Load(ctx.Request.InputStream)
        Dim body As XmlNode = peticion.GetElementsByTagName("Body", SoapNs)(0)
        ' The operation is taken from the first element inside the SOAP Body, and the SOAPAction
        ' header is never read. An ASMX service routes SOAP 1.1 calls by that header by default.
        Dim op As XmlElement = Nothing
        For Each n As XmlNode In body.ChildNodes
            If TypeOf n Is XmlElement Then op = CType(n, XmlElement) : Exit For
        Next
        Dim p As New Dictionary(Of String, String)
        For Each n As XmlNode In op.ChildNodes
            If TypeOf n Is XmlElement Then p(n.LocalName) = n.InnerText
        Next
        Dim respuesta As String
        Try
            If Not p.ContainsKey("Password") OrElse p("Password") <> clave Then Throw New UnauthorizedAccessException("Password incorrecta")
            respuesta = Sobre("<" & op.LocalName & "Response xmlns=""" & Tempuri & """>" & Resultado(op.LocalName, Operar(op.LocalName, p)) & "</" & op.LocalName & "Response>")
            ctx.Response.StatusCode = 200
        Catch ex As Exception
            ' The faultstring holds only the exception's message. ASMX puts "Server was unable to
            ' process request. --->" and the exception type before the message.
            respuesta = Sobre("<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Global.System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>")
            ctx.Response.StatusCode = 500
        End Try
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(respuesta)
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Sobre(ByVal cuerpo As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """ " &
               "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" &
               cuerpo & "</soap:Body></soap:Envelope>"
    End Function

    ' <OpResult> with the operation's answer: a DataTable as XmlSerializer writes it, or text.
    Private Function Resultado(ByVal op As String, ByVal valor As Object) As String
        If valor Is Nothing Then Return ""
        If TypeOf valor Is DataTable Then
            Dim sw As New StringWriter()
            Using w As XmlWriter = XmlWriter.Create(sw, New XmlWriterSettings() With {.OmitXmlDeclaration = True})
                Dim s As New XmlSerializer(GetType(DataTable), New XmlRootAttribute(op & "Result") With {.Namespace = Tempuri})
                s.Serialize(w, valor)
            End Using
            Return sw.ToString()
        End If
        Return "<" & op & "Result>" & Global.System.Security.SecurityElement.Escape(CStr(valor)) & "</" & op & "Result>"
    End Function

    Private Function Entero(ByVal p As Dictionary(Of String, String), ByVal nombre As String) As Long
        Return Long.Parse(p(nombre))
    End Function

    ' Fecha as the program writes it: dd-MM-yyyy HH:mm:ss.
    Private Function Fecha(ByVal p As Dictionary(Of String, String)) As Date
        Return Date.ParseExact(p("Fecha"), "dd-MM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Const Usos As String = "SELECT fecha,idactiv,codinstalacion,asistencia,idmonitor FROM USOS WHERE Codinstalacion=:c AND "
    Private Const Hoy As String = "TO_CHAR(fecha,'DD/MM/YYYY')=TO_CHAR(SYSDATE,'DD/MM/YYYY') AND asistencia=0 AND "

    Private Function Operar(ByVal op As String, ByVal p As Dictionary(Of String, String)) As Object
        Select Case op
            Case "DevolverCentrosDeportivos"
                Return Tabla(op, "SELECT CODINSTALACION, NOMBRE FROM INSTALACIONES WHERE CODINSTALACION IN (SELECT CODINSTALACION FROM USUARIOSINSTALACIONES WHERE CODUSUARIO=:u) OR CODINSTALACION=:c",
                             "u", Entero(p, "CodUsuario"), "c", Entero(p, "CodInstalacion"))
            Case "DevolverActividades"
                Return Tabla(op, "SELECT Id, Nombre FROM Actividades")
            Case "DevolverMonitores"
                Return Tabla(op, "SELECT Trabajador_id, Alias FROM Horarios.Trabajador WHERE Centro_id = :c AND Activo = 1 " &
                             "UNION SELECT 0, CAST('Sin monitor' AS VARCHAR2(19)) FROM Horarios.Trabajador WHERE Centro_id=1 AND Trabajador_id=2003",
                             "c", Entero(p, "CodInstalacion"))
            Case "DevolverUsuario"
                Return Tabla(op, "SELECT CODUSUARIO, USUARIO, PASSWORD FROM USUARIOS WHERE (CODINSTALACION=:c OR CODINSTALACION=0) AND USUARIO=:u AND PASSWORD=:p",
                             "c", Entero(p, "CodInstalacion"), "u", p("Nombre").ToUpper(), "p", p("Contraseña"))
            Case "DevolverGrupo"
                Return Tabla(op, "SELECT GRUPO FROM GRUPOUSOS WHERE CODUSUARIO=:u ORDER BY GRUPO", "u", Entero(p, "CodUsuario"))
            Case "DevolverTrabajadores"
                Return Tabla(op, "SELECT Trabajador_id, Centro_id, Alias, Activo FROM Horarios.Trabajador WHERE Centro_id = :c", "c", Entero(p, "CodInstalacion"))
            Case "DevolverTabla"
                Return Tabla(op, p("Consulta"))
            Case "DevolverUsos"
                ' The groups' lists as the main window builds them; no activity set is known for
                ' LUDOTECA, so it adds none.
                Dim partes As New List(Of String)
                If p("gnGRUPOTEC") = "true" Then partes.Add(Usos & "TO_CHAR(fecha,'MM/YYYY')=TO_CHAR(SYSDATE,'MM/YYYY')")
                If p("gnGRUPOSALA") = "true" Then partes.Add(Usos & Hoy & "idactiv in (29, 16)")
                If p("gnGRUPOAGUA") = "true" Then partes.Add(Usos & Hoy & "idactiv in (12,13,30)")
                If p("gnGRUPOACTDIR") = "true" Then partes.Add(Usos & Hoy & "idactiv not in (12,13,29,30)")
                If partes.Count = 0 Then partes.Add(Usos & "1=0")
                Return Tabla(op, String.Join(" UNION ", partes) & " ORDER BY Fecha DESC", "c", Entero(p, "CodInstalacion"))
            Case "InsertarNuevaLineaUsos"
                Ejecutar("INSERT INTO USOS (FECHA, IDACTIV, CODINSTALACION, ASISTENCIA, IDMONITOR, CODUSUARIO, FECHAINTRO) VALUES (:f, :a, :c, :n, :m, :u, :i)",
                         "f", Fecha(p), "a", Entero(p, "IdActiv"), "c", Entero(p, "CodInstalacion"), "n", Entero(p, "Asistencia"),
                         "m", Entero(p, "IdMonitor"), "u", Entero(p, "Codusuario"), "i", XmlConvert.ToDateTime(p("FechaIntro"), XmlDateTimeSerializationMode.Local))
                Return Nothing
            Case "InsertarAsistencia"
                Ejecutar("INSERT INTO USOS (FECHA, IDACTIV, CODINSTALACION, ASISTENCIA, IDMONITOR, CODUSUARIO, FECHAINTRO) VALUES (:f, :a, :c, :n, :m, :u, SYSDATE)",
                         "f", Fecha(p), "a", Entero(p, "IdActiv"), "c", Entero(p, "CodInstalacion"), "n", Entero(p, "Asistencia"),
                         "m", Entero(p, "IdMonitor"), "u", Entero(p, "CodUsuario"))
                Return Nothing
            Case "EliminarLineaUsos"
                Ejecutar("DELETE FROM USOS WHERE CODINSTALACION = :c AND IDACTIV = :a AND FECHA = :f",
                         "c", Entero(p, "CodInstalacion"), "a", Entero(p, "IdActiv"), "f", Fecha(p))
                Return Nothing
            Case "ActualizarAsistencia"
                Return Ejecutar("UPDATE USOS SET ASISTENCIA = :n WHERE CODINSTALACION = :c AND IDACTIV = :a AND FECHA = :f",
                                "n", Entero(p, "Asistencia"), "c", Entero(p, "CodInstalacion"), "a", Entero(p, "IdActiv"), "f", Fecha(p)).ToString()
            Case "ObtenerNombreUsuario"
                Dim t As DataTable = Tabla(op, "SELECT USUARIO FROM USUARIOS WHERE CODUSUARIO = :u", "u", Entero(p, "CodUsuario"))
                If t.Rows.Count = 0 Then Return ""
                Return t.Rows(0)(0).ToString()
        End Select
        Throw New NotSupportedException("Operación desconocida: " & op)
    End Function

    ' Builds a command whose :names take the values that follow each name.
    Private Function Comando(ByVal cn As OracleConnection, ByVal sql As String, ByVal valores() As Object) As OracleCommand
        Dim cmd As New OracleCommand(sql, cn)
        cmd.BindByName = True
        For i As Integer = 0 To valores.Length - 1 Step 2
            cmd.Parameters.Add(CStr(valores(i)), valores(i + 1))
        Next
        Return cmd
    End Function

    Private Function Tabla(ByVal nombre As String, ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim cn As New OracleConnection(conexion)
        cn.Open()
        Try
            Dim t As New DataTable(nombre)
            Dim da As New OracleDataAdapter(Comando(cn, sql, valores))
            da.Fill(t)
            Return t
        Finally
            cn.Close()
        End Try
    End Function

    Private Function Ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object) As Integer
        Dim cn As New OracleConnection(conexion)
        cn.Open()
        Try
            Return Comando(cn, sql, valores).ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Function
End Module
