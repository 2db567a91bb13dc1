' Stand-in for ODP.NET, the Oracle client library, which can't be had here. Only the members that
' USOS calls. It hands every call on to MySqlConnector against a MariaDB server that runs in
' sql_mode=ORACLE. The server comes from the environment variable USOS_DB_SERVER (host:port,
' default 127.0.0.1:3306) and the database is SIDECU1; the address written in the connection
' string is never used, only its User Id and Password.
Imports System.Text.RegularExpressions

Namespace Oracle.DataAccess.Client

    ''' <summary>
    ''' OracleDbType is recorded on each parameter, but ToMySql never reads it. Values reach
    ''' MySqlConnector through AddWithValue, which takes the type from the value itself. ODP.NET
    ''' instead binds with the given OracleDbType.
    ''' </summary>
    Public Enum OracleDbType
        Int32
        Varchar2
    End Enum

    Public Class OracleConnection
        Friend Inner As New MySqlConnection()
        Private cadena As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
            AddHandler Inner.StateChange, AddressOf AlAbrir
        End Sub

        Public Property ConnectionString() As String
            Get
                Return cadena
            End Get
            Set(ByVal value As String)
                cadena = value
                Dim servidor As String = Environment.GetEnvironmentVariable("USOS_DB_SERVER")
                If String.IsNullOrEmpty(servidor) Then servidor = "127.0.0.1:3306"
                Dim partes() As String = servidor.Split(":"c)
                Dim b As New MySqlConnectionStringBuilder()
                b.Server = partes(0)
                If partes.Length > 1 Then b.Port = CUInt(partes(1))
                b.Database = "SIDECU1"
                b.UserID = Valor(value, "User Id")
                b.Password = Valor(value, "Password")
                b.CharacterSet = "utf8mb4"
                Inner.ConnectionString = b.ConnectionString
            End Set
        End Property

        Private Shared Function Valor(ByVal cadena As String, ByVal clave As String) As String
            Dim m As Match = Regex.Match(cadena, "(^|;)\s*" & clave & "\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            If m.Success Then Return m.Groups(2).Value.Trim()
            Return ""
        End Function

        ' Every open, also one made by a data adapter, puts the session in Oracle mode.
        Private Sub AlAbrir(ByVal sender As Object, ByVal e As StateChangeEventArgs)
            If e.CurrentState = ConnectionState.Open Then
                Using c As New MySqlCommand("SET SESSION sql_mode=ORACLE", Inner)
                    c.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OracleParameter
        Public ParameterName As String
        Public OracleDbType As OracleDbType
        ''' <summary>
        ''' Direction is stored but never read, so an output or return parameter gets nothing back.
        ''' ODP.NET fills Value for such parameters after execution.
        ''' </summary>
        Public Direction As ParameterDirection = ParameterDirection.Input
        Private valor As Object

        Public Sub New(ByVal parameterName As String, ByVal type As OracleDbType, ByVal obj As Object, ByVal direction As ParameterDirection)
            Me.ParameterName = parameterName
            Me.OracleDbType = type
            Me.Value = obj
            Me.Direction = direction
        End Sub

        Public Property Value() As Object
            Get
                Return valor
            End Get
            Set(ByVal v As Object)
                valor = v
            End Set
        End Property
    End Class

    Public Class OracleParameterCollection
        Friend Lista As New List(Of OracleParameter)

        Public Function Add(ByVal param As OracleParameter) As OracleParameter
            Lista.Add(param)
            Return param
        End Function

        Public Function Add(ByVal name As String, ByVal dbType As OracleDbType) As OracleParameter
            Return Add(New OracleParameter(name, dbType, Nothing, ParameterDirection.Input))
        End Function

        Public Function Add(ByVal name As String, ByVal val As Object) As OracleParameter
            Return Add(New OracleParameter(name, OracleDbType.Varchar2, val, ParameterDirection.Input))
        End Function
    End Class

    Public Class OracleCommand
        Public CommandText As String
        Public Connection As OracleConnection
        ''' <summary>
        ''' CommandType is never read, and the text is always sent as SQL. StoredProcedure therefore
        ''' does not call a procedure as it does in ODP.NET.
        ''' </summary>
        Public CommandType As CommandType = CommandType.Text
        Public BindByName As Boolean = False
        Public ReadOnly Parameters As New OracleParameterCollection()
        Private Shared ReadOnly Palabra As New Regex("\G\w+")
        Private Shared ReadOnly Enlace As New Regex("\G(\w+)@\w+")
        Private Shared ReadOnly Numero As New Regex("\G\d+(?=[A-Za-z_])(?![eE][+-]?\d)(?![fFdD]\b)")

        Public Sub New(ByVal cmdText As String, ByVal conn As OracleConnection)
            CommandText = cmdText
            Connection = conn
        End Sub

        ' Builds the MariaDB command: NVARCHAR2 becomes VARCHAR2, name@LINK becomes name, a number
        ' run into a word is split from it, and each :name placeholder becomes a bound parameter,
        ' by name with BindByName, else by position. Quoted text is left as it is.
        Friend Function ToMySql() As MySqlCommand
            Dim sql As New StringBuilder()
            Dim cmd As New MySqlCommand()
            Dim posicion As Integer = 0
            Dim i As Integer = 0
            Dim texto As String = CommandText
            While i < texto.Length
                Dim c As Char = texto(i)
                If c = "'"c Then
                    Dim fin As Integer = texto.IndexOf("'"c, i + 1)
                    If fin < 0 Then fin = texto.Length - 1
                    sql.Append(texto, i, fin - i + 1)
                    i = fin + 1
                ElseIf c = ":"c AndAlso i + 1 < texto.Length AndAlso (Char.IsLetter(texto(i + 1)) OrElse texto(i + 1) = "_"c) Then
                    Dim m As Match = Palabra.Match(texto, i + 1)
                    Dim nombre As String = m.Value
                    If BindByName Then
                        Dim p As OracleParameter = Parameters.Lista.Find(Function(x) String.Equals(x.ParameterName.TrimStart(":"c), nombre, StringComparison.OrdinalIgnoreCase))
                        ' An unbound name fails here with an InvalidOperationException that
                        ' carries the ORA-01008 text, and the check at 317 does the same. ODP.NET
                        ' raises OracleException, so code that catches OracleException will not
                        ' see these errors.
                        If p Is Nothing Then Throw New InvalidOperationException("ORA-01008: not all variables bound (:" & nombre & ")")
                        If Not cmd.Parameters.Contains("@" & nombre) Then cmd.Parameters.AddWithValue("@" & nombre, Valor(p))
                        sql.Append("@" & nombre)
                    Else
                        If posicion >= Parameters.Lista.Count Then Throw New InvalidOperationException("ORA-01008: not all variables bound (:" & nombre & ")")
                        cmd.Parameters.AddWithValue("@p" & posicion, Valor(Parameters.Lista(posicion)))
                        sql.Append("@p" & posicion)
                        posicion += 1
                    End If
                    i += 1 + nombre.Length
                Else
                    Dim m As Match = Nothing
                    Dim inicio As Boolean = i = 0 OrElse Not (Char.IsLetterOrDigit(texto(i - 1)) OrElse texto(i - 1) = "_"c OrElse texto(i - 1) = "."c)
                    If inicio AndAlso Char.IsDigit(c) Then
                        ' Oracle ends a number at the first letter (29GROUP is 29 GROUP); MariaDB
                        ' would read 29GROUP as a name.
                        m = Numero.Match(texto, i)
                        If m.Success Then
                            sql.Append(m.Value & " ")
                            i += m.Length
                            Continue While
                        End If
                    End If
                    If inicio Then m = Enlace.Match(texto, i)
                    If m IsNot Nothing AndAlso m.Success Then
                        sql.Append(m.Groups(1).Value)
                        i += m.Length
                    Else
                        sql.Append(c)
                        i += 1
                    End If
                End If
            End While
            cmd.CommandText = Regex.Replace(sql.ToString(), "\bNVARCHAR2\b", "VARCHAR2", RegexOptions.IgnoreCase)
            If Connection IsNot Nothing Then cmd.Connection = Connection.Inner
            Return cmd
        End Function

        Private Shared Function Valor(ByVal p As OracleParameter) As Object
            If p.Value Is Nothing Then Return DBNull.Value
            Return p.Value
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ToMySql().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(ToMySql().ExecuteReader())
        End Function
    End Class

    Public Class OracleDataReader
        Private lector As MySqlDataReader

        Friend Sub New(ByVal r As MySqlDataReader)
            lector = r
        End Sub

        Public Function Read() As Boolean
            Return lector.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return lector(name)
            End Get
        End Property
    End Class

    Public Class OracleDataAdapter
        Friend Inner As New MySqlDataAdapter()
        Private comando As OracleCommand

        ' The MariaDB command is built at each Fill, once the parameters are in.
        Public Sub New(ByVal selectCommand As OracleCommand)
            comando = selectCommand
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Inner.SelectCommand = comando.ToMySql()
            Return Inner.Fill(dataTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Inner.SelectCommand = comando.ToMySql()
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner.Update(dataSet, srcTable)
        End Function
    End Class

    ' Gives the adapter the INSERT and UPDATE commands for its single-table SELECT.
    Public Class OracleCommandBuilder
        Private builder As MySqlCommandBuilder

        Public Sub New(ByVal adapter As OracleDataAdapter)
            builder = New MySqlCommandBuilder(adapter.Inner)
        End Sub
    End Class

End Namespace
