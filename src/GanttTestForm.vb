' Builds a window with one chart that draws three hard-coded tasks as horizontal range bars. The
' constructor sizes the form, docks the chart and wires the Load handler, and all chart setup
' happens only when Load fires. Each task becomes one point whose X is its 1-based index and whose
' two Y values are its start and end dates. Axis ranges come from those points, with the dates
' padded by a day and each task name placed as a custom label centred on its index.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System
Imports System.Collections.Generic
Imports System.Diagnostics

Public Class GanttTestForm
    Inherits Form

    Private chart1 As New Chart()

    Public Sub New()
        Me.Width = 800
        Me.Height = 400
        chart1.Dock = DockStyle.Fill
        Me.Controls.Add(chart1)

        AddHandler Me.Load, AddressOf GanttTestForm_Load
    End Sub

    Private Sub GanttTestForm_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim tasks As New List(Of (Name As String, Start As DateTime, [End] As DateTime)) From {
            ("A", New DateTime(2026, 1, 1), New DateTime(2026, 1, 5)),
            ("B", New DateTime(2026, 1, 3), New DateTime(2026, 1, 10)),
            ("C", New DateTime(2026, 1, 8), New DateTime(2026, 1, 12))
        }

        chart1.Series.Clear()
        chart1.ChartAreas.Clear()
        Dim area As New ChartArea("CA")
        chart1.ChartAreas.Add(area)

        Dim series As New Series("Tasks")
        series.ChartType = SeriesChartType.RangeBar
        series.XValueType = ChartValueType.Int32
        series.YValueType = ChartValueType.DateTime
        series("PointWidth") = "0.8"
        chart1.Series.Add(series)

        For i As Integer = 0 To tasks.Count - 1
            Dim t As (Name As String, Start As DateTime, [End] As DateTime) = tasks(i)
            ' ToOADate turns each date into a day count stored as a Double, so one Y unit is one
            ' day and the axis Interval of 1 gives daily labels.
            Dim startO = t.Start.ToOADate()
            Dim endO = t.End.ToOADate()
            Debug.Print($"Task {t.Name}: startO={startO} endO={endO}")

            ' X is the 1-based task index, which matches the custom label ranges built below, and
            ' Y holds the start and then the end.
            Dim pt As New DataPoint(CDbl(i + 1), New Double() {startO, endO})
            pt.AxisLabel = t.Name   ' labels show on the left
            series.Points.Add(pt)

            Debug.Print($"Added point {i}: X={pt.XValue} Y0={pt.YValues(0)} Y1={pt.YValues(1)}")
        Next

        ' DataRange
        Dim minX = series.Points.Min(Function(pt) pt.XValue)
        ' The Min and Max calls here throw on an empty point list, so they rely on at least one
        ' task being added above.
        Dim maxX = series.Points.Max(Function(pt) pt.XValue)
        Dim allY As Double() = series.Points.SelectMany(Function(pt) pt.YValues).ToArray()
        Dim minY = allY.Min()
        Dim maxY = allY.Max()
        Debug.Print($"DataRange X: {minX}-{maxX}   Y: {minY}-{maxY}")

        ' Y-axis (dates): add padding to keep bars off the top/bottom edges
        Dim yaxis = 1
        ' For the sample tasks this pads the range to run from 31 Dec to 13 Jan instead of from 1
        ' Jan to 12 Jan.
        area.AxisY.Minimum = DateTime.FromOADate(minY).AddDays(-yaxis).ToOADate()
        area.AxisY.Maximum = DateTime.FromOADate(maxY).AddDays(yaxis).ToOADate()
        area.AxisY.LabelStyle.Format = "dd-MMM"
        area.AxisY.Interval = 1
        area.AxisY.IsReversed = True

        ' X-axis (task index)
        Dim taskCount = tasks.Count
        area.AxisX.Minimum = 0.5
        ' With three tasks, X spans 0.5 to 3.5, which leaves half a unit around points 1 to 3.
        area.AxisX.Maximum = taskCount + 0.5
        area.AxisX.Interval = 1
        area.AxisX.LabelStyle.Enabled = True
        area.AxisX.CustomLabels.Clear()

        For i As Integer = 0 To taskCount - 1
            ' Label i spans i+0.5 to i+1.5, which centres it on the point at X = i+1.
            Dim lbl As New CustomLabel(i + 0.5, i + 1.5, tasks(i).Name, 0, LabelMarkStyle.None)
            area.AxisX.CustomLabels.Add(lbl)
        Next

        chart1.Invalidate()
    End Sub
End Class
