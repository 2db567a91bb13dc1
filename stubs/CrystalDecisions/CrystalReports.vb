' Stand-in for the Crystal Reports engine and its Windows Forms viewer, which can't be had here: a
' report engine is not rebuilt. ReportDocument keeps the report file's path and reads no file; the
' viewer shows as plain text the report's file, each parameter with its value and the record
' selection formula. Only the members that USOS calls.

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Public FileName As String = ""
        Public RecordSelectionFormula As String = ""

        Public Sub Load(ByVal filename As String)
            Me.FileName = filename
        End Sub

        ' The report reads no database here.
        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Shared

    Public Class ParameterDiscreteValue
        Public Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class

    Public Class ParameterField
        Public ParameterFieldName As String = ""
        Public ReadOnly CurrentValues As New ParameterValues()
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly contenido As New TextBox()
        Private fuente As Object
        Private parametros As CrystalDecisions.Shared.ParameterFields
        Public ActiveViewIndex As Integer
        Public ShowRefreshButton As Boolean = True

        Public Sub New()
            contenido.Multiline = True
            contenido.ReadOnly = True
            contenido.Dock = DockStyle.Fill
            Controls.Add(contenido)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return fuente
            End Get
            Set(ByVal value As Object)
                fuente = value
                Mostrar()
            End Set
        End Property

        Public Property ParameterFieldInfo() As CrystalDecisions.Shared.ParameterFields
            Get
                Return parametros
            End Get
            Set(ByVal value As CrystalDecisions.Shared.ParameterFields)
                parametros = value
                Mostrar()
            End Set
        End Property

        ' What the viewer shows, one line each: the report, its parameters, the selection formula.
        Public ReadOnly Property Contents() As String
            Get
                Return contenido.Text
            End Get
        End Property

        Public Overrides Sub Refresh()
            Mostrar()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            Mostrar()
            MyBase.OnVisibleChanged(e)
        End Sub

        Private Sub Mostrar()
            Dim lineas As New List(Of String)
            Dim informe As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(fuente, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If informe IsNot Nothing Then lineas.Add("Informe: " & informe.FileName)
            If parametros IsNot Nothing Then
                For Each campo As CrystalDecisions.Shared.ParameterField In parametros
                    Dim valores As New List(Of String)
                    For Each v As CrystalDecisions.Shared.ParameterDiscreteValue In campo.CurrentValues
                        valores.Add(Convert.ToString(v.Value))
                    Next
                    lineas.Add(campo.ParameterFieldName & " = " & String.Join(", ", valores))
                Next
            End If
            If informe IsNot Nothing AndAlso informe.RecordSelectionFormula <> "" Then lineas.Add("Selección: " & informe.RecordSelectionFormula)
            contenido.Text = String.Join(Environment.NewLine, lineas)
        End Sub
    End Class

End Namespace
