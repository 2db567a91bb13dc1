Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The class declares no members, so it adds no behavior.
''' </summary>
Public Class listados

End Class
