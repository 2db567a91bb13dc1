' Holds the Oracle connection string and settings read from GeSport.ini beside the executable, and
' looks up an installation's name by its code. The connection string is built when the module is
' first used, calling Clave for the account name and password, and Nombre_Instalacion opens a new
' connection with it on each call. leer_config must run before gnINSTALACION and gnACTIVIDAD are
' read, or they stay zero. NumericTextBox is a TextBox that rejects keystrokes other than digits
' and the current culture's number symbols.
Imports Oracle.DataAccess.Client
Imports Oracle.DataAccess.Types
Imports System.Utilities
Imports USOS.SharedCode


Public Module Accesos
    ''' <summary>
    ''' This is evaluated once, as the module initializes, so ini edits made afterwards do not reach
    ''' this string.
    ''' </summary>
    Public oradb As String = "Data Source=(DESCRIPTION=" _
            & "(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=203.0.113.10)(PORT=1521)))" _
            & "(CONNECT_DATA=(SERVER=DEDICATED)(SID=LIBRA)));" _
            & "User Id=" & Clave("Usuario") & ";Password=" & Clave("Password") & ";"


    Public gnINSTALACION As Integer
    Public gnACTIVIDAD As Integer
   
    Public Sub leer_config()
        Dim f As ini
        Dim nInicial As String
        Dim cPeriodo As String
        f = New ini(Application.StartupPath & "\GeSport.ini")
        cPeriodo = f.GetString("Impresoras", "Instalacion", "")
        nInicial = f.GetString("Impresoras", "Actividad", "")

        ' The Instalacion value goes to gnINSTALACION and the Actividad value to gnACTIVIDAD;
        ' CType throws if either text is not a number.
        gnINSTALACION = CType(cPeriodo, Integer)
        gnACTIVIDAD = CType(nInicial, Integer)
    End Sub

    ''' <summary>
    ''' A database account's name or password, from the [BaseDatos] section of GeSport.ini beside
    ''' the exe, so that none is written in the program.
    ''' </summary>
    Public Function Clave(ByVal nombre As String) As String
        Return New ini(Application.StartupPath & "\GeSport.ini").GetString("BaseDatos", nombre, "")
    End Function

    Public Function Nombre_Instalacion(ByVal CodInstalacion As Byte) As String
        Dim cad As String
        Dim cn As New OracleConnection(oradb)
        Dim cm As OracleCommand
        cn.ConnectionString = oradb
        cn.Open()
        Dim dr As OracleDataReader
        cad = "SELECT Nombre FROM INSTALACIONES WHERE CodInstalacion = :CodInstalacion"
        cm = New OracleCommand(cad, cn)
        cm.CommandType = CommandType.Text
        ' The Byte code widens to the Int32 bind parameter, so only codes 0 to 255 can be looked
        ' up.
        cm.Parameters.Add("CodInstalacion", OracleDbType.Int32).Value = CodInstalacion
        dr = cm.ExecuteReader()
        dr.Read()
        Dim nombre As String = dr("Nombre").ToString
        cn.Close()
        Return nombre
    End Function

End Module

Public Class NumericTextBox
   Inherits TextBox

   Dim SpaceOK As Boolean = False

   Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
      MyBase.OnKeyPress(e)
      Dim ValidValues As System.Globalization.NumberFormatInfo = _
         System.Globalization.CultureInfo.CurrentCulture.NumberFormat
      Dim DecimalPoint As String = ValidValues.NumberDecimalSeparator
      Dim GroupSeparator As String = ValidValues.NumberGroupSeparator
      Dim NegativeSign As String = ValidValues.NegativeSign
      Dim KeyPress As String = e.KeyChar.ToString

      ' Each key is matched as a single character against the culture's symbols, so under es-ES a
      ' value such as "1.234,5" can be typed.
      If Char.IsDigit(e.KeyChar) Then
         'Digits are OK
      ElseIf KeyPress.Equals(DecimalPoint) Then
         ' Decimal separators are OK
      ElseIf KeyPress.Equals(GroupSeparator) Then
         ' Digit grouping is OK
      ElseIf KeyPress.Equals(NegativeSign) Then
         ' Negatives are OK
      ElseIf e.KeyChar = Chr(Keys.Back) Then
         ' The Backspace can be very helpful
      ElseIf SpaceOK AndAlso e.KeyChar = Chr(Keys.Space) Then
         ' Maybe you want to enter a space?
      Else
         ' Setting Handled keeps the character out of the text.
         e.Handled = True  ' Reject everything else.
      End If

   End Sub

    Public ReadOnly Property IntValue() As Int32
        Get
            ' Int32.Parse accepts no group or decimal separator, so under es-ES "1.234" throws
            ' here, while DecimalValue gives 1234.
            Return Int32.Parse(Me.Text)
        End Get
    End Property
    Public ReadOnly Property DecimalValue() As Decimal
        Get
            Return Decimal.Parse(Me.Text)
        End Get
    End Property

   ''' <summary>
   ''' SpaceOK starts as False, so spaces are rejected until this is set.
   ''' </summary>
   Public Property AllowSpace() As Boolean
      Get
         Return SpaceOK
      End Get
      Set(ByVal value As Boolean)
         SpaceOK = value
      End Set
   End Property

End Class
