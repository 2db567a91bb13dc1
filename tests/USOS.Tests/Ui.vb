Imports System.Reflection
Imports System.Threading
Imports Oracle.DataAccess.Client

''' <summary>
''' Runs a test as the program's UI thread would, and answers the modal windows that it opens.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Runs the body on a new STA thread: the forms' default instances are per thread, so each test
    ''' starts with fresh ones, as a new run of the program does.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        Dim fallo As Exception = Nothing
        Dim hilo As New Thread(Sub()
                                   Try
                                       body()
                                   Catch ex As Exception
                                       fallo = ex
                                   Finally
                                       Cerrar()
                                   End Try
                               End Sub)
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()
        If Not hilo.Join(180000) Then Throw New TimeoutException("The UI thread did not end.")
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
    End Sub

    ''' <summary>
    ''' Disposes this thread's windows, the default instances too, and lets the finalizers run now:
    ''' Mono fails on a window that is first finalized when the process ends.
    ''' </summary>
    Private Sub Cerrar()
        Dim formas As Object = Global.USOS.My.MyProject.Forms
        For Each campo As FieldInfo In formas.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            Dim f As Form = TryCast(campo.GetValue(formas), Form)
            If f Is Nothing Then Continue For
            For Each propia As Form In f.OwnedForms
                propia.Dispose()
            Next
            f.Dispose()
        Next
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>The text a control of a form shows, found by its name.</summary>
    Public Function Control(ByVal f As Form, ByVal nombre As String) As Control
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ''' <summary>
    ''' Logs the user in (password usos) through the login window, and runs the body on the main
    ''' window while it is shown; the main window is closed after it.
    ''' </summary>
    Public Function Sesion(ByVal usuario As String, ByVal cuerpo As Action(Of MainForm, Modales), Optional ByVal m As Modales = Nothing) As Modales
        Dim login As USOSLogIn = Global.USOS.My.MyProject.Forms.USOSLogIn
        login.Show()
        login.userTextBox.Text = usuario
        login.passTextBox.Text = "usos"
        Dim propio As Boolean = m Is Nothing
        If propio Then m = New Modales()
        Dim abierta As Boolean = False
        m.Al(Of MainForm)(Sub(f)
                              abierta = True
                              Try
                                  cuerpo(f, m)
                              Finally
                                  f.Close()
                              End Try
                          End Sub)
        login.acptButton.PerformClick()
        If propio Then m.Dispose()
        Assert.True(abierta, "The main window did not open: " & String.Join(" | ", m.Mensajes))
        Return m
    End Function

    ''' <summary>The visible cells of the main window's grid, a row each.</summary>
    Public Function Filas(ByVal f As Form) As List(Of String)
        Dim grid As DataGridView = CType(Control(f, "tablaDataGridView"), DataGridView)
        Dim lista As New List(Of String)
        For Each r As DataGridViewRow In grid.Rows
            lista.Add(String.Join(" ", Enumerable.Range(0, 5).Select(Function(i) CStr(r.Cells(i).Value))))
        Next
        Return lista
    End Function

    ''' <summary>Raises a protected event method of a control, as Windows does.</summary>
    Public Sub Evento(ByVal c As Object, ByVal metodo As String, ByVal args As EventArgs)
        c.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {args})
    End Sub

    ''' <summary>Raises a key press on a control, as the keyboard does.</summary>
    Public Sub Tecla(ByVal c As Control, ByVal k As Char)
        Evento(c, "OnKeyPress", New KeyPressEventArgs(k))
    End Sub
End Module

''' <summary>
''' While alive, closes every message box that opens on this thread, keeping its text in Mensajes,
''' and hands every other modal window to the action given for its type, which reads it and
''' closes it. An exception in an action is kept and thrown again by Dispose.
''' </summary>
Public Class Modales
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly reloj As New System.Windows.Forms.Timer()
    Private ReadOnly acciones As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly vistos As New HashSet(Of Form)
    Private fallo As Exception

    Public Sub New()
        reloj.Interval = 100
        AddHandler reloj.Tick, AddressOf Tick
        reloj.Start()
    End Sub

    Public Sub Al(Of T As Form)(ByVal accion As Action(Of T))
        acciones(GetType(T)) = Sub(f) accion(CType(f, T))
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                vistos.Add(f)
                f.Close()
            ElseIf acciones.ContainsKey(f.GetType()) AndAlso vistos.Add(f) Then
                ' A timer does not tick again while its Tick runs, so the windows that the action
                ' opens are answered by another one.
                Dim anidado As New System.Windows.Forms.Timer()
                anidado.Interval = 100
                AddHandler anidado.Tick, AddressOf Tick
                anidado.Start()
                Try
                    acciones(f.GetType())(f)
                Catch ex As Exception
                    If fallo Is Nothing Then fallo = ex
                    f.Close()
                Finally
                    anidado.Dispose()
                End Try
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        reloj.Dispose()
        For Each f As Form In vistos
            f.Dispose()
        Next
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
    End Sub
End Class

''' <summary>Reads and writes the test data through the program's own connection string.</summary>
Public Module Db
    Public Function Tabla(ByVal sql As String) As DataTable
        Dim cn As New OracleConnection(Accesos.oradb)
        cn.Open()
        Try
            Dim t As New DataTable()
            Dim da As New OracleDataAdapter(New OracleCommand(sql, cn))
            da.Fill(t)
            Return t
        Finally
            cn.Close()
        End Try
    End Function

    Public Function Valor(ByVal sql As String) As Object
        Dim t As DataTable = Tabla(sql)
        If t.Rows.Count = 0 Then Return Nothing
        Return t.Rows(0)(0)
    End Function

    ''' <summary>Runs a statement; its :placeholders take the values in order.</summary>
    Public Sub Ejecutar(ByVal sql As String, ByVal ParamArray valores() As Object)
        Dim cn As New OracleConnection(Accesos.oradb)
        cn.Open()
        Try
            Dim c As New OracleCommand(sql, cn)
            For i As Integer = 0 To valores.Length - 1
                c.Parameters.Add("p" & i, valores(i))
            Next
            c.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The database sessions of the program's user that are open: the closed ones wait in the pool,
    ''' which is emptied first. The count takes in this query's own session.
    ''' </summary>
    Public Function Abiertas() As Integer
        MySqlConnector.MySqlConnection.ClearAllPools()
        Thread.Sleep(300)
        Return CInt(Valor("SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE USER = SUBSTRING_INDEX(USER(), '@', 1)"))
    End Function

    ''' <summary>Empties the tables that the tests fill; the seed stays.</summary>
    Public Sub Limpiar()
        Ejecutar("DELETE FROM USOS")
        Ejecutar("DELETE FROM LISUSOSACT")
        Ejecutar("DELETE FROM LIST_ETIQUETAS")
        Accesos.gnINSTALACION = 1
    End Sub

    Public Sub Uso(ByVal fecha As Date, ByVal idactiv As Integer, ByVal centro As Integer, ByVal asistencia As Integer, ByVal monitor As Integer)
        Ejecutar("INSERT INTO USOS (FECHA, IDACTIV, CODINSTALACION, ASISTENCIA, IDMONITOR, CODUSUARIO, FECHAINTRO) VALUES (:f, :a, :c, :n, :m, 1, SYSDATE)", fecha, idactiv, centro, asistencia, monitor)
    End Sub
End Module
