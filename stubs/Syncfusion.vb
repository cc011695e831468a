' Stand-in for Syncfusion Essential Studio (Windows Forms): the chart control and drawing types
' that sfPrecisionGraph uses, the status-strip button of frmProcessCoreTray, and the namespaces
' the program imports without using a type of them.
Imports System.Drawing.Drawing2D

Namespace Syncfusion.Drawing

    ''' <summary>
    ''' Imitates the Syncfusion chart types by holding their settings as plain properties, then
    ''' drawing one picture from them in ChartControl.OnPaint. Titles and legend rows are cut from
    ''' the client area first. Each axis range is then fitted to the points of every series by
    ''' ChartAxis.SetRange, and grid, labels and series are placed through Fraction. Many properties
    ''' are only stored and never drawn. StatusStripButton is a plain ToolStripButton, and the Grid,
    ''' Shared and Licensing namespaces hold no types.
    ''' </summary>
    Public Enum GradientStyle
        None
        BackwardDiagonal
    End Enum

    Public Enum PatternStyle
        None
    End Enum

    Public Class BrushInfo
        Public Property GradientStyle As GradientStyle
        Public Property PatternStyle As PatternStyle
        Public Property ForeColor As Color
        Public Property BackColor As Color

        Public Sub New(color As Color)
            ForeColor = color
            BackColor = color
        End Sub

        Public Sub New(style As GradientStyle, foreColor As Color, backColor As Color)
            GradientStyle = style
            Me.ForeColor = foreColor
            Me.BackColor = backColor
        End Sub

        Public Sub New(style As PatternStyle, foreColor As Color, backColor As Color)
            PatternStyle = style
            Me.ForeColor = foreColor
            Me.BackColor = backColor
        End Sub

        ''' <summary>
        ''' Only a BackwardDiagonal gradient is painted. Every other gradient, any pattern style and
        ''' an empty rectangle fall back to a solid brush of BackColor, whereas Syncfusion's
        ''' BrushInfo renders each of its gradient and pattern styles.
        ''' </summary>
        Public Function CreateBrush(bounds As Rectangle) As Brush
            If GradientStyle = GradientStyle.BackwardDiagonal AndAlso bounds.Width > 0 AndAlso bounds.Height > 0 Then
                Return New LinearGradientBrush(bounds, ForeColor, BackColor, LinearGradientMode.BackwardDiagonal)
            End If
            Return New SolidBrush(BackColor)
        End Function
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms.Chart

    Public Enum ChartSeriesType
        Line
        Scatter
    End Enum

    Public Enum ChartSymbolShape
        Circle
    End Enum

    Public Enum ChartDock
        Top
        Left
    End Enum

    Public Enum ChartAlignment
        Center
        Near
    End Enum

    Public Enum LogLabelsDisplayMode
        Normal
    End Enum

    Public Enum ChartZoomingAction
        Zoom
    End Enum

    Public Enum ChartValueType
        [Double]
        Logarithmic
    End Enum

    Public Enum ChartCustomShape
        RaisedFrame
    End Enum

    Public Enum ChartAxisRangeType
        Auto
    End Enum

    Public Enum ZoomType
        ZoomMode
    End Enum

    Public Enum ChartMouseAction
        Zoom
    End Enum

    Public Enum ChartColorPalette
        Custom
    End Enum

    Public Enum ChartBorderSkinStyle
        None
    End Enum

    Public Class ChartPoint
        Public Property X As Double
        Public Property Y As Double
    End Class

    Public Class ChartPointIndexer
        Inherits List(Of ChartPoint)

        Public Overloads Sub Add(x As Double, y As Double)
            Add(New ChartPoint With {.X = x, .Y = y})
        End Sub
    End Class

    Public Class ChartSymbolInfo
        Public Property Shape As ChartSymbolShape
        Public Property Color As Color
        Public Property Size As Size = New Size(8, 8)
    End Class

    Public Class ChartLineInfo
        Public Property Alignment As PenAlignment
        Public Property Color As Color
        Public Property DashPattern As Single()
        Public Property DashStyle As DashStyle
        Public Property Width As Single = 1
    End Class

    Public Class ChartCustomShapeInfo
        Public Property Border As ChartLineInfo
        Public Property Color As Color
        Public Property Type As ChartCustomShape
    End Class

    Public Class ChartStyleInfo
        Public Property Interior As Syncfusion.Drawing.BrushInfo
        Public Property Symbol As ChartSymbolInfo
        Public Property TextShape As ChartCustomShapeInfo
        Public Property AltTagFormat As String
        Public Property DrawTextShape As Boolean
    End Class

    Public Class ChartFancyToolTipInfo
        Public Property ResizeInsideSymbol As Boolean
    End Class

    Public Class ChartSeries
        Public Property Name As String
        Public Property Text As String
        Public Property Type As ChartSeriesType
        Public Property Resolution As Double
        Public Property StackingGroup As String
        Public ReadOnly Property FancyToolTip As New ChartFancyToolTipInfo
        Public ReadOnly Property Points As New ChartPointIndexer
        Public ReadOnly Property Style As New ChartStyleInfo

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
            Text = name
        End Sub
    End Class

    Public Class ChartLegendItemStyle
        Public Property ShowSymbol As Boolean = True
        Public ReadOnly Property Symbol As New ChartSymbolInfo
    End Class

    Public Class ChartLegendItem
        Public Property Text As String
        Public ReadOnly Property ItemStyle As New ChartLegendItemStyle
    End Class

    Public Class ChartLegend
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Position As ChartDock
        Public Property Location As Point
        Public Property Font As Font = SystemFonts.DefaultFont
        Public Property ForeColor As Color = Color.Black
        Public Property CustomItems As ChartLegendItem() = {}
    End Class

    Public Class ChartTitle
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Alignment As ChartAlignment
        Public Property Position As ChartDock
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.Transparent
        Public Property ForeColor As Color = Color.Black
        Public Property Font As Font = SystemFonts.DefaultFont
    End Class

    ''' <summary>
    ''' Nothing here draws a toolbar: Show and Hide only flip Visible, and ShowToolbar is never
    ''' read, whereas Syncfusion's chart shows its toolbar when ShowToolbar is set.
    ''' </summary>
    Public Class ChartToolBar
        Public Property Visible As Boolean

        Public Sub Show()
            Visible = True
        End Sub

        Public Sub Hide()
            Visible = False
        End Sub
    End Class

    Public Class ChartBorderAppearance
        Public Property BaseColor As Color
        Public Property SkinStyle As ChartBorderSkinStyle
        Public ReadOnly Property Interior As New Syncfusion.Drawing.BrushInfo(Color.Black)
    End Class

    Public Class ChartWatermark
        Public Property Image As Image
        Public Property Opacity As Integer = 255
        Public Property HorizontalAlignment As ChartAlignment
        Public Property VerticalAlignment As ChartAlignment
    End Class

    Public Class ChartArea
        Public Property BackInterior As Syncfusion.Drawing.BrushInfo = New Syncfusion.Drawing.BrushInfo(Color.White)
        Public Property CursorLocation As Point
        Public Property CursorReDraw As Boolean
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As BorderStyle = BorderStyle.FixedSingle
        Public Property BorderWidth As Integer = 1
        Public ReadOnly Property Watermark As New ChartWatermark
    End Class

    Public Class LineInfo
        Public Property ForeColor As Color = Color.Gray
        Public Property Width As Single = 1
        Public Property DashStyle As DashStyle
    End Class

    Public Class ChartAxis
        Public Property Title As String = ""
        Public Property TitleColor As Color = Color.Black
        Public Property ForeColor As Color = Color.Black
        Public Property TickColor As Color = Color.Black
        Public Property Margin As Boolean
        Public Property DrawGrid As Boolean = True
        Public Property DrawMinorGrid As Boolean
        Public Property RangeType As ChartAxisRangeType
        Public Property ValueType As ChartValueType
        Public Property LogLabelsDisplayMode As LogLabelsDisplayMode
        Public Property ZoomActions As ChartZoomingAction
        Public Property SmallTicksPerInterval As Integer
        Public ReadOnly Property GridLineType As New LineInfo
        Public ReadOnly Property LineType As New LineInfo With {.ForeColor = Color.Black}
        Public ReadOnly Property MinorGridLineType As New LineInfo With {.ForeColor = Color.LightGray}

        ' The range shown, from the data; for a logarithmic axis in whole powers of ten.
        Friend Min, Max As Double

        ''' <summary>
        ''' The range is refitted to all points on every paint and RangeType is never read, so a
        ''' fixed or zoomed range cannot be kept, unlike Syncfusion axes, which accept a range set
        ''' by code.
        ''' </summary>
        Friend Sub SetRange(values As IEnumerable(Of Double))
            Dim v As List(Of Double) = values.Where(Function(d) ValueType <> ChartValueType.Logarithmic OrElse d > 0).ToList()
            If v.Count = 0 Then
                Min = If(ValueType = ChartValueType.Logarithmic, 1, 0)
                Max = 10
                Return
            End If
            Min = v.Min()
            Max = v.Max()
            If ValueType = ChartValueType.Logarithmic Then
                Min = Math.Pow(10, Math.Floor(Math.Log10(Min)))
                Max = Math.Pow(10, Math.Ceiling(Math.Log10(Max)))
                If Max <= Min Then Max = Min * 10
            Else
                If Max <= Min Then
                    Min -= 1
                    Max += 1
                End If
                Dim stp As Double = LinearStep()
                Min = Math.Floor(Min / stp) * stp
                Max = Math.Ceiling(Max / stp) * stp
            End If
        End Sub

        Friend Function LinearStep() As Double
            Dim raw As Double = (Max - Min) / 5
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each f As Double In {1, 2, 5, 10}
                If f * mag >= raw Then Return f * mag
            Next
            Return 10 * mag
        End Function

        ''' <summary>Where value lies along the axis, from 0 at Min to 1 at Max.</summary>
        Friend Function Fraction(value As Double) As Double
            If ValueType = ChartValueType.Logarithmic Then
                Return (Math.Log10(value) - Math.Log10(Min)) / (Math.Log10(Max) - Math.Log10(Min))
            End If
            Return (value - Min) / (Max - Min)
        End Function

        Friend Function MajorValues() As List(Of Double)
            Dim l As New List(Of Double)
            If ValueType = ChartValueType.Logarithmic Then
                Dim v As Double = Min
                Do While v <= Max * 1.000001
                    l.Add(v)
                    v *= 10
                Loop
            Else
                Dim stp As Double = LinearStep()
                For i As Integer = 0 To CInt(Math.Round((Max - Min) / stp))
                    l.Add(Min + i * stp)
                Next
            End If
            Return l
        End Function

        Friend Function MinorValues() As List(Of Double)
            Dim l As New List(Of Double)
            Dim major As List(Of Double) = MajorValues()
            For i As Integer = 0 To major.Count - 2
                If ValueType = ChartValueType.Logarithmic Then
                    For k As Integer = 2 To 9
                        l.Add(major(i) * k)
                    Next
                ElseIf SmallTicksPerInterval > 0 Then
                    For k As Integer = 1 To SmallTicksPerInterval
                        l.Add(major(i) + (major(i + 1) - major(i)) * k / (SmallTicksPerInterval + 1))
                    Next
                End If
            Next
            Return l
        End Function
    End Class

    ''' <summary>
    ''' A chart that draws its series plainly: title, legend, axes with grid, Line series as lines
    ''' and Scatter series as symbols.
    ''' </summary>
    Public Class ChartControl
        Inherits Control

        Public Property BackInterior As Syncfusion.Drawing.BrushInfo = New Syncfusion.Drawing.BrushInfo(Color.White)
        Public Property ChartInterior As Syncfusion.Drawing.BrushInfo = New Syncfusion.Drawing.BrushInfo(Color.White)
        Public Property CustomPalette As Color() = {}
        Public Property DataSourceName As String
        Public Property IsWindowLess As Boolean
        Public Property Localize As Object
        Public Property Palette As ChartColorPalette
        Public Property ShowContextMenu As Boolean
        Public Property ShowToolbar As Boolean
        Public Property ShowToolbarInImage As Boolean
        ''' <summary>
        ''' EnableXZooming, EnableYZooming, ZoomType, ZoomOutIncrement and MouseAction are stored
        ''' but never read, so this control never zooms, unlike Syncfusion's chart, which zooms with
        ''' the mouse when zooming is enabled.
        ''' </summary>
        Public Property EnableXZooming As Boolean
        Public Property EnableYZooming As Boolean
        Public Property ZoomOutIncrement As Double
        Public Property ZoomType As ZoomType
        Public Property MouseAction As ChartMouseAction
        Public ReadOnly Property Series As New List(Of ChartSeries)
        Public ReadOnly Property Legends As New List(Of ChartLegend) From {New ChartLegend With {.Name = "Default"}}
        Public ReadOnly Property Title As New ChartTitle
        Public ReadOnly Property Titles As New List(Of ChartTitle)
        Public ReadOnly Property ToolBar As New ChartToolBar
        Public ReadOnly Property BorderAppearance As New ChartBorderAppearance
        Public ReadOnly Property ChartArea As New ChartArea
        Public ReadOnly Property PrimaryXAxis As New ChartAxis
        Public ReadOnly Property PrimaryYAxis As New ChartAxis

        Public ReadOnly Property Legend As ChartLegend
            Get
                Return Legends(0)
            End Get
        End Property

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Private Function SeriesColor(s As ChartSeries) As Color
            If s.Style.Interior IsNot Nothing Then Return s.Style.Interior.BackColor
            If s.Style.Symbol IsNot Nothing Then Return s.Style.Symbol.Color
            If CustomPalette.Length > 0 Then Return CustomPalette(Series.IndexOf(s) Mod CustomPalette.Length)
            Return ForeColor
        End Function

        Private Function SeriesSymbol(s As ChartSeries) As ChartSymbolInfo
            If s.Style.Symbol IsNot Nothing Then Return s.Style.Symbol
            Return New ChartSymbolInfo With {.Color = SeriesColor(s)}
        End Function

        Private Shared Sub DrawSymbol(g As Graphics, sym As ChartSymbolInfo, cx As Single, cy As Single)
            Using b As New SolidBrush(sym.Color)
                g.FillEllipse(b, cx - sym.Size.Width / 2.0F, cy - sym.Size.Height / 2.0F, sym.Size.Width, sym.Size.Height)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim area As Rectangle = ClientRectangle
            Using b As Brush = BackInterior.CreateBrush(area)
                g.FillRectangle(b, area)
            End Using
            area.Inflate(-10, -10)

            For Each t As ChartTitle In Titles.Concat({Title}).Distinct()
                If t.Visible AndAlso t.Enabled AndAlso t.Text <> "" Then
                    Dim sz As SizeF = g.MeasureString(t.Text, t.Font)
                    Using b As New SolidBrush(t.ForeColor)
                        If t.Position = ChartDock.Left Then
                            Dim y As Single = If(t.Alignment = ChartAlignment.Center, area.Top + (area.Height + sz.Width) / 2, area.Bottom)
                            Dim state = g.Save()
                            g.TranslateTransform(area.Left, y)
                            g.RotateTransform(-90)
                            g.DrawString(t.Text, t.Font, b, 0, 0)
                            g.Restore(state)
                            area = Rectangle.FromLTRB(area.Left + CInt(sz.Height) + 4, area.Top, area.Right, area.Bottom)
                        Else
                            Dim x As Single = If(t.Alignment = ChartAlignment.Center, area.Left + (area.Width - sz.Width) / 2, area.Left)
                            g.DrawString(t.Text, t.Font, b, x, area.Top)
                            area = Rectangle.FromLTRB(area.Left, area.Top + CInt(sz.Height) + 4, area.Right, area.Bottom)
                        End If
                    End Using
                End If
            Next

            For Each lg As ChartLegend In Legends.Where(Function(l) l.Visible)
                Dim entries As New List(Of Tuple(Of String, ChartSymbolInfo, ChartSeries))
                If lg.CustomItems.Length > 0 Then
                    For Each it As ChartLegendItem In lg.CustomItems
                        entries.Add(Tuple.Create(it.Text, If(it.ItemStyle.ShowSymbol, it.ItemStyle.Symbol, Nothing), CType(Nothing, ChartSeries)))
                    Next
                Else
                    For Each s As ChartSeries In Series
                        entries.Add(Tuple.Create(s.Text, If(s.Type = ChartSeriesType.Scatter, SeriesSymbol(s), Nothing), s))
                    Next
                End If
                Dim x As Single = area.Left, rowH As Single = 0
                For Each en In entries
                    Dim sz As SizeF = g.MeasureString(en.Item1, lg.Font)
                    If x + sz.Width + 24 > area.Right AndAlso x > area.Left Then
                        x = area.Left
                        area = Rectangle.FromLTRB(area.Left, area.Top + CInt(rowH) + 2, area.Right, area.Bottom)
                        rowH = 0
                    End If
                    Dim cy As Single = area.Top + sz.Height / 2
                    If en.Item2 IsNot Nothing Then
                        DrawSymbol(g, en.Item2, x + 8, cy)
                    ElseIf en.Item3 IsNot Nothing Then
                        Using p As New Pen(SeriesColor(en.Item3), 2)
                            g.DrawLine(p, x, cy, x + 16, cy)
                        End Using
                    End If
                    Using b As New SolidBrush(lg.ForeColor)
                        g.DrawString(en.Item1, lg.Font, b, x + 20, area.Top)
                    End Using
                    x += sz.Width + 36
                    rowH = Math.Max(rowH, sz.Height)
                Next
                If entries.Count > 0 Then area = Rectangle.FromLTRB(area.Left, area.Top + CInt(rowH) + 6, area.Right, area.Bottom)
            Next

            Dim points As List(Of ChartPoint) = Series.SelectMany(Function(s) s.Points).ToList()
            PrimaryXAxis.SetRange(points.Select(Function(p) p.X))
            PrimaryYAxis.SetRange(points.Select(Function(p) p.Y))

            Dim labelH As Integer = CInt(g.MeasureString("0", Font).Height)
            Dim plot As Rectangle = Rectangle.FromLTRB(area.Left + 2 * labelH + 50, area.Top + labelH \ 2, area.Right - 20, area.Bottom - 2 * labelH - 8)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            Using b As Brush = ChartArea.BackInterior.CreateBrush(plot)
                g.FillRectangle(b, plot)
            End Using
            Using b As Brush = ChartInterior.CreateBrush(plot)
                If ChartArea.BackInterior.BackColor.A = 0 Then g.FillRectangle(b, plot)
            End Using

            Dim wm As ChartWatermark = ChartArea.Watermark
            If wm.Image IsNot Nothing Then
                Dim x As Integer = If(wm.HorizontalAlignment = ChartAlignment.Center, plot.Left + (plot.Width - wm.Image.Width) \ 2, plot.Left)
                Dim y As Integer = If(wm.VerticalAlignment = ChartAlignment.Center, plot.Top + (plot.Height - wm.Image.Height) \ 2, plot.Top)
                Dim cm As New Imaging.ColorMatrix With {.Matrix33 = Math.Min(1.0F, wm.Opacity / 100.0F)}
                Using ia As New Imaging.ImageAttributes
                    ia.SetColorMatrix(cm)
                    g.DrawImage(wm.Image, New Rectangle(x, y, wm.Image.Width, wm.Image.Height), 0, 0, wm.Image.Width, wm.Image.Height, GraphicsUnit.Pixel, ia)
                End Using
            End If

            Dim px = Function(v As Double) CSng(plot.Left + PrimaryXAxis.Fraction(v) * plot.Width)
            Dim py = Function(v As Double) CSng(plot.Bottom - PrimaryYAxis.Fraction(v) * plot.Height)

            For Each ax As ChartAxis In {PrimaryXAxis, PrimaryYAxis}
                Dim isX As Boolean = ax Is PrimaryXAxis
                If ax.DrawMinorGrid Then
                    Using p As New Pen(ax.MinorGridLineType.ForeColor, ax.MinorGridLineType.Width) With {.DashStyle = ax.MinorGridLineType.DashStyle}
                        For Each v As Double In ax.MinorValues()
                            If isX Then g.DrawLine(p, px(v), plot.Top, px(v), plot.Bottom) Else g.DrawLine(p, plot.Left, py(v), plot.Right, py(v))
                        Next
                    End Using
                End If
                Using p As New Pen(ax.GridLineType.ForeColor, ax.GridLineType.Width) With {.DashStyle = ax.GridLineType.DashStyle},
                      tick As New Pen(ax.TickColor), lb As New SolidBrush(ax.ForeColor)
                    For Each v As Double In ax.MajorValues()
                        Dim s As String = v.ToString("G6")
                        Dim sz As SizeF = g.MeasureString(s, Font)
                        If isX Then
                            If ax.DrawGrid Then g.DrawLine(p, px(v), plot.Top, px(v), plot.Bottom)
                            g.DrawLine(tick, px(v), plot.Bottom, px(v), plot.Bottom + 4)
                            g.DrawString(s, Font, lb, px(v) - sz.Width / 2, plot.Bottom + 5)
                        Else
                            If ax.DrawGrid Then g.DrawLine(p, plot.Left, py(v), plot.Right, py(v))
                            g.DrawLine(tick, plot.Left - 4, py(v), plot.Left, py(v))
                            g.DrawString(s, Font, lb, plot.Left - 5 - sz.Width, py(v) - sz.Height / 2)
                        End If
                    Next
                End Using
                Using tb As New SolidBrush(ax.TitleColor)
                    Dim sz As SizeF = g.MeasureString(ax.Title, Font)
                    If isX Then
                        g.DrawString(ax.Title, Font, tb, plot.Left + (plot.Width - sz.Width) / 2, plot.Bottom + labelH + 8)
                    Else
                        Dim state = g.Save()
                        g.TranslateTransform(area.Left, plot.Top + (plot.Height + sz.Width) / 2)
                        g.RotateTransform(-90)
                        g.DrawString(ax.Title, Font, tb, 0, 0)
                        g.Restore(state)
                    End If
                End Using
            Next

            Using p As New Pen(ChartArea.BorderColor, ChartArea.BorderWidth)
                If ChartArea.BorderStyle <> BorderStyle.None Then g.DrawRectangle(p, plot)
            End Using

            g.SetClip(plot)
            For Each s As ChartSeries In Series
                Dim pts As List(Of ChartPoint) = s.Points.Where(Function(p) PrimaryXAxis.ValueType <> ChartValueType.Logarithmic OrElse p.X > 0).
                    Where(Function(p) PrimaryYAxis.ValueType <> ChartValueType.Logarithmic OrElse p.Y > 0).ToList()
                ' Only Line and Scatter exist here, out of Syncfusion's many series types. Any
                ' series that is not Line is drawn as one symbol per point.
                If s.Type = ChartSeriesType.Line Then
                    Using p As New Pen(SeriesColor(s), 2)
                        For i As Integer = 1 To pts.Count - 1
                            g.DrawLine(p, px(pts(i - 1).X), py(pts(i - 1).Y), px(pts(i).X), py(pts(i).Y))
                        Next
                    End Using
                Else
                    Dim sym As ChartSymbolInfo = SeriesSymbol(s)
                    For Each pt As ChartPoint In pts
                        DrawSymbol(g, sym, px(pt.X), py(pt.Y))
                    Next
                End If
            Next
            g.ResetClip()
        End Sub
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms.Tools

    Public Class StatusStripButton
        Inherits ToolStripButton
    End Class

End Namespace

Namespace Syncfusion.Windows.Forms.Grid
End Namespace

Namespace Syncfusion.Windows.Shared
End Namespace

Namespace Syncfusion.Licensing
End Namespace
