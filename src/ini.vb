Namespace SharedCode

    ''' <summary>
    ''' Reads a Windows .ini file: [section] headers and key=value lines, matched without regard to
    ''' case, as GetPrivateProfileString does. A missing file, section or key gives the default.
    ''' </summary>
    Public Class ini
        Private ruta As String

        Public Sub New(ByVal path As String)
            ruta = path
        End Sub

        Public Function GetString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            If Not System.IO.File.Exists(ruta) Then Return defaultValue
            Dim seccion As String = ""
            For Each linea As String In System.IO.File.ReadAllLines(ruta, System.Text.Encoding.Default)
                linea = linea.Trim()
                If linea.StartsWith("[") AndAlso linea.EndsWith("]") Then
                    seccion = linea.Substring(1, linea.Length - 2).Trim()
                ElseIf String.Equals(seccion, section, StringComparison.OrdinalIgnoreCase) AndAlso linea.Contains("=") Then
                    Dim pos As Integer = linea.IndexOf("="c)
                    If String.Equals(linea.Substring(0, pos).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                        Return linea.Substring(pos + 1).Trim()
                    End If
                End If
            Next
            Return defaultValue
        End Function
    End Class

End Namespace
