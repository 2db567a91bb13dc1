Imports System.Windows.Forms
Imports System.Data
Imports Oracle.DataAccess.Client

Public Class USOSLogIn

    ''' <summary>
    ''' Filled by consultarUsuario from the first matching row, and read by ComprobarGrupo
    ''' afterwards, so the user query must run before the group check.
    ''' </summary>
    Public gnCODUSUARIO As Integer
    ''' <summary>
    ''' Set by ComprobarGrupo: each flag is true when one of the user's first four GRUPO rows equals
    ''' "1", "2", "3" or "4" respectively.
    ''' </summary>
    Public gnGRUPOTEC As Boolean
    Public gnGRUPOSALA As Boolean
    Public gnGRUPOAGUA As Boolean
    Public gnGRUPOACTDIR As Boolean

    ''' <summary>
    ''' Runs login in order: check the name box, match the user and password, load the group flags,
    ''' then hide this form and show MainForm.
    ''' </summary>
    Private Sub acceptButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles acptButton.Click
        Dim frmMain As MainForm

        ' The boxes stay disabled while the queries run and are re-enabled on every path that
        ' returns here.
        userTextBox.Enabled = False
        passTextBox.Enabled = False

        textLabel.Text = Nothing

        ' Comprobar campos no vacios
        If userTextBox.Text = Nothing Then
            ' Reached when the user box is empty, because VB compares an empty string as equal to
            ' Nothing.
            textLabel.Text = "Nombre y contraseña necesarios"
        Else
            textLabel.Text = "Cargando"

            ' Comprobar usuario y password 
            If consultarUsuario(userTextBox.Text, passTextBox.Text).Rows.Count > 0 Then
                ' Comprobar grupos
                If Not ComprobarGrupo() Then
                    textLabel.Text = "Usuario sin permisos"

                    userTextBox.Enabled = True
                    passTextBox.Enabled = True

                    Exit Sub
                End If

                ' Se abre el formulario principal si la cuenta es correcta
                frmMain = MainForm
                ' ShowDialog blocks until MainForm closes; the login form stays hidden meanwhile
                ' and is closed right after.
                Me.Visible = False
                frmMain.ShowDialog()

                ' Cerrar formulario
                Me.Close()
            Else
                ' Error de log
                textLabel.Text = "Nombre o contraseña incorrecto"
            End If
        End If

        userTextBox.Enabled = True
        passTextBox.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens a new connection from Accesos.oradb for each call and fills one table from the query
    ''' text as given.
    ''' </summary>
    Function ConsultaSQL(ByRef consulta As String) As DataTable
        On Error GoTo L0
        Dim grid As New DataTable
        Dim cnn As New OracleConnection(Accesos.oradb)
        cnn.Open()
        Dim cmd As New OracleCommand(consulta, cnn)
        Dim Ta As New OracleDataAdapter(cmd)
        Ta.Fill(grid)
        cnn.Close()
        Return grid
        Exit Function
' Errors go to MainForm.controlErrores, and execution breaks here only when a debugger is
' attached.
L0:     MainForm.controlErrores(Err)
        cnn.Close()
        If Debugger.IsAttached Then Stop
        ' After an error the caller gets an empty table: no rows found.
        Return New DataTable
    End Function

    ''' <summary>
    ''' Same flow as ConsultaSQL, but values travel as Oracle parameters instead of being joined
    ''' into the text.
    ''' </summary>
    Private Function ConsultaSQLParametros(ByVal consulta As String, ByVal ParamArray parametros() As OracleParameter) As DataTable
        On Error GoTo L0
        Dim grid As New DataTable
        Dim cnn As New OracleConnection(Accesos.oradb)
        cnn.Open()
        Dim cmd As New OracleCommand(consulta, cnn)
        ' With BindByName, ODP.NET matches each parameter to :usuario or :password by name rather
        ' than by its order in the array.
        cmd.BindByName = True
        For Each parametro As OracleParameter In parametros
            cmd.Parameters.Add(parametro)
        Next
        Dim Ta As New OracleDataAdapter(cmd)
        Ta.Fill(grid)
        cnn.Close()
        Return grid
        Exit Function
L0:     MainForm.controlErrores(Err)
        cnn.Close()
        If Debugger.IsAttached Then Stop
        ' After an error the caller gets an empty table: no rows found.
        Return New DataTable
    End Function

    ''' <summary>
    ''' Reads the user's groups sorted by GRUPO and inspects at most the first four rows, from last
    ''' to first.
    ''' </summary>
    Private Function ComprobarGrupo() As Boolean
        Dim sSQL As String
        Dim rs As DataTable

        sSQL = "SELECT GRUPO FROM GRUPOUSOS WHERE CODUSUARIO=" & gnCODUSUARIO & " ORDER BY GRUPO"
        rs = ConsultaSQL(sSQL)

        ' This block assigns without Or, so it replaces any earlier values; the later blocks Or
        ' each row into what the fields already hold.
        If rs.Rows.Count = 4 Then
            gnGRUPOTEC = rs.Rows(3).Item(0).ToString = "1"
            gnGRUPOSALA = rs.Rows(3).Item(0).ToString = "2"
            gnGRUPOAGUA = rs.Rows(3).Item(0).ToString = "3"
            gnGRUPOACTDIR = rs.Rows(3).Item(0).ToString = "4"
        End If
        If rs.Rows.Count >= 3 Then
            gnGRUPOTEC = rs.Rows(2).Item(0).ToString = "1" Or gnGRUPOTEC
            gnGRUPOSALA = rs.Rows(2).Item(0).ToString = "2" Or gnGRUPOSALA
            gnGRUPOAGUA = rs.Rows(2).Item(0).ToString = "3" Or gnGRUPOAGUA
            gnGRUPOACTDIR = rs.Rows(2).Item(0).ToString = "4" Or gnGRUPOACTDIR
        End If
        ' For rows "1" and "3" there are two rows: row 1 sets gnGRUPOAGUA, and row 0 then sets
        ' gnGRUPOTEC.
        If rs.Rows.Count >= 2 Then
            gnGRUPOTEC = rs.Rows(1).Item(0).ToString = "1" Or gnGRUPOTEC
            gnGRUPOSALA = rs.Rows(1).Item(0).ToString = "2" Or gnGRUPOSALA
            gnGRUPOAGUA = rs.Rows(1).Item(0).ToString = "3" Or gnGRUPOAGUA
            gnGRUPOACTDIR = rs.Rows(1).Item(0).ToString = "4" Or gnGRUPOACTDIR
        End If
        If rs.Rows.Count >= 1 Then
            gnGRUPOTEC = rs.Rows(0).Item(0).ToString = "1" Or gnGRUPOTEC
            gnGRUPOSALA = rs.Rows(0).Item(0).ToString = "2" Or gnGRUPOSALA
            gnGRUPOAGUA = rs.Rows(0).Item(0).ToString = "3" Or gnGRUPOAGUA
            gnGRUPOACTDIR = rs.Rows(0).Item(0).ToString = "4" Or gnGRUPOACTDIR
        End If

        ' Any group row grants access, whatever its code.
        If rs.Rows.Count > 0 Then
            ComprobarGrupo = True
        Else
            ComprobarGrupo = False
        End If
    End Function

    Private Sub USOSLogIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before any login query, so the connection string and installation code are already
        ' loaded when acceptButton_Click uses them.
        Accesos.leer_config()
    End Sub

    Private Function consultarUsuario(ByRef nombre As String, ByRef contraseña As String) As DataTable
        Dim tblUsuarios As DataTable
        Dim sSQL As String

        ' Accepts users of this installation or of installation 0; the name is upper-cased and the
        ' password is compared exactly as typed.
        sSQL = "SELECT CODUSUARIO, USUARIO, PASSWORD FROM USUARIOS WHERE (CODINSTALACION='" & _
            Accesos.gnINSTALACION & "' OR CODINSTALACION=0) AND USUARIO=:usuario" & _
                " AND PASSWORD=:password"

        tblUsuarios = ConsultaSQLParametros(sSQL, _
            New OracleParameter("usuario", OracleDbType.Varchar2, nombre.ToUpper, ParameterDirection.Input), _
            New OracleParameter("password", OracleDbType.Varchar2, contraseña, ParameterDirection.Input))

        If (tblUsuarios.Rows.Count > 0) Then
            ' With several matches, only the first row's code is kept.
            gnCODUSUARIO = Integer.Parse(tblUsuarios.Rows(0).Item(0).ToString)
        End If

        consultarUsuario = tblUsuarios

    End Function

    Private Sub userTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles userTextBox.KeyPress
        Form_KeyPress(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order, wrapping around after the last one.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal KeyAscii As String)

        If KeyAscii = Chr(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub passTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles passTextBox.KeyPress
        Form_KeyPress(e.KeyChar)
    End Sub

End Class
