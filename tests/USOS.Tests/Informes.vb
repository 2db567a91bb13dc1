Imports System.Text.RegularExpressions

''' <summary>What a report run showed and staged.</summary>
Public Class Informe
    ''' <summary>What the viewer showed; Nothing if no viewer opened.</summary>
    Public Contenido As String
    ''' <summary>
    ''' The rows staged under the viewer's session, sorted: "NOMBRE MES ASISTENCIA [AÑO]" of
    ''' LISUSOSACT and "CODINSTALACION ALIAS CODIGO NOMBRE APELLIDOS" of LIST_ETIQUETAS.
    ''' </summary>
    Public Filas As New List(Of String)
    Public Mensajes As List(Of String)

    ''' <summary>
    ''' Runs what opens a report on this thread. While the viewer is open, reads what it shows and
    ''' the rows staged under its pCodSesion, which must be all the staged rows; once it is closed,
    ''' no staged row may be left.
    ''' </summary>
    Public Shared Function Ver(ByVal abrir As Action(Of Modales)) As Informe
        Dim inf As New Informe()
        Using m As New Modales()
            m.Al(Of listados)(Sub(l)
                                  inf.Contenido = l.rptViewer.Contents
                                  inf.Filas = Staged(Regex.Match(inf.Contenido, "(pCodSesion = |CODSESION} = )(\d+)").Groups(2).Value)
                                  l.Close()
                              End Sub)
            inf.Mensajes = m.Mensajes
            abrir(m)
        End Using
        Assert.Equal(0, CInt(Db.Valor("SELECT COUNT(*) FROM LISUSOSACT")))
        Assert.Equal(0, CInt(Db.Valor("SELECT COUNT(*) FROM LIST_ETIQUETAS")))
        Return inf
    End Function

    ''' <summary>Runs a report from the main window of a TEC user, as Ver does.</summary>
    Public Shared Function Correr(ByVal abrir As Action(Of MainForm, Modales)) As Informe
        Return Ver(Sub(m) Ui.Sesion("TECNICO", abrir, m))
    End Function

    Private Shared Function Staged(ByVal sesion As String) As List(Of String)
        Dim lista As New List(Of String)
        Dim todas As DataTable = Db.Tabla("SELECT CODSESION, NOMBRE || ' ' || MES || ' ' || ASISTENCIA || NVL2(AÑO, ' ' || AÑO, '') FROM LISUSOSACT " &
                                          "UNION ALL SELECT CODSESION, CODINSTALACION || ' ' || ALIAS || ' ' || CODIGO || ' ' || NOMBRE || ' ' || APELLIDOS FROM LIST_ETIQUETAS")
        For Each r As DataRow In todas.Rows
            Assert.Equal(sesion, r(0).ToString())
            lista.Add(CStr(r(1)))
        Next
        lista.Sort(StringComparer.Ordinal)
        Return lista
    End Function

    Public Shared Function Ordenadas(ByVal ParamArray filas() As String) As List(Of String)
        Dim lista As New List(Of String)(filas)
        lista.Sort(StringComparer.Ordinal)
        Return lista
    End Function
End Class
