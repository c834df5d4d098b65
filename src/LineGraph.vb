' Groups five public chart Series, four for Cz values and one for zeros, for callers to fill.
Imports System.Windows.Forms.DataVisualization.Charting


Public Class LineGraph
    Private _numero As Integer
    Public SerieCz_MI As Series
    Public SerieCz_MC1 As Series
    Public SerieCz_MC2 As Series
    Public SerieCz_MC3 As Series

    Public SerieZeri As Series
End Class
