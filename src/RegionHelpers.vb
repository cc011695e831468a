Imports System.Globalization

Public Module RegionHelpers

    ' Returns True if the user's OS region uses the metric system
    Public Function UserUsesMetric() As Boolean
        Return RegionInfo.CurrentRegion.IsMetric
    End Function

    ' Configure a PageSetupDialog so its measurement units follow the OS region
    Public Sub ApplyMetricPreferenceToDialog(psd As PageSetupDialog)
        ' A null dialog is silently ignored.
        If psd Is Nothing Then Exit Sub
        ' Only metric regions get margin conversion between millimetres and hundredths of an inch.
        psd.EnableMetric = UserUsesMetric()
    End Sub
End Module
