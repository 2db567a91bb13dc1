Imports System.Reflection

''' <summary>
''' Tests of the start and of the login window, each run inside Ui.Run, typing into and clicking the
''' forms' controls and then reading their labels and visibility.
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub TheStartOpensTheLoginWindowWhichReadsGeSportIni()
        Ui.Run(Sub()
                   Dim ruta As String = IO.Path.Combine(Application.StartupPath, "GeSport.ini")
                   Dim original As String = IO.File.ReadAllText(ruta)
                   Try
                       ' The Replace calls change the file only if it holds Instalacion=1 and
                       ' Actividad=1, and the asserts for 2 and 7 then show the values came from
                       ' the file. The Finally puts the original text back for later tests.
                       IO.File.WriteAllText(ruta, original.Replace("Instalacion=1", "Instalacion=2").Replace("Actividad=1", "Actividad=7"))
                       ' Zeroing the globals first keeps the asserts below from passing on values
                       ' left by an earlier test.
                       Accesos.gnINSTALACION = 0
                       Accesos.gnACTIVIDAD = 0
                       Dim app As New Global.USOS.My.MyApplication()
                       ' OnCreateMainForm and MainForm are non-public members of the generated My
                       ' application. Reflection builds the first form this way without starting
                       ' the application's message loop.
                       GetType(Global.USOS.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
                       Dim primera As Form = CType(GetType(Global.USOS.My.MyApplication).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app), Form)
                       Assert.IsType(Of USOSLogIn)(primera)
                       primera.Show()
                       Assert.Equal(2, Accesos.gnINSTALACION)
                       Assert.Equal(7, Accesos.gnACTIVIDAD)
                       primera.Close()
                   Finally
                       IO.File.WriteAllText(ruta, original)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AValidUserLogsInAndTheMainWindowShowsTheirName()
        Ui.Run(Sub()
                   Dim usuario As String = Nothing
                   ' The name is typed in lower case while the label must read TECNICO, so the
                   ' change of case is part of what this tests.
                   Ui.Sesion("tecnico", Sub(main, m) usuario = main.UsuarioLabel.Text)
                   Assert.Equal("Usuario: TECNICO", usuario)
                   Dim login As USOSLogIn = Global.USOS.My.MyProject.Forms.USOSLogIn
                   Assert.False(login.Visible)
               End Sub)
    End Sub

    ''' <summary>
    ''' In each case the window stays visible with its message in textLabel. The cases are empty
    ''' fields, a wrong password, and a user who gets "Usuario sin permisos".
    ''' </summary>
    <Theory>
    <InlineData("", "", "Nombre y contraseña necesarios")>
    <InlineData("TECNICO", "mala", "Nombre o contraseña incorrecto")>
    <InlineData("INVITADO", "usos", "Usuario sin permisos")>
    Public Sub ALoginThatFailsSaysWhy(ByVal nombre As String, ByVal clave As String, ByVal mensaje As String)
        Ui.Run(Sub()
                   Dim login As USOSLogIn = Global.USOS.My.MyProject.Forms.USOSLogIn
                   login.Show()
                   login.userTextBox.Text = nombre
                   login.passTextBox.Text = clave
                   login.acptButton.PerformClick()
                   Assert.Equal(mensaje, login.textLabel.Text)
                   Assert.True(login.Visible)
                   login.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ALoginWithTheDatabaseDownShowsTheErrorAndStaysOpen()
        Ui.Run(Sub()
                   Dim servidor As String = Environment.GetEnvironmentVariable("USOS_DB_SERVER")
                   Dim login As USOSLogIn = Global.USOS.My.MyProject.Forms.USOSLogIn
                   login.Show()
                   login.userTextBox.Text = "TECNICO"
                   login.passTextBox.Text = "usos"
                   Environment.SetEnvironmentVariable("USOS_DB_SERVER", "127.0.0.1:1")
                   Try
                       Using m As New Modales()
                           login.acptButton.PerformClick()
                           ' Exactly one entry must reach m.Mensajes, and the label then shows the
                           ' same text as for a wrong password.
                           Assert.Single(m.Mensajes)
                       End Using
                   Finally
                       Environment.SetEnvironmentVariable("USOS_DB_SERVER", servidor)
                   End Try
                   Assert.Equal("Nombre o contraseña incorrecto", login.textLabel.Text)
                   Assert.True(login.Visible)
                   login.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterInTheNameBoxMovesToThePasswordBox()
        Ui.Run(Sub()
                   Dim login As USOSLogIn = Global.USOS.My.MyProject.Forms.USOSLogIn
                   login.Show()
                   login.userTextBox.Focus()
                   ' ChrW(13) is the Enter key.
                   Ui.Tecla(login.userTextBox, ChrW(13))
                   Assert.Same(login.passTextBox, login.ActiveControl)
                   login.Close()
               End Sub)
    End Sub
End Class
