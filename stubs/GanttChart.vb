' Stand-in for Braincase.GanttChart (Chart, ProjectManager, Task): a scrolling control that draws
' each task as a bar on a day or week scale counted from the manager's Start.
Namespace Braincase.GanttChart

    Public Enum TimeResolution
        Day
        Week
    End Enum

    Public Class Task
        Private _Start, _End As TimeSpan

        Public Property Name As String

        Public Property Start As TimeSpan
            Get
                Return _Start
            End Get
            Set(value As TimeSpan)
                _End = value + Duration
                _Start = value
            End Set
        End Property

        Public Property [End] As TimeSpan
            Get
                Return _End
            End Get
            Set(value As TimeSpan)
                _End = If(value < _Start, _Start, value)
            End Set
        End Property

        Public Property Duration As TimeSpan
            Get
                Return _End - _Start
            End Get
            Set(value As TimeSpan)
                [End] = _Start + value
            End Set
        End Property

        Public Property Complete As Single
    End Class

    Public Class ProjectManager
        Public Property Start As DateTime = DateTime.Today
        Public ReadOnly Property Tasks As New List(Of Task)

        Public Sub Add(task As Task)
            Tasks.Add(task)
        End Sub

        Public Sub SetStart(task As Task, value As TimeSpan)
            task.Start = value
        End Sub

        Public Sub SetEnd(task As Task, value As TimeSpan)
            task.End = value
        End Sub

        Public Sub SetDuration(task As Task, value As TimeSpan)
            task.Duration = value
        End Sub

        Public Sub SetComplete(task As Task, value As Single)
            task.Complete = Math.Max(0, Math.Min(1, value))
        End Sub
    End Class

    Public Class TaskMouseEventArgs
        Inherits EventArgs
        Public ReadOnly Property Task As Task

        Public Sub New(task As Task)
            Me.Task = task
        End Sub
    End Class

    Public Class Chart
        Inherits Panel

        Private Const HeaderHeight As Integer = 36
        Private Const ColumnWidth As Integer = 24
        Private Manager As ProjectManager
        Private HoverTask As Task

        Public Event TaskMouseOver As EventHandler(Of TaskMouseEventArgs)
        Public Event TaskMouseOut As EventHandler(Of TaskMouseEventArgs)
        Public Event TaskSelected As EventHandler(Of TaskMouseEventArgs)

        Public Property CreateTaskDelegate As Func(Of Task)
        Public Property TimeResolution As TimeResolution = TimeResolution.Day
        Public Property BarHeight As Integer = 20
        Public Property BarSpacing As Integer = 22
        Public Property ShowTaskLabels As Boolean = True
        Public Property AllowTaskDragDrop As Boolean

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.White
        End Sub

        Public Sub Init(manager As ProjectManager)
            Me.Manager = manager
            HoverTask = Nothing
            PerformAutoScale()
        End Sub

        Private ReadOnly Property DaysPerColumn As Integer
            Get
                Return If(TimeResolution = TimeResolution.Week, 7, 1)
            End Get
        End Property

        Private Function DayToX(days As Double) As Integer
            Return CInt(days / DaysPerColumn * ColumnWidth)
        End Function

        Private Function BarRectangle(index As Integer) As Rectangle
            Dim task = Manager.Tasks(index)
            Return New Rectangle(DayToX(task.Start.TotalDays), HeaderHeight + index * BarSpacing + (BarSpacing - BarHeight) \ 2,
                                 Math.Max(2, DayToX(task.End.TotalDays) - DayToX(task.Start.TotalDays)), BarHeight)
        End Function

        Public Sub PerformAutoScale()
            If Manager Is Nothing Then Return
            Dim lastDay As Double = 0
            For Each task In Manager.Tasks
                lastDay = Math.Max(lastDay, task.End.TotalDays)
            Next
            AutoScrollMinSize = New Size(DayToX(lastDay) + 200, HeaderHeight + Manager.Tasks.Count * BarSpacing)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Manager Is Nothing Then Return
            Dim g = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim height = Math.Max(ClientSize.Height, AutoScrollMinSize.Height)
            Dim columns = Math.Max(ClientSize.Width, AutoScrollMinSize.Width) \ ColumnWidth + 1
            Dim month As Integer = -1
            For col = 0 To columns
                Dim day = Manager.Start.AddDays(col * DaysPerColumn)
                Dim x = col * ColumnWidth
                g.DrawLine(Pens.Gainsboro, x, HeaderHeight \ 2, x, height)
                g.DrawString(day.Day.ToString(), Font, Brushes.Black, x + 1, HeaderHeight \ 2 + 2)
                If day.Month <> month Then
                    month = day.Month
                    g.DrawString(day.ToString("MMM yyyy"), Font, Brushes.Black, x + 1, 2)
                End If
            Next
            g.DrawLine(Pens.Gray, 0, HeaderHeight - 1, columns * ColumnWidth, HeaderHeight - 1)
            For i = 0 To Manager.Tasks.Count - 1
                Dim task = Manager.Tasks(i)
                Dim bar = BarRectangle(i)
                g.FillRectangle(If(task Is HoverTask, Brushes.LightSkyBlue, Brushes.SteelBlue), bar)
                g.DrawRectangle(Pens.Navy, bar)
                If ShowTaskLabels Then g.DrawString(task.Name, Font, Brushes.Black, bar.Right + 4, bar.Y + (bar.Height - Font.Height) \ 2)
            Next
        End Sub

        Private Function TaskAt(location As Point) As Task
            If Manager Is Nothing Then Return Nothing
            Dim p As New Point(location.X - AutoScrollPosition.X, location.Y - AutoScrollPosition.Y)
            For i = 0 To Manager.Tasks.Count - 1
                If BarRectangle(i).Contains(p) Then Return Manager.Tasks(i)
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim task = TaskAt(e.Location)
            If task Is HoverTask Then Return
            If HoverTask IsNot Nothing Then RaiseEvent TaskMouseOut(Me, New TaskMouseEventArgs(HoverTask))
            HoverTask = task
            If task IsNot Nothing Then RaiseEvent TaskMouseOver(Me, New TaskMouseEventArgs(task))
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If HoverTask Is Nothing Then Return
            Dim task = HoverTask
            HoverTask = Nothing
            RaiseEvent TaskMouseOut(Me, New TaskMouseEventArgs(task))
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim task = TaskAt(e.Location)
            If task IsNot Nothing Then RaiseEvent TaskSelected(Me, New TaskMouseEventArgs(task))
        End Sub
    End Class

End Namespace
