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
                                   End Try
                               End Sub)
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()
        If Not hilo.Join(180000) Then Throw New TimeoutException("The UI thread did not end.")
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
    End Sub

    ''' <summary>The text a control of a form shows, found by its name.</summary>
    Public Function Control(ByVal f As Form, ByVal nombre As String) As Control
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ''' <summary>Raises a key press on a control, as the keyboard does.</summary>
    Public Sub Tecla(ByVal c As Control, ByVal k As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyPressEventArgs(k)})
    End Sub
End Module

''' <summary>
''' While alive, closes every message box that opens on this thread, keeping its text in Mensajes,
''' and hands every other modal window to the given action, which reads it and closes it.
''' </summary>
Public Class Modales
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly reloj As New System.Windows.Forms.Timer()
    Private ReadOnly accion As Action(Of Form)
    Private ReadOnly vistos As New HashSet(Of Form)

    Public Sub New(Optional ByVal accion As Action(Of Form) = Nothing)
        Me.accion = accion
        reloj.Interval = 100
        AddHandler reloj.Tick, AddressOf Tick
        reloj.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            ElseIf accion IsNot Nothing AndAlso vistos.Add(f) Then
                accion(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        reloj.Dispose()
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

    Public Sub Ejecutar(ByVal sql As String)
        Dim cn As New OracleConnection(Accesos.oradb)
        cn.Open()
        Try
            Dim c As New OracleCommand(sql, cn)
            c.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub
End Module
