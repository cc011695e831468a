' A Windows Forms window that draws line or XY scatter graphs from an array of GraphRange series
' onto Panel1 with GDI+. Around that drawing it adds hover tooltips, data filtering, fit lines,
' summary statistics, clipboard copy and printing. Its public properties take the graph type,
' titles, optional axis bounds and the series. Panel1_Paint then auto-scales the axes, lays out
' margins from measured text, and draws the grid, legend and series. It also leaves scale and
' margin fields that GetClosestPoint, the fit-line handlers and the copy routines read afterwards.
' Series are indexed from 1, and Ranges(1) is the primary series: it fixes the x slots of a line
' graph, supplies the point count, and is the only source for regressions and statistics.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports MathNet.Numerics


Public Class frmGraph
    ''' <summary>
    ''' Axis lock flags. While a flag is False, Panel1_Paint sets that bound from the data. Once it
    ''' is True, Paint copies the matching filter bound instead. They are raised by the axis setters
    ''' and by the filter dialog, and nothing shown lowers them again.
    ''' </summary>
    Dim XSCaleMinFlag As Boolean = False
    Dim XScaleMaxFlag As Boolean = False
    Dim YSCaleMinFlag As Boolean = False
    Dim YScaleMaxFlag As Boolean = False
    ''' <summary>
    ''' Last mouse position in Panel1 pixels. GetClosestPoint and Panel1_Paint measure point
    ''' distances from it.
    ''' </summary>
    Dim MouseHoverX As Single
    Dim MouseHoverY As Single
    ''' <summary>
    ''' Index of the point of the chosen series nearest the mouse. A value of 0 means no point lies
    ''' within 10 pixels; MouseMove resets it to 0 after showing a tooltip.
    ''' </summary>
    Dim ClosestPoint As Integer
    Dim ClosestRange As Integer = 1
    ''' <summary>
    ''' Squared or plain distance as returned by Distance2D, kept as the best seen so far while
    ''' scanning points. It is reset to 1.0E+40 before each scan so the first point always beats it.
    ''' </summary>
    Dim ClosestPointDist As Double
    ''' <summary>
    ''' Holds "Line" or "XY". Paint, GetClosestPoint, setupmenus and SummaryStatistics branch on
    ''' these exact strings, so any other value draws no series and leaves the fit-line menus
    ''' unchanged.
    ''' </summary>
    Dim Type As String
    Dim GraphTitle As String
    ''' <summary>
    ''' Series array used from index 1 upward; loops start at 1, so element 0 is not drawn. Appended
    ''' parity, regression and RMA lines become the highest indices.
    ''' </summary>
    Dim Ranges() As GraphRange
    Dim YTitle As String
    Dim XTitle As String
    ''' <summary>
    ''' Layout fields in pixels. Every Panel1_Paint recomputes them, and GetClosestPoint and the
    ''' copy and print routines read them afterwards; until the first paint they are 0.
    ''' </summary>
    Dim MarginWidth As Single
    Dim PlotWidth As Single
    Dim PlotHeight As Single
    Dim TopMargin As Single
    Dim LeftMargin As Single
    Dim RightMargin As Single
    Dim BottomMargin As Single
    ''' <summary>
    ''' Axis bounds in data units. Paint either auto-scales them or copies the filter bounds, and
    ''' the parity, regression and RMA handlers read the values left by the last paint to place
    ''' their end points.
    ''' </summary>
    Dim YScaleMax As Double
    Dim YScaleMin As Double
    Dim XScaleMin As Double
    Dim XScaleMax As Double
    ''' <summary>
    ''' Free text compared by ConfigureForm; the value "Standard Control" enables summary statistics
    ''' on any graph type.
    ''' </summary>
    Dim GraphOptionsEnabled As String
    ''' <summary>
    ''' Set by the filter dialog on OK. Paint then lists the X and Y filter ranges under the XY
    ''' legend.
    ''' </summary>
    Dim Filtered As Boolean = False
    ''' <summary>
    ''' Default filter bounds are an upper 1.0E+31 and a lower 0. With these defaults the XY drawing
    ''' loop leaves out points below zero. The regression sums and XY statistics use strict
    ''' comparisons, so they also leave out points equal to zero.
    ''' </summary>
    Dim yFilterMax As Double = 1.0E+31
    Dim yFilterMin As Double = 0
    Dim xFilterMin As Double = 0
    Dim xFilterMax As Double = 1.0E+31

    Public Property xFilterMaximum() As Double
        Get
            Return xFilterMax
        End Get
        Set(ByVal value As Double)
            xFilterMax = value
        End Set
    End Property

    Public Property yFilterMaximum() As Double
        Get
            Return yFilterMax
        End Get
        Set(ByVal value As Double)
            yFilterMax = value
        End Set
    End Property

    Public Property xFilterMinimum() As Double
        Get
            Return xFilterMin
        End Get
        Set(ByVal value As Double)
            xFilterMin = value
        End Set
    End Property

    Public Property yFilterMinimum() As Double
        Get
            Return yFilterMin
        End Get
        Set(ByVal value As Double)
            yFilterMin = value
        End Set
    End Property


    Public Property GraphOptions() As String
        Get
            Return GraphOptionsEnabled
        End Get
        Set(ByVal value As String)
            ' Storing the option re-evaluates menu enabling at once, because the statistics option
            ' depends on this string.
            GraphOptionsEnabled = value
            ConfigureForm()
        End Set
    End Property

    ''' <summary>
    ''' Each axis setter also raises its flag, which makes Panel1_Paint use the matching filter
    ''' bound for that axis, and sets that bound to the axis value.
    ''' </summary>
    Public Property xAxisMaximum() As Double
        Get
            Return XScaleMax
        End Get
        Set(ByVal value As Double)
            XScaleMax = value
            xFilterMax = value
            XScaleMaxFlag = True
        End Set
    End Property

    Public Property yAxisMaximum() As Double
        Get
            Return YScaleMax
        End Get
        Set(ByVal value As Double)
            YScaleMax = value
            yFilterMax = value
            YScaleMaxFlag = True
        End Set
    End Property

    Public Property xAxisMinimum() As Double
        Get
            Return XScaleMin
        End Get
        Set(ByVal value As Double)
            XScaleMin = value
            xFilterMin = value
            XSCaleMinFlag = True
        End Set
    End Property

    Public Property yAxisMinimum() As Double
        Get
            Return YScaleMin
        End Get
        Set(ByVal value As Double)
            YScaleMin = value
            yFilterMin = value
            YSCaleMinFlag = True
        End Set
    End Property

    Public Property Title() As String
        Get
            Return GraphTitle
        End Get
        Set(ByVal value As String)
            GraphTitle = value
            ' ConfigureForm copies the title into the form caption as well as refreshing the
            ' statistics menus.
            ConfigureForm()
        End Set
    End Property
    Public Property YAxisTitle() As String
        Get
            Return YTitle
        End Get
        Set(ByVal value As String)
            ' Axis titles are only read during painting, so a change shows after the next Panel1
            ' invalidation.
            YTitle = value
        End Set
    End Property
    Public Property XAxisTitle() As String
        Get
            Return XTitle
        End Get
        Set(ByVal value As String)
            XTitle = value
        End Set
    End Property

    Public Property GraphType() As String
        Get
            Return Type
        End Get
        Set(ByVal value As String)
            ' The fit-line menus are set as soon as the type is assigned; only "Line" and "XY"
            ' change them.
            Type = value
            setupmenus()
        End Set
    End Property

    Public Property GraphRanges() As GraphRange()
        Get
            Return Ranges
        End Get
        Set(ByVal value As GraphRange())
            ' The array reference is stored, not copied. The fit-line handlers later grow it with
            ' ReDim Preserve, which puts a new, longer array in this field and leaves the caller's
            ' array at its old length.
            Ranges = value
        End Set
    End Property

    ''' <summary>
    ''' Syncs the caption and the statistics menu items with the current title, options and type. It
    ''' is called from the Title and GraphOptions setters and at the start of every paint, so state
    ''' set in any order is corrected by the next repaint.
    ''' </summary>
    Private Sub ConfigureForm()
        Me.Text = Title
        ' Uses VB Or, so both comparisons are evaluated. A Nothing options string compares equal
        ' to an empty string rather than failing.
        If GraphOptionsEnabled = "Standard Control" Or GraphType = "XY" Then
            SummaryStatisticsToolStripMenuItem.Enabled = True
            tsbStats.Enabled = True
        Else
            SummaryStatisticsToolStripMenuItem.Enabled = False
            tsbStats.Enabled = False
        End If
    End Sub

    Private Sub frmGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The window size is saved on close into the Defaults section of the current database
        ' definition file, under the same keys that Load reads.
        Dim inifile As New IniFile(CurrentDBDefFile)
        inifile.WriteInteger("Defaults", "GraphFormXSize", Me.Width)
        inifile.WriteInteger("Defaults", "GraphFormYSize", Me.Height)
    End Sub

    Private Sub frmGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim inifile As New IniFile(CurrentDBDefFile)

        ' Both keys fall back to 500 pixels when the file has no saved size.
        Me.Width = inifile.GetInteger("Defaults", "GraphFormXSize", 500)
        Me.Height = inifile.GetInteger("Defaults", "GraphFormYSize", 500)

    End Sub

    Private Sub frmGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The layout depends on Panel1's size (fonts scale with its height), so any form resize
        ' forces a full redraw of the graph.
        Panel1.Invalidate()


    End Sub


    Private Sub ToolStripContainer1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ToolStripContainer1.Paint

    End Sub

    ''' <summary>
    ''' Draws a rectangle whose top and left are absolute pixel positions, while bot and right are
    ''' distances in from the bottom and right edges of the PlotWidth by PlotHeight area. For
    ''' example, with PlotWidth 700, left 60 and right 150, the vertical edges fall at x 60 and x
    ''' 550. Drawing errors are discarded, so a failed frame does not abort the caller.
    ''' </summary>
    Private Sub drawbox(ByVal g As Graphics, ByVal top As Single, ByVal bot As Single, ByVal left As Single, ByVal right As Single)
        Try
            g.DrawLine(Pens.Black, left, top, PlotWidth - right, top)
            g.DrawLine(Pens.Black, left, PlotHeight - bot, PlotWidth - right, PlotHeight - bot)
            g.DrawLine(Pens.Black, PlotWidth - right, top, PlotWidth - right, PlotHeight - bot)
            g.DrawLine(Pens.Black, left, top, left, PlotHeight - bot)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Panel1_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.MouseCaptureChanged


    End Sub

    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick

    End Sub

    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown

    End Sub

    Private Sub Panel1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.MouseHover

    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        ' The position is stored before the search because GetClosestPoint measures from these
        ' fields, not from the event arguments.
        MouseHoverX = e.X
        MouseHoverY = e.Y
        Try
            ToolTip1.UseFading = True
            ' GetClosestPoint uses the scale and margins left by the last paint, so tooltips match
            ' what is on screen only while the panel has not changed since then.
            GetClosestPoint()
            ' A positive index means a point of the first series lies within 10 pixels of the
            ' cursor.
            If ClosestPoint > 0 Then
                Dim ttlabel As String = ""
                If GraphType = "Line" Then
                    ' For a line graph the tooltip stacks the series name, the point's label, its
                    ' tag and its Y value, separated by carriage returns. The same index is used
                    ' into Labels, Tags and YValues, so those arrays must be at least as long as
                    ' the point index.
                    ttlabel = Ranges(ClosestRange).Name + vbCr + Ranges(ClosestRange).Labels(ClosestPoint) + vbCr + Ranges(ClosestRange).Tags(ClosestPoint) + vbCr + CStr(Ranges(ClosestRange).YValues(ClosestPoint)) + vbCr

                End If
                If GraphType = "XY" Then
                    ttlabel = Ranges(ClosestRange).Name + vbCr + "(" + CStr(Ranges(ClosestRange).XValues(ClosestPoint)) + "," + CStr(Ranges(ClosestRange).YValues(ClosestPoint)) + ")"
                End If
                ' SetToolTip attaches the text to the panel for hovering. Show displays it at once
                ' against the form for 5000 ms.
                ToolTip1.SetToolTip(Panel1, ttlabel)

                ToolTip1.Show(ttlabel, Me, 5000)
                ' The match is cleared after showing so the next mouse move starts a fresh search.
                ClosestPoint = 0
                ClosestRange = 0
            Else
                ' With no point in range the tooltip is removed from the form.
                ToolTip1.Hide(Me)
            End If
        Catch ex As Exception
            ' Errors such as an index past the end of Labels or Tags are only printed to the debug
            ' output, so the mouse stays responsive.
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp

    End Sub


    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' Re-syncs caption and menus on every repaint, so property changes made in any order are
        ' reflected here.
        ConfigureForm()

        ' The nearest-point search restarts with each paint. ClosestRange starts at 1 because only
        ' the first series is searched.
        ClosestPoint = 0
        ClosestRange = 1
        ClosestPointDist = 1.0E+40
        Dim xrs As Double
        Dim firstx As Double
        Dim firsty As Double
        Dim counter As Integer
        Dim px As Integer
        Dim py As Integer

        Try


            Dim paintgraphics As System.Drawing.Graphics
            paintgraphics = e.Graphics
            ' The whole panel is cleared to white; the previous frame is discarded.
            paintgraphics.Clear(Color.White)
            MarginWidth = 2
            paintgraphics.PageUnit = GraphicsUnit.Pixel
            ' The plot area is the full panel in pixels; all later coordinates are offsets within
            ' it.
            PlotWidth = Panel1.Width
            PlotHeight = Panel1.Height
            ' These 1-pixel margins draw an outer frame around the whole panel before the real
            ' margins are worked out.
            TopMargin = 1
            LeftMargin = 1
            BottomMargin = 1
            RightMargin = 1
            drawbox(paintgraphics, TopMargin, BottomMargin, LeftMargin, RightMargin)
            Dim TitleFont As Font
            ' Font pixel sizes grow with the square root of the panel height over a different
            ' divisor per font. With a 600-pixel panel, the title is sqrt(300) ≈ 17.3, axis titles
            ' sqrt(200) ≈ 14.1, axis numbers sqrt(150) ≈ 12.2 and legend text sqrt(120) ≈ 11.0
            ' pixels.
            TitleFont = New System.Drawing.Font("Arial", CSng(Math.Sqrt(PlotHeight / 2)), FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
            Dim AxisTitlesFont As Font
            AxisTitlesFont = New System.Drawing.Font("Arial", CSng(Math.Sqrt(PlotHeight / 3)), FontStyle.Bold, GraphicsUnit.Pixel)
            Dim AxisNumbersFont As Font
            AxisNumbersFont = New System.Drawing.Font("Arial", CSng(Math.Sqrt(PlotHeight / 4)), FontStyle.Regular, GraphicsUnit.Pixel)
            Dim LegendFont As Font
            LegendFont = New System.Drawing.Font("Arial", CSng(Math.Sqrt(PlotHeight / 5)), FontStyle.Regular, GraphicsUnit.Pixel)
            Dim TitleSize
            ' TitleSize is untyped, so its width and height are read late-bound from the SizeF
            ' that MeasureString returns.
            TitleSize = paintgraphics.MeasureString(Title, TitleFont)

            ' The plot starts 4 pixels below the title's measured height, matching the y of 4 used
            ' when the title is drawn.
            TopMargin = 4 + TitleSize.height

            ' These are provisional proportional margins; each graph type replaces the left, right
            ' and bottom values below. With a 700-pixel width they are about 23, 100 and 23.
            LeftMargin = PlotWidth / 30

            RightMargin = PlotWidth / 7
            BottomMargin = PlotWidth / 30

            Me.Text = Title
            ' The title is centred horizontally by subtracting its measured width from the panel
            ' width and halving the result.
            paintgraphics.DrawString(Title, TitleFont, Brushes.Black, CSng((PlotWidth - TitleSize.width) / 2), 4)
            Dim YaxisLabelLength As Double = 0
            ' Unlocked bounds start inverted: the max begins at 1.0E-30 and the min at 1.0E+30, so
            ' the first data value replaces both. Locked bounds start from the filter values.
            If Not YScaleMaxFlag Then YScaleMax = 1.0E-30 Else YScaleMax = yFilterMax
            If Not YSCaleMinFlag Then YScaleMin = 1.0E+30 Else YScaleMin = yFilterMin

            If Not XScaleMaxFlag Then XScaleMax = 1.0E-30 Else XScaleMax = xFilterMax
            If Not XSCaleMinFlag Then XScaleMin = 1.0E+30 Else XScaleMin = xFilterMin

            ' The per-series arrays share Ranges' upper bound, so totalpoints(i) and
            ' actualpoints(i) line up with Ranges(i), and slot 0 stays unused.
            Dim u As Integer = UBound(Ranges)
            Dim totalpoints(u) As Integer
            Dim actualpoints(u) As Integer

            Try
                For i As Integer = 1 To u
                    ' A series' point count is taken as the upper bound of its X array, since
                    ' points are read from index 1.
                    totalpoints(i) = UBound(Ranges(i).XValues)

                    ' Parity, regression and RMA lines are left out of auto-scaling. Their end
                    ' points are derived from the current bounds and would otherwise feed back
                    ' into them.
                    If Ranges(i).Name <> "Parity (x=y)" And Microsoft.VisualBasic.Left(Ranges(i).Name, 3) <> "RMA" And Microsoft.VisualBasic.Left(Ranges(i).Name, 10) <> "Regression" Then
                        For j As Integer = 1 To UBound(Ranges(i).XValues)
                            ' Pairs where either value reads as null through NullSafeString do not
                            ' affect the scale.
                            If NullSafeString(Ranges(i).XValues(j), "Null") <> "Null" And NullSafeString(Ranges(i).YValues(j), "Null") <> "Null" Then
                                Try
                                    ' Each unlocked bound widens to include the point. A locked
                                    ' bound ignores the data entirely.
                                    If Ranges(i).XValues(j) > XScaleMax And Not XScaleMaxFlag Then XScaleMax = Ranges(i).XValues(j)

                                    If Ranges(i).XValues(j) < XScaleMin And Not XSCaleMinFlag Then XScaleMin = Ranges(i).XValues(j)

                                    If Ranges(i).YValues(j) > YScaleMax And Not YScaleMaxFlag Then YScaleMax = Ranges(i).YValues(j)

                                    If Ranges(i).YValues(j) < YScaleMin And Not YSCaleMinFlag Then YScaleMin = Ranges(i).YValues(j)

                                    ' The widest point label is measured here. The line graph uses
                                    ' it as room for vertical x-axis labels in the bottom margin.
                                    Dim YaxisLabelSize = paintgraphics.MeasureString(Ranges(i).Labels(j).ToString, AxisNumbersFont)
                                    If YaxisLabelSize.width > YaxisLabelLength Then YaxisLabelLength = YaxisLabelSize.width
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Numeric limits on the first series override the data extent. They run after the scan
            ' but before the locks, so filter-locked bounds still win.
            If IsNumeric(Ranges(1).XMax) Then XScaleMax = Ranges(1).XMax
            If IsNumeric(Ranges(1).YMax) Then YScaleMax = Ranges(1).YMax
            If IsNumeric(Ranges(1).XMin) Then XScaleMin = Ranges(1).XMin
            If IsNumeric(Ranges(1).YMin) Then YScaleMin = Ranges(1).YMin

            ' The locks are applied last, so a locked bound takes the filter value whatever the
            ' data or the first series' limits say.
            If YScaleMaxFlag Then YScaleMax = yFilterMax
            If YSCaleMinFlag Then YScaleMin = yFilterMin

            If XScaleMaxFlag Then XScaleMax = xFilterMax
            If XSCaleMinFlag Then XScaleMin = xFilterMin

            ' The major grid step is a power of ten a tenth the size of the rounded range. For a
            ' range from 0.03 to 0.47, log10(0.44) ≈ -0.36 rounds to 0, so the step yrs is 10^0/10
            ' = 0.1.
            Dim yrs As Double = YScaleMax - YScaleMin

            yrs = Math.Log10(yrs)
            yrs = Math.Round(yrs)
            yrs = 10 ^ yrs / 10
            Dim firsty1 As Double
            ' The grid starts from YScaleMin rounded down to a multiple of 1/yrs. With min 0.03
            ' and yrs 0.1, Int(0.003)/0.1 gives 0, so major lines fall at 0.1, 0.2, 0.3 and 0.4.
            firsty1 = Int(YScaleMin * yrs) / yrs

            'Determine the graphic Range and control for a single X value

            If YScaleMin = 0 And YScaleMax = 1.0E-30 And Me.GraphType = "Line" Then

                ' A line graph whose max never rose above its start value and whose min is 0 gets
                ' a fixed 0 to 0.1 scale with a step of 0.01, so there is a range to divide by.
                YScaleMin = 0
                YScaleMax = 0.1
                yrs = 0.01
            End If

            ' When every line value is equal, the range would be zero. The scale is reset to run
            ' from 0 to twice the value, so all values 5 give 0 to 10, yrs 1 and a grid start of
            ' 0.
            If YScaleMin = YScaleMax And Me.GraphType = "Line" Then
                YScaleMin = YScaleMin - YScaleMin
                YScaleMax = YScaleMax + YScaleMax
                yrs = (YScaleMax - YScaleMin) / 10
                firsty1 = Int(YScaleMin * yrs) / yrs
            End If


            Dim xaxislabellength As Double
            Dim MeasXAxisTitle = paintgraphics.MeasureString(Me.XAxisTitle, AxisNumbersFont)
            ' The bottom margin must hold the widest point label drawn vertically, plus 4 pixels,
            ' plus the x title and 2 pixels of spacing.
            xaxislabellength = YaxisLabelLength + 4

            BottomMargin = xaxislabellength + MeasXAxisTitle.height + 2

            If Me.GraphType = "Line" Then

                Dim YaxisTitlesFormat As New StringFormat()

                ' With the vertical direction flag, text runs top to bottom. The same format
                ' rotates both the y title and the x-axis point labels.
                YaxisTitlesFormat.FormatFlags = StringFormatFlags.DirectionVertical
                paintgraphics.DrawString(XAxisTitle, AxisTitlesFont, Brushes.Black, PlotWidth / 2 - MeasXAxisTitle.width / 2, PlotHeight - MeasXAxisTitle.height - 2)

                Dim MeasYAxisTitle = paintgraphics.MeasureString(Me.YAxisTitle, AxisTitlesFont)

                ' The rotated y title is centred vertically using its measured width, which
                ' becomes its height once rotated.
                paintgraphics.DrawString(YAxisTitle, AxisTitlesFont, Brushes.Black, 2, CSng(PlotHeight / 2 - MeasYAxisTitle.width / 2), YaxisTitlesFormat)

                ' The left margin holds the rotated title's thickness, 4 pixels and the text width
                ' of the y maximum, which stands in for the widest tick label.
                LeftMargin = MeasYAxisTitle.height + 4 + paintgraphics.MeasureString(YScaleMax.ToString, AxisNumbersFont).Width


                'Line graph legend outside the plot area
                Dim LegendTopMargin As Single

                'Legend Title ***

                Dim LegendLineHeight
                LegendTopMargin = 10

                ' One legend row is the height of the word "Legend" in the axis-title font; series
                ' rows are stacked at multiples of it.
                LegendLineHeight = paintgraphics.MeasureString("Legend", AxisTitlesFont).Height

                Dim LegendTitleLeftMargin As Single

                'Get the max legend text length
                LegendTitleLeftMargin = paintgraphics.MeasureString("Legend", TitleFont).Width

                ' The legend column is as wide as the widest of the heading and every series name.
                For j As Integer = 1 To u
                    If paintgraphics.MeasureString(Ranges(j).Name, AxisTitlesFont).Width > LegendTitleLeftMargin Then LegendTitleLeftMargin = paintgraphics.MeasureString(Ranges(j).Name, AxisTitlesFont).Width
                Next

                ' The extra 6 plus 30 pixels leave room for the sample line drawn from PlotWidth -
                ' 34 to PlotWidth - 3.
                RightMargin = LegendTitleLeftMargin + 6 + 30

                ' The heading sits half a row above the first series row, 10 pixels below the top
                ' margin.
                paintgraphics.DrawString("Legend", TitleFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(LegendTopMargin + TopMargin - 0.5 * LegendLineHeight))

                Dim legendline As Integer
                For legendline = 1 To u
                    'display only if there is at least one point to plot
                    If Ranges(legendline).PointCount > 0 Then
                        ' Series rows start at row 1 and use the series index, so skipped empty
                        ' series leave gaps rather than closing up.
                        paintgraphics.DrawString(Ranges(legendline).Name, AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(LegendTopMargin + TopMargin + LegendLineHeight * legendline))
                        Dim pen As New Pen(Ranges(legendline).Colour, Ranges(legendline).LineWeight)

                        pen.DashStyle = Ranges(legendline).Dashstyle
                        ' The sample line uses the series' colour, weight and dash style and is
                        ' drawn through the middle of its row.
                        paintgraphics.DrawLine(pen, PlotWidth - 34, CSng(LegendTopMargin + TopMargin + LegendLineHeight * legendline + LegendLineHeight / 2), PlotWidth - 3, CSng(LegendTopMargin + TopMargin + LegendLineHeight * legendline + LegendLineHeight / 2))

                    End If

                Next
                'Add record count to legend on last line
                paintgraphics.DrawString("n=" & CStr(totalpoints(1)), AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(LegendTopMargin + TopMargin + LegendLineHeight * legendline))

                ' This is the step between drawn x labels. The plot width divided by the text
                ' height gives how many labels fit. For example, with 200 points and 490 pixels
                ' over 20-pixel text, 24.5 fit, so Int(200/24.5) = 8 and every eighth label is
                ' drawn.
                Dim xaxislabels As Integer = Int(totalpoints(1) / ((PlotWidth - LeftMargin - RightMargin) / (MeasYAxisTitle.Height)))
                ' With fewer points than label slots the division gives 0, so the step is raised
                ' to 1 to draw every label.
                If xaxislabels < 1 Then xaxislabels = 1
                Try
                    For j As Integer = 1 To totalpoints(1) Step xaxislabels
                        ' Each point owns an equal slot of the plot width and sits at its centre,
                        ' at (j - 0.5) slots. With 10 points over 490 pixels, point 1 is 24.5
                        ' pixels right of the margin. Half the text height is subtracted so the
                        ' vertical label centres on it.
                        paintgraphics.DrawString(Ranges(1).Labels(j).ToString, AxisNumbersFont, Brushes.Black, CSng(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / totalpoints(1) * (j - 0.5) - MeasYAxisTitle.Height / 2), PlotHeight - BottomMargin + 2, YaxisTitlesFormat)
                    Next
                Catch ex As Exception

                End Try

                Dim tmpyrs As Int64 = 0

                'creat range of numbers in 0-10 range reflecting spacing
                xrs = yrs / 10
                ' Minor grid lines are a tenth of the major step. The Decimal loop variable avoids
                ' the drift that repeated Double additions would give.
                For i As Decimal = firsty1 + xrs To YScaleMax Step xrs
                    If i > YScaleMin And i < YScaleMax Then
                        ' The value v maps to TopMargin + (YScaleMax - v) × innerHeight /
                        ' (YScaleMax - YScaleMin). With 0 to 0.5 over 400 pixels, v = 0.1 lands
                        ' 320 pixels below the top margin.
                        paintgraphics.DrawLine(Pens.LightGray, CInt(LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin), CInt(PlotWidth - RightMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin))
                    End If

                Next
                ' creat range of numbers in 0-1000,000 reflecting markings
                For i As Decimal = firsty1 + yrs To YScaleMax Step yrs
                    ' Lines at the exact bounds are skipped because the plot frame drawn at the
                    ' end covers them.
                    If i > YScaleMin And i < YScaleMax Then
                        paintgraphics.DrawLine(Pens.Gray, CInt(LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin), CInt(PlotWidth - RightMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin))

                        ' Tick labels are right-aligned 2 pixels left of the plot and centred
                        ' vertically on their grid line.
                        paintgraphics.DrawString(CStr(i), AxisNumbersFont, Brushes.Black, LeftMargin - 2 - paintgraphics.MeasureString(i.ToString, AxisNumbersFont).Width, CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin) - paintgraphics.MeasureString(i.ToString, AxisNumbersFont).Height / 2)

                    End If
                Next

                ' Every series is drawn against the x slots of the first series, using
                ' totalpoints(1) as the count, so each series needs at least that many Y values.
                For counter = 1 To u

                    Try
                        ' firsty carries the previous point's value, so each step draws a segment
                        ' from point i - 1 to point i.
                        firsty = Ranges(counter).YValues(1)
                        Dim pen As New Pen(Ranges(counter).Colour, Ranges(counter).LineWeight)
                        pen.DashStyle = Ranges(counter).Dashstyle
                        Dim RelationBrush As New SolidBrush(Ranges(counter).Colour)
                        Dim i As Integer
                        ' px and py computed in this loop are the previous point's pixel, at slot
                        ' i - 1.5, so markers, tags and the nearest-point match all refer to point
                        ' i - 1.
                        For i = 2 To totalpoints(1)
                            'Points need to be checked only for first range

                            paintgraphics.DrawLine(pen, CInt(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / totalpoints(1) * (i - 0.5)), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - Ranges(counter).YValues(i)) + TopMargin), CInt(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / totalpoints(1) * (i - 1.5)), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin))
                            py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin)
                            px = CInt(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / totalpoints(1) * (i - 1.5))

                            If counter = 1 Then
                                If Distance2D(px, py, MouseHoverX, MouseHoverY) < ClosestPointDist Then
                                    ClosestPointDist = Distance2D(px, py, MouseHoverX, MouseHoverY)
                                    ' A match counts only within 10 pixels. A nearer point that is
                                    ' still outside that radius clears any earlier match.
                                    If ClosestPointDist < 10 Then
                                        ClosestPoint = i - 1
                                        ClosestRange = counter
                                    Else
                                        ClosestPoint = 0
                                        ClosestRange = counter
                                    End If
                                End If
                            End If

                            ' The marker is a filled circle of radius LineWeight centred on the
                            ' point. The outline is a full 360° pie, and the fill uses 359°.
                            If Ranges(counter).DrawPoints Then
                                Dim Pt1 As New Rectangle(px - Ranges(counter).LineWeight, py - Ranges(counter).LineWeight, Ranges(counter).LineWeight * 2, Ranges(counter).LineWeight * 2)
                                paintgraphics.DrawPie(pen, Pt1, 0, 360)
                                paintgraphics.FillPie(RelationBrush, Pt1, 0, 359)
                            End If

                            ' Tags are drawn beside points only when the series asks for labels
                            ' and the tooltips toolbar button is checked.
                            If Ranges(counter).DrawLabels And tsbToolTips.Checked Then
                                paintgraphics.DrawString(Ranges(counter).Tags(i - 1), LegendFont, Brushes.Black, px, py)
                            End If

                            firsty = Ranges(counter).YValues(i)
                        Next

                        'Draw plot point for last point and its label - (minor code duplication)
                        If Ranges(counter).DrawPoints Then
                            ' After the loop, i is totalpoints(1) + 1, so i - 1.5 is the last slot
                            ' centre and firsty holds the last value.
                            py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin)
                            px = CInt(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / totalpoints(1) * (i - 1.5))


                            Dim Pt1 As New Rectangle(px - Ranges(counter).LineWeight, py - Ranges(counter).LineWeight, Ranges(counter).LineWeight * 2, Ranges(counter).LineWeight * 2)
                            paintgraphics.DrawPie(pen, Pt1, 0, 360)
                            paintgraphics.FillPie(RelationBrush, Pt1, 0, 359)

                            ' The last point is matched the same way as the others, so hovering
                            ' the final point also gives a tooltip index.
                            If counter = 1 Then
                                If Distance2D(px, py, MouseHoverX, MouseHoverY) < ClosestPointDist Then
                                    ClosestPointDist = Distance2D(px, py, MouseHoverX, MouseHoverY)
                                    ClosestPointDist = Distance2D(px, py, MouseHoverX, MouseHoverY)
                                    If ClosestPointDist < 10 Then
                                        ClosestPoint = i - 1
                                        ClosestRange = counter
                                    Else
                                        ClosestPoint = 0
                                        ClosestRange = counter
                                    End If
                                End If
                            End If

                        End If
                        ' The last tag is lifted 10 pixels above the point.
                        If Ranges(counter).DrawLabels And tsbToolTips.Checked Then
                            paintgraphics.DrawString(Ranges(counter).Tags(i - 1), LegendFont, Brushes.Black, px, py - 10)
                        End If
                    Catch ex As Exception

                    End Try


                Next
            End If
            ' The XY layout measures legend, filter text and tick labels first, then sets left and
            ' bottom margins from them before drawing grid and series.
            If GraphType = "XY" Then

                'rotate axis labels on XY graph
                Dim RotatedAxisTitlesFormat As New StringFormat()
                ' This vertical format is used only for the y-axis title; x tick labels stay
                ' horizontal.
                RotatedAxisTitlesFormat.FormatFlags = StringFormatFlags.DirectionVertical

                paintgraphics.DrawString(XAxisTitle, AxisTitlesFont, Brushes.Black, PlotWidth / 2 - MeasXAxisTitle.width / 2, PlotHeight - MeasXAxisTitle.height - 2)

                Dim MeasYAxisTitle = paintgraphics.MeasureString(YAxisTitle, AxisTitlesFont)

                paintgraphics.DrawString(YAxisTitle, AxisTitlesFont, Brushes.Black, 2, CSng(PlotHeight / 2 - MeasYAxisTitle.width / 2), RotatedAxisTitlesFormat)

                ' This provisional left margin is replaced further down once the tick labels have
                ' been measured.
                LeftMargin = MeasYAxisTitle.height + 4 + paintgraphics.MeasureString(YScaleMax.ToString, AxisNumbersFont).Width
                Dim LegendLineHeight
                LegendLineHeight = paintgraphics.MeasureString("Legend", AxisTitlesFont).Height

                Dim LegendMaxWidth As Single
                LegendMaxWidth = paintgraphics.MeasureString("Legend", TitleFont).Width

                For j As Integer = 1 To u
                    If paintgraphics.MeasureString(Ranges(j).Name, AxisTitlesFont).Width > LegendMaxWidth Then LegendMaxWidth = paintgraphics.MeasureString(Ranges(j).Name, AxisTitlesFont).Width
                Next

                ' As in the line graph, 36 extra pixels leave room for the 31-pixel sample line
                ' and its spacing.
                RightMargin = LegendMaxWidth + 6 + 30

                ' The heading sits three quarters of a row below the top margin, and series names
                ' start at row 2.
                paintgraphics.DrawString("Legend", TitleFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(TopMargin + 0.75 * LegendLineHeight))

                For j As Integer = 1 To u
                    ' Series j is drawn on row j + 1, so with u series the names fill rows 2 to u
                    ' + 1.
                    paintgraphics.DrawString(Ranges(j).Name, AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(TopMargin + LegendLineHeight * (j + 1)))
                    Dim pen As New Pen(Ranges(j).Colour, Ranges(j).LineWeight)
                    ' A sample line is shown only for series drawn with lines, and a marker only
                    ' for series drawn with points, so the legend mirrors each style.
                    If Ranges(j).DrawLine Then paintgraphics.DrawLine(pen, PlotWidth - 34, CSng(TopMargin + LegendLineHeight * (j + 1) + LegendLineHeight / 2), PlotWidth - 3, CSng(TopMargin + LegendLineHeight * (j + 1) + LegendLineHeight / 2))
                    If Ranges(j).DrawPoints Then
                        ' Both terms are the row's middle, so py is simply the vertical centre of
                        ' row j + 1.
                        py = ((TopMargin + LegendLineHeight * (j + 1) + LegendLineHeight / 2) + (TopMargin + LegendLineHeight * (j + 1) + LegendLineHeight / 2)) / 2
                        ' The marker is centred on the sample line's span. (PlotWidth - 34 +
                        ' PlotWidth - 3)/2 is PlotWidth - 18.5, which the Integer assignment
                        ' rounds.
                        px = (PlotWidth - 34 + (PlotWidth - 3)) / 2
                        Dim Pt1 As New Rectangle(px - Ranges(j).LineWeight, py - Ranges(j).LineWeight, Ranges(j).LineWeight * 2, Ranges(j).LineWeight * 2)
                        paintgraphics.DrawPie(Pens.Black, Pt1, 0, 360)
                        paintgraphics.FillPie(Brushes.Black, Pt1, 0, 359)
                    End If


                Next
                ' Filter ranges appear only after the filter dialog has been accepted. They go on
                ' rows u + 3 and u + 4, leaving row u + 2 for the point count.
                If Filtered Then
                    Dim strxfilter As String = "Filter X (" & xFilterMin & "-" & xFilterMax & ")"
                    Dim stryfilter As String = "Filter Y (" & yFilterMin & "-" & yFilterMax & ")"
                    paintgraphics.DrawString(strxfilter, AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(TopMargin + LegendLineHeight * (u + 3)))
                    paintgraphics.DrawString(stryfilter, AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(TopMargin + LegendLineHeight * (u + 4)))
                End If

                'Determine the graphic Range and control for a single X value
                Dim maxYaxislabellength As Integer = -9999999
                ' The left margin must fit the widest major y tick label, so each label is
                ' measured before anything is drawn.
                For h As Decimal = firsty1 + yrs To YScaleMax Step yrs
                    If paintgraphics.MeasureString(h.ToString, AxisNumbersFont).Width > maxYaxislabellength Then maxYaxislabellength = paintgraphics.MeasureString(h.ToString, AxisNumbersFont).Width
                Next

                LeftMargin = maxYaxislabellength + MeasYAxisTitle.height + 4

                ' X ticks use the same rule as Y. For example, X from 0 to 250 gives log10(250) ≈
                ' 2.4, rounded to 2, so the step is 10, and the start is Int(0 × 10)/10 = 0.
                xrs = XScaleMax - XScaleMin
                xrs = Math.Log10(xrs)
                xrs = Math.Round(xrs)
                xrs = 10 ^ xrs / 10
                Dim firstx1 As Double
                firstx1 = Int(XScaleMin * xrs) / xrs

                maxYaxislabellength = -9999999
                For h As Decimal = firstx1 + xrs To XScaleMax Step xrs
                    If paintgraphics.MeasureString(h.ToString, AxisNumbersFont).Width > maxYaxislabellength Then maxYaxislabellength = paintgraphics.MeasureString(h.ToString, AxisNumbersFont).Width
                Next

                ' The bottom margin uses the widest x tick label's width, plus the title's height,
                ' plus 4 pixels.
                BottomMargin = maxYaxislabellength + MeasYAxisTitle.height + 4

                'creat range of numbers in 0-10 range reflecting spacing
                Dim yminorstep As Double = yrs / 10
                ' The y grid is drawn only after both final margins are known, so lines and labels
                ' line up with the plotted points.
                For i As Decimal = firsty1 + yminorstep To YScaleMax Step yminorstep
                    If i > YScaleMin And i < YScaleMax Then
                        paintgraphics.DrawLine(Pens.LightGray, CInt(LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin), CInt(PlotWidth - RightMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin))
                    End If
                Next
                ' creat range of numbers in 0-1000,000 reflecting markings
                For i As Decimal = firsty1 + yrs To YScaleMax Step yrs
                    If i > YScaleMin And i < YScaleMax Then
                        paintgraphics.DrawLine(Pens.Gray, CInt(LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin), CInt(PlotWidth - RightMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin))
                        paintgraphics.DrawString(CStr(i), AxisNumbersFont, Brushes.Black, LeftMargin - 2 - paintgraphics.MeasureString(i.ToString, AxisNumbersFont).Width, CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - CDbl(i)) + TopMargin) - paintgraphics.MeasureString(i.ToString, AxisNumbersFont).Height / 2)
                    End If
                Next
                'creat range of numbers in 0-10 range reflecting spacing
                Dim xminorstep As Double = xrs / 10
                ' The value v maps to LeftMargin + (v - XScaleMin) × innerWidth / (XScaleMax -
                ' XScaleMin). Labels are centred under their line at the bottom edge of the plot.
                For i As Decimal = firstx1 + xminorstep To XScaleMax Step xminorstep
                    If i > XScaleMin And i < XScaleMax Then
                        paintgraphics.DrawLine(Pens.LightGray, CInt((PlotWidth - RightMargin - LeftMargin) / (XScaleMax - XScaleMin) * (CDbl(i) - XScaleMin)) + LeftMargin, CInt(TopMargin), CInt((PlotWidth - RightMargin - LeftMargin) / (XScaleMax - XScaleMin) * (CDbl(i) - XScaleMin)) + LeftMargin, CInt(PlotHeight - BottomMargin))
                    End If
                Next
                ' creat range of numbers in 0-1000,000 reflecting markings
                For i As Decimal = firstx1 + xrs To XScaleMax Step xrs
                    If i > XScaleMin And i < XScaleMax Then
                        paintgraphics.DrawLine(Pens.Gray, CInt((PlotWidth - RightMargin - LeftMargin) / (XScaleMax - XScaleMin) * (CDbl(i) - XScaleMin) + LeftMargin), CInt(TopMargin), CInt((PlotWidth - RightMargin - LeftMargin) / (XScaleMax - XScaleMin) * (CDbl(i) - XScaleMin) + LeftMargin), CInt(PlotHeight - BottomMargin))
                        paintgraphics.DrawString(CStr(i), AxisNumbersFont, Brushes.Black, CInt((PlotWidth - RightMargin - LeftMargin) / (XScaleMax - XScaleMin) * (CDbl(i) - XScaleMin) + LeftMargin) - paintgraphics.MeasureString(i.ToString, AxisNumbersFont).Width / 2, CInt(PlotHeight - BottomMargin))
                    End If
                Next

                For counter = 1 To u
                    Try
                        ' Only the first series skips forward to its first point inside the
                        ' filter; the other series start from point 1.
                        Dim firstplotted As Int64 = 1
                        If counter = 1 Then
                            For i As Integer = 1 To totalpoints(counter)
                                If Ranges(counter).YValues(i) <= yFilterMax And Ranges(counter).YValues(i) >= yFilterMin And Ranges(counter).XValues(i) >= xFilterMin And Ranges(counter).XValues(i) <= xFilterMax Then
                                    firstplotted = i
                                    Exit For
                                End If
                            Next
                        End If
                        ' The segment loop starts from the first plotted point, so earlier points
                        ' outside the filter are not joined to the line.
                        firsty = Ranges(counter).YValues(firstplotted)
                        firstx = Ranges(counter).XValues(firstplotted)

                        Dim pen As New Pen(Ranges(counter).Colour, Ranges(counter).LineWeight)

                        ' A segment and marker are drawn when the previous point is inside the
                        ' filter, or when the series is a parity, regression or RMA line. VB And
                        ' binds tighter than Or, so the four bound tests form one group.
                        For i As Integer = firstplotted + 1 To totalpoints(counter)
                            'Points need to be checked only for first range
                            If firsty <= yFilterMax And firsty >= yFilterMin And firstx >= xFilterMin And firstx <= xFilterMax Or Ranges(counter).Name = "Parity (x=y)" Or Microsoft.VisualBasic.Left(Ranges(counter).Name, 10) = "Regression" Or Microsoft.VisualBasic.Left(Ranges(counter).Name, 3) = "RMA" Then
                                ' actualpoints counts the points that passed the test, giving the
                                ' n shown under the legend.
                                actualpoints(counter) = actualpoints(counter) + 1
                                ' The segment joins point i to the previous point when the series
                                ' draws lines.
                                If Ranges(counter).DrawLine Then paintgraphics.DrawLine(pen, CInt((PlotWidth - LeftMargin - RightMargin) / (XScaleMax - XScaleMin) * (Ranges(counter).XValues(i) - XScaleMin) + LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - Ranges(counter).YValues(i)) + TopMargin), CInt((PlotWidth - LeftMargin - RightMargin) / (XScaleMax - XScaleMin) * (firstx - XScaleMin) + LeftMargin), CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin))
                                ' XY markers are black regardless of the series colour and are
                                ' drawn at the previous point.
                                If Ranges(counter).DrawPoints Then
                                    py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin)
                                    px = CInt((PlotWidth - LeftMargin - RightMargin) / (XScaleMax - XScaleMin) * (firstx - XScaleMin) + LeftMargin)

                                    Dim Pt1 As New Rectangle(px - Ranges(counter).LineWeight, py - Ranges(counter).LineWeight, Ranges(counter).LineWeight * 2, Ranges(counter).LineWeight * 2)
                                    paintgraphics.DrawPie(Pens.Black, Pt1, 0, 360)
                                    paintgraphics.FillPie(Brushes.Black, Pt1, 0, 359)
                                    If counter = 1 Then
                                        If Distance2D(px, py, MouseHoverX, MouseHoverY) < ClosestPointDist Then
                                            ClosestPointDist = Distance2D(px, py, MouseHoverX, MouseHoverY)
                                            If ClosestPointDist < 10 Then
                                                ' The match index is i - 1 because px and py belong
                                                ' to the previous point.
                                                ClosestPoint = i - 1
                                                ClosestRange = counter
                                            Else
                                                ClosestPoint = 0
                                                ClosestRange = counter
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            firsty = Ranges(counter).YValues(i)
                            firstx = Ranges(counter).XValues(i)

                        Next

                        'Draw plot point for last point and its label - (minor code duplication)
                        If Ranges(counter).DrawLabels Then
                            ' Labels are written for every point from firstplotted on, 5 pixels to
                            ' the right, without the filter test that the segments use.
                            For i As Integer = firstplotted To totalpoints(counter)
                                py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - Ranges(counter).YValues(i)) + TopMargin)
                                px = CInt((PlotWidth - LeftMargin - RightMargin) / (XScaleMax - XScaleMin) * (Ranges(counter).XValues(i) - XScaleMin) + LeftMargin)
                                paintgraphics.DrawString(Ranges(counter).Labels(i), LegendFont, Brushes.Black, px + 5, py)
                            Next
                        End If

                        ' The final point is counted and marked separately because the loop
                        ' handles each point only as the previous one.
                        If (firsty <= yFilterMax And firsty >= yFilterMin And firstx >= xFilterMin And firstx <= xFilterMax) Or Ranges(counter).Name = "Parity (x=y)" Or Microsoft.VisualBasic.Left(Ranges(counter).Name, 10) = "Regression" Then
                            actualpoints(counter) = actualpoints(counter) + 1
                            If Ranges(counter).DrawPoints Then

                                py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - firsty) + TopMargin)
                                px = CInt((PlotWidth - LeftMargin - RightMargin) / (XScaleMax - XScaleMin) * (firstx - XScaleMin) + LeftMargin)
                                Dim Pt1 As New Rectangle(px - Ranges(counter).LineWeight, py - Ranges(counter).LineWeight, Ranges(counter).LineWeight * 2, Ranges(counter).LineWeight * 2)
                                paintgraphics.DrawPie(Pens.Black, Pt1, 0, 360)
                                paintgraphics.FillPie(Brushes.Black, Pt1, 0, 359)
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                Next
                ' After the loop, counter is u + 1, so the first series' drawn-point count lands
                ' on row u + 2, just below the last name.
                paintgraphics.DrawString("n=" & CStr(actualpoints(1)), AxisTitlesFont, Brushes.Black, PlotWidth - RightMargin + 2, CSng(TopMargin + LegendLineHeight * (counter + 1)))
            End If

            ' The plot frame is drawn last, over the ends of the grid lines, using the final
            ' margins.
            drawbox(paintgraphics, TopMargin, BottomMargin, LeftMargin, RightMargin)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize
        ' Invalidates the form itself; the panel's own repaint on a form resize comes from
        ' frmGraph_Resize.
        Me.Invalidate()
    End Sub


    ''' <summary>
    ''' Renders the whole form into a bitmap, crops away the window border, menu and toolbar, adds a
    ''' black border, and puts the result on the clipboard as a bitmap.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click

        ' The side border is half the gap between the outer and client widths, and the top offset
        ' is what is left of the height gap after the bottom border. For example, 516 × 539 outer
        ' over a 500 × 500 client gives a border of 8 and an offset of 31.
        Dim BorderWidth As Integer = CInt((Me.Width - ClientSize.Width) / 2)
        Dim TopOffset As Integer = Me.Height - ClientSize.Height - BorderWidth


        Dim FullFormImage As New Bitmap(Me.Width, Me.Height)
        Me.DrawToBitmap(FullFormImage, New Rectangle(0, 0, FullFormImage.Width, FullFormImage.Height))

        ' This height covers the menu strip plus the toolbar row, measured from the print button
        ' and its margins. With a 24-pixel menu and a 25-pixel button with margins 1 and 2, it is
        ' 52.
        Dim TitleBarHeight As Integer = MenuStrip1.Height + PrintToolStripButton.Height + PrintToolStripButton.Margin.Top + PrintToolStripButton.Margin.Bottom

        Dim ViewPortImage As New Bitmap(ClientSize.Width, ClientSize.Height - TitleBarHeight)

        ' In the example above the crop starts at (8, 83) and is 500 × 448 pixels.
        Dim ViewPortRectangle As New Rectangle(BorderWidth, TopOffset + TitleBarHeight, ViewPortImage.Width, ViewPortImage.Height)

        ViewPortImage = FullFormImage.Clone(ViewPortRectangle, FullFormImage.PixelFormat)

        'draw a black border around the image
        Dim G As Graphics = Graphics.FromImage(ViewPortImage)
        Dim DrawRec As New Rectangle(0, 0, ViewPortImage.Width - 1, ViewPortImage.Height - 1)
        ' The rectangle is inset by one pixel so its right and bottom edges stay inside the image.
        G.DrawRectangle(Pens.Black, DrawRec)

        Clipboard.SetData(DataFormats.Bitmap, ViewPortImage)

    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Adds an x = y line as a two-point series. It runs from the larger of the two axis minimums
    ''' to the smaller of the two maximums, so it stays inside both ranges: X 0–50 and Y 5–40 give
    ''' (5,5) to (40,40).
    ''' </summary>
    Private Sub AddParityLineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddParityLineToolStripMenuItem.Click

        Try
            ' The new series goes one past the current top index; ReDim Preserve keeps the
            ' existing series.
            Dim u As Integer = UBound(Ranges)
            u = u + 1
            ReDim Preserve Ranges(u)
            Ranges(u) = New GraphRange
            ' XValues(2) gives indices 0 to 2; only 1 and 2 are used, matching the 1-based reads
            ' in Paint.
            ReDim Ranges(u).XValues(2)
            ReDim Ranges(u).YValues(2)
            ' The bounds come from the last paint, so the line fits the axes as currently shown.
            If XScaleMin <= YScaleMin Then
                Ranges(u).XValues(1) = YScaleMin
                Ranges(u).YValues(1) = YScaleMin
            Else
                Ranges(u).XValues(1) = XScaleMin
                Ranges(u).YValues(1) = XScaleMin
            End If
            If XScaleMax <= YScaleMax Then
                Ranges(u).XValues(2) = XScaleMax
                Ranges(u).YValues(2) = XScaleMax
            Else
                Ranges(u).XValues(2) = YScaleMax
                Ranges(u).YValues(2) = YScaleMax
            End If
            ' This exact name keeps the line out of auto-scaling and lets it pass the filter test
            ' when drawn.
            Ranges(u).Name = "Parity (x=y)"
            Ranges(u).LineWeight = 2
            Ranges(u).Colour = Color.MediumSeaGreen
            Ranges(u).DrawLine = True
            Ranges(u).DrawPoints = False
            Ranges(u).DrawLabels = False

            ' Repainting draws the new series and its legend row.
            Me.Panel1.Invalidate()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub setupmenus()

        ' Values other than "Line" and "XY" leave the three menu items as they were.
        Select Case GraphType

            Case "Line"
                AddParityLineToolStripMenuItem.Enabled = False
                AddRegressionLineToolStripMenuItem.Enabled = False
                ToolStripMenuRMA.Enabled = False

            Case "XY"
                AddParityLineToolStripMenuItem.Enabled = True
                AddRegressionLineToolStripMenuItem.Enabled = True
                ToolStripMenuRMA.Enabled = True
        End Select
    End Sub

    Private Function CalcRegressionM(ByVal GraphRange As GraphRange) As Double
        Try

        Catch ex As Exception

        End Try
    End Function

    Private Function CalcRegressionC(ByVal GraphRange As GraphRange) As Double
        Try

        Catch ex As Exception

        End Try
    End Function

    Private Function CalcRegressionR2(ByVal GraphRange As GraphRange) As Double
        Try

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fits a least-squares line to the first series' points that lie strictly inside all four
    ''' filter bounds. It reports the equation through HelpMessage and appends it as a two-point
    ''' series across the current X scale.
    ''' </summary>
    Private Sub AddRegressionLineToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRegressionLineToolStripMenuItem.Click

        Try
            'Shows a regression line on an XY graph
            Dim u As Integer = UBound(Ranges)
            ' The new series is appended before the fit is computed, so the first series is still
            ' index 1 for the sums.
            u = u + 1
            ReDim Preserve Ranges(u)
            Ranges(u) = New GraphRange
            ReDim Ranges(u).XValues(2)
            ReDim Ranges(u).YValues(2)

            Dim i As Int64
            Dim xtotal As Double = 0.0
            Dim ytotal As Double = 0.0
            Dim xytotal As Double = 0.0
            Dim xsquaredtotal As Double = 0.0
            Dim ysquaredtotal As Double = 0.0
            Dim SStotal As Double = 0.0

            ' The loop runs over every index of the first series, and n counts only the points
            ' that pass the filter.
            Dim maxfiltered As Int64 = UBound(Ranges(1).XValues)
            Dim n As Int64 = 0
            For i = 1 To maxfiltered
                ' The comparisons are strict, unlike the inclusive test in Paint, so points
                ' exactly on a filter bound are left out of the fit.
                If Ranges(1).XValues(i) > xFilterMin And Ranges(1).XValues(i) < xFilterMax And
                 Ranges(1).YValues(i) > yFilterMin And Ranges(1).YValues(i) < yFilterMax Then
                    xtotal = xtotal + Ranges(1).XValues(i)
                    ytotal = ytotal + Ranges(1).YValues(i)
                    xytotal = xytotal + Ranges(1).XValues(i) * Ranges(1).YValues(i)
                    xsquaredtotal = xsquaredtotal + Ranges(1).XValues(i) ^ 2
                    ysquaredtotal = ysquaredtotal + Ranges(1).YValues(i) ^ 2
                    SStotal = SStotal + (Ranges(1).YValues(i) - Ranges(1).XValues(i)) ^ 2
                    n = n + 1
                End If

            Next

            ' From here the divisor is the filtered count. With no points inside the filter it is
            ' 0, and the Double divisions give NaN rather than an exception.
            maxfiltered = n
            Dim xmean As Double
            Dim ymean As Double
            xmean = xtotal / maxfiltered
            ymean = ytotal / maxfiltered

            ' The slope is m = (nΣxy − ΣxΣy)/(nΣx² − (Σx)²). For points (1,2), (2,4) and (3,5): n
            ' = 3, Σx = 6, Σy = 11, Σxy = 25, Σx² = 14, so m = (75 − 66)/(42 − 36) = 1.5.
            Dim RegressionM As Double = (maxfiltered * xytotal - xtotal * ytotal) / (maxfiltered * xsquaredtotal - xtotal ^ 2)
            ' The intercept places the line through the mean point: (11 − 1.5 × 6)/3 ≈ 0.667 for
            ' the example above.
            Dim RegressionC As Double = (ytotal - RegressionM * xtotal) / maxfiltered
            Dim r2 As Double
            ' The r2 reported is the square of the correlation of the same filtered points, which
            ' is the share of their spread that the fitted line explains.
            r2 = (maxfiltered * xytotal - xtotal * ytotal) ^ 2 / ((maxfiltered * xsquaredtotal - xtotal ^ 2) * (maxfiltered * ysquaredtotal - ytotal ^ 2))
            ' For the same points r2 = 9²/((42 − 36)(3 × 45 − 121)) = 81/84 ≈ 0.964.
            HelpMessage("Regression Equation : y=" & SigFig(RegressionM, 3) & "x + " & SigFig(RegressionC, 3) & " r2 = " & SigFig(r2, 3))
            ' The end points are the line's values at the current X bounds, so the segment spans
            ' the whole axis.
            Ranges(u).XValues(1) = XScaleMin
            Ranges(u).YValues(1) = RegressionM * XScaleMin + RegressionC

            Ranges(u).XValues(2) = XScaleMax
            Ranges(u).YValues(2) = RegressionM * XScaleMax + RegressionC

            ' The legend name starts with "Regression", which keeps the line out of auto-scaling
            ' and exempts it from the filter test when drawn.
            Ranges(u).Name = "Regression : y=" & Math.Round(RegressionM, 2) & "x + " & Math.Round(RegressionC, 2) & " r2 = " & Math.Round(r2, 3)
            Ranges(u).LineWeight = 2
            Ranges(u).Colour = Color.Blue
            Ranges(u).DrawLine = True
            Me.Panel1.Invalidate()
        Catch ex As Exception
            FormatError(ex, "", True, 0)
        End Try
    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click

        ' The bitmap is sized from the last paint's plot size, which equals the panel size.
        Dim bm As Bitmap = New Bitmap(CInt(PlotWidth), CInt(PlotHeight))
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim bmSize As Size = Panel1.Size
        Dim locationOnForm As Point = Me.Panel1.PointToScreen(Point.Empty)
        ' CopyFromScreen takes the pixels currently on screen at the panel's position, so the
        ' panel must be visible and uncovered.
        g.CopyFromScreen(locationOnForm, New Point(0, 0), bmSize)
        Clipboard.SetData(DataFormats.Bitmap, bm)

    End Sub

    Private Sub PrintScreen()

        Try
            Dim ViewPortImage As New Bitmap(CInt(PlotWidth), CInt(PlotHeight))
            Dim g As Graphics = Graphics.FromImage(ViewPortImage)
            Dim bmSize As Size = Panel1.Size
            Dim locationOnForm As Point = Me.Panel1.PointToScreen(Point.Empty)
            g.CopyFromScreen(locationOnForm, New Point(0, 0), bmSize)
            ' The capture is written to a GIF in the temporary folder before the preview opens,
            ' because the PrintPage handler reads that file.
            ViewPortImage.Save(TempFolder() & "PrintTemp.gif", System.Drawing.Imaging.ImageFormat.Gif)
            ' Showing the preview raises PrintDocument1's PrintPage event, which draws the saved
            ' image.
            Me.PrintPreviewDialog1.Document = Me.PrintDocument1
            Me.PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            FormatError(ex, " ", False, 0)
        End Try
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        PrintScreen()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try

            Dim g As Graphics = e.Graphics

            ' The image is loaded from the GIF saved by PrintScreen, so printing depends on that
            ' file existing.
            Dim imagefile As Bitmap = CType(Image.FromFile(TempFolder() & "PrintTemp.gif"), Bitmap)


            Dim AdjustedW As Single
            Dim picw As Single = e.MarginBounds.Width

            ' An image narrower than the printable area is printed at its own size at the top-left
            ' margin.
            If imagefile.Width < e.MarginBounds.Width Then
                g.DrawImage(imagefile, e.MarginBounds.Left, e.MarginBounds.Top)
            Else
                ' A wider image is scaled to the margin width, keeping its proportions: 1000 × 600
                ' into a 650-pixel width gives a height of 600/1000 × 650 = 390.
                AdjustedW = CSng(imagefile.Height / imagefile.Width * picw)
                ' The scaled image is placed at a fixed (40, 40) rather than at the margin corner.
                g.DrawImage(imagefile, 40, 40, e.MarginBounds.Width, AdjustedW)
            End If


        Catch ex As Exception
            FormatError(ex, " in Printpage Sub", True, 0)
        End Try

    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbToolTips.Click
        ' The tooltips button also controls whether line-graph tags are drawn, so toggling it
        ' repaints the panel.
        Me.Panel1.Invalidate()
    End Sub

    Private Sub FilterDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterDataToolStripMenuItem.Click
        Try
            ' The modal dialog opens with the current filter bounds, so unchanged fields reproduce
            ' them exactly.
            frmGraphFilterData.TXTxMax.Text = CStr(xFilterMax)
            frmGraphFilterData.TXTyMax.Text = CStr(yFilterMax)
            frmGraphFilterData.TXTxMin.Text = CStr(xFilterMin)
            frmGraphFilterData.TXTyMin.Text = CStr(yFilterMin)

            frmGraphFilterData.ShowDialog()
            ' DialogResult is read from the dialog instance after ShowDialog returns; any result
            ' other than OK keeps the filter as it was.
            If frmGraphFilterData.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Only a changed bound is stored and locks its axis. A field left at its default
                ' of 1.0E+31 keeps that axis auto-scaled. A non-numeric entry makes CDbl throw;
                ' the empty catch then keeps the bounds already applied.
                If xFilterMax <> CDbl(frmGraphFilterData.TXTxMax.Text) Then
                    xFilterMax = CDbl(frmGraphFilterData.TXTxMax.Text)
                    XScaleMaxFlag = True
                End If
                If yFilterMax <> CDbl(frmGraphFilterData.TXTyMax.Text) Then
                    yFilterMax = CDbl(frmGraphFilterData.TXTyMax.Text)
                    YScaleMaxFlag = True
                End If

                If xFilterMin <> CDbl(frmGraphFilterData.TXTxMin.Text) Then
                    xFilterMin = CDbl(frmGraphFilterData.TXTxMin.Text)
                    XSCaleMinFlag = True
                End If

                If yFilterMin <> CDbl(frmGraphFilterData.TXTyMin.Text) Then
                    yFilterMin = CDbl(frmGraphFilterData.TXTyMin.Text)
                    YSCaleMinFlag = True
                End If

                ' This is set on any OK, even with nothing changed, so the XY legend starts
                ' listing the filter ranges.
                Filtered = True

            End If

            ' Both the form and the panel are invalidated so the new bounds and axes are drawn.
            Me.Invalidate()
            Me.Panel1.Invalidate()
        Catch ex As Exception

        End Try

    End Sub

    Private Function GetPointID(ByVal X As Single, ByVal Y As Single) As Integer

    End Function

    Private Function GetRangeID(ByVal X As Single, ByVal Y As Single) As Integer


    End Function

    ''' <summary>
    ''' Fits a reduced major axis line to the first series' filtered points. The slope's size is the
    ''' ratio of the Y and X standard deviations, its sign follows the covariance, and the line
    ''' passes through the mean point. The result is appended as a series.
    ''' </summary>
    Private Sub ToolStripMenuRMA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuRMA.Click
        Try
            'shows a RMA regression curve on an XY graph
            Dim u As Integer = UBound(Ranges)
            u = u + 1
            ReDim Preserve Ranges(u)
            Ranges(u) = New GraphRange
            ReDim Ranges(u).XValues(2)
            ReDim Ranges(u).YValues(2)

            Dim i As Int64
            Dim xtotal As Double = 0.0
            Dim ytotal As Double = 0.0
            Dim xytotal As Double = 0.0
            Dim xsquaredtotal As Double = 0.0
            Dim ysquaredtotal As Double = 0.0
            Dim sstotal As Double = 0.0
            Dim ydirection As Integer

            Dim maxfiltered As Int64 = UBound(Ranges(1).XValues)
            Dim n As Int64 = 0
            For i = 1 To maxfiltered
                ' The filter test is the same strict one as the least-squares fit, so both lines
                ' use the same set of points.
                If Ranges(1).XValues(i) > xFilterMin And Ranges(1).XValues(i) < xFilterMax And
                 Ranges(1).YValues(i) > yFilterMin And Ranges(1).YValues(i) < yFilterMax Then
                    xtotal = xtotal + Ranges(1).XValues(i)
                    ytotal = ytotal + Ranges(1).YValues(i)
                    xytotal = xytotal + Ranges(1).XValues(i) * Ranges(1).YValues(i)
                    xsquaredtotal = xsquaredtotal + Ranges(1).XValues(i) ^ 2
                    ysquaredtotal = ysquaredtotal + Ranges(1).YValues(i) ^ 2
                    sstotal = sstotal + (Ranges(1).YValues(i) - Ranges(1).XValues(i)) ^ 2
                    n = n + 1
                End If

            Next

            maxfiltered = n
            Dim xmean As Double
            Dim ymean As Double
            xmean = xtotal / maxfiltered 'xbar
            ymean = ytotal / maxfiltered 'ybar

            Dim regressionm As Double = (maxfiltered * xytotal - xtotal * ytotal) / (maxfiltered * xsquaredtotal - xtotal ^ 2)
            Dim regressionc As Double = (ytotal - regressionm * xtotal) / maxfiltered
            Dim r2 As Double
            r2 = 1 - sstotal / ysquaredtotal
            'ssxx=(sum of x^2 - (sum of x)^2/n)/(n-1)
            Dim ssxx As Double = (xsquaredtotal - xtotal ^ 2 / maxfiltered) / (maxfiltered - 1)
            'ssyy=(sum of y^2 - (sum of y)^2/n)/(n-1)
            Dim ssyy As Double = (ysquaredtotal - ytotal ^ 2 / maxfiltered) / (maxfiltered - 1)

            'ssxy=(sum of the x product of y - (sum of x * sum of y)/n)/(n-1)
            Dim ssxy As Double = (xytotal - xtotal * ytotal / maxfiltered) / (maxfiltered - 1)

            ' For points (1,2), (2,4) and (3,5): ssxx = (14 − 36/3)/2 = 1 and ssyy = (45 −
            ' 121/3)/2 ≈ 2.333, so the slope size is √2.333/√1 ≈ 1.528. Abs keeps rounding from
            ' producing a negative under the root.
            regressionm = Math.Sqrt(Math.Abs(ssyy)) / Math.Sqrt(Math.Abs(ssxx))

            ' The covariance sign sets the slope's direction; in the example ssxy = (25 − 66/3)/2
            ' = 1.5 is positive. A covariance of exactly 0 gives a negative slope.
            If ssxy > 0 Then
                ydirection = 1
            Else
                ydirection = -1
                regressionm = regressionm * ydirection
            End If
            ' The intercept puts the line through the means: (11 − 1.528 × 6)/3 ≈ 0.612 in the
            ' example.
            regressionc = (ytotal - regressionm * xtotal) / maxfiltered


            HelpMessage("RMA Equation : y=" & SigFig(regressionm, 3) & "x + " & SigFig(regressionc, 3))
            ' The line is extended to X = ±1.0E+11 so it can be tested against the left edge of
            ' the plot as a segment.
            Dim xminlimit As Double = -1.0E+11
            Dim xmaxlimit As Double = 1.0E+11
            Dim yminlimit As Double = regressionm * xminlimit + regressionc
            Dim ymaxlimit As Double = regressionm * xmaxlimit + regressionc
            ' When DoSegmentsCross2D returns -1 for the left edge, the line starts on that edge.
            ' Otherwise it starts where the line meets YScaleMin.
            If DoSegmentsCross2D(xminlimit, yminlimit, xmaxlimit, ymaxlimit, XScaleMin, YScaleMin, XScaleMin, YScaleMax) = -1 Then
                'crosses at xscale min
                Ranges(u).XValues(1) = XScaleMin
                Ranges(u).YValues(1) = regressionm * XScaleMin + regressionc
            Else
                ' This inverts the line equation for X at the bottom bound, x = (YScaleMin − c)/m.
                ' A slope of 0 gives an infinite or NaN value rather than an exception.
                Ranges(u).XValues(1) = (YScaleMin - regressionc) / regressionm
                Ranges(u).YValues(1) = YScaleMin
            End If

            If DoSegmentsCross2D(xminlimit, yminlimit, xmaxlimit, ymaxlimit, XScaleMax, YScaleMin, XScaleMax, YScaleMax) = -1 Then
                'crosses at xscale max
                Ranges(u).XValues(2) = XScaleMax
                Ranges(u).YValues(2) = regressionm * XScaleMax + regressionc
            Else
                Ranges(u).XValues(2) = (YScaleMax - regressionc) / regressionm
                Ranges(u).YValues(2) = YScaleMax
            End If

            Ranges(u).XValues(2) = XScaleMax
            Ranges(u).YValues(2) = regressionm * XScaleMax + regressionc

            ' The "RMA" name prefix keeps the line out of auto-scaling and exempts it from the
            ' filter test inside the segment loop.
            Ranges(u).Name = "RMA Line : y=" & Math.Round(regressionm, 2) & "x + " & Math.Round(regressionc, 2)
            Ranges(u).LineWeight = 2
            Ranges(u).Colour = Color.MediumPurple
            Ranges(u).DrawLine = True
            Me.Panel1.Invalidate()
        Catch ex As Exception
            FormatError(ex, "", True, 0)
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        PrintScreen()
    End Sub

    Private Sub tsbStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStats.Click
        ' The toolbar button and the menu item share SummaryStatistics; ConfigureForm enables both
        ' together.
        SummaryStatistics()
    End Sub

    Private Sub SummaryStatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SummaryStatisticsToolStripMenuItem.Click
        SummaryStatistics()
    End Sub

    ''' <summary>
    ''' Builds a text report in a NoteDialogBox and shows it to the right of this form. Line graphs
    ''' get control-chart statistics from series 1 to 4, and XY graphs get duplicate-pair precision
    ''' figures from the first series.
    ''' </summary>
    Private Sub SummaryStatistics()


        Select Case Me.GraphType
            Case "Line"
                Dim XBarValue As Decimal
                Dim AcceptedXBarValue As Decimal
                Dim xBarULimit As Decimal
                Dim xBarLLimit As Decimal
                Dim sum As Decimal
                Dim meanduplicate As Decimal
                Dim MeanSD As Decimal
                Dim MeanSS As Decimal
                Dim VariedValue As Decimal
                Dim accepted As Boolean
                Dim ULimit As Boolean
                Dim LLimit As Boolean
                Dim MaxValue As Decimal
                Dim MinValue As Decimal
                Dim valueabove As Integer
                Dim valuebelow As Integer
                Try

                    ' At least two measured values are needed; with fewer, no report is shown.
                    If UBound(GraphRanges(1).YValues) < 2 Then Exit Sub
                    Dim notedialog As NoteDialogBox
                    Dim i As Integer
                    accepted = True
                    ULimit = True
                    LLimit = True
                    MaxValue = CDec(-1.0E+20)
                    MinValue = CDec(1.0E+20)
                    notedialog = New NoteDialogBox
                    ' The report opens as a child of the frmVelneBex MDI form.
                    notedialog.MdiParent = frmVelneBex
                    Dim windowtitle As String

                    'Build the window title
                    windowtitle = fParse(GraphTitle, 1, " ") & " "
                    ' The window title joins what fParse returns for positions 1, 3 and 5 of
                    ' GraphTitle with a space separator.
                    windowtitle = windowtitle & fParse(GraphTitle, 3, " ") & " "
                    windowtitle = windowtitle & fParse(GraphTitle, 5, " ")
                    notedialog.AppendBoldUnderlineText(windowtitle & vbCr & vbCr)
                    notedialog.Text = windowtitle


                    For i = 1 To UBound(GraphRanges(1).YValues) 'start with first and create summary statistics for each only including non-zero or null entries
                        VariedValue = GraphRanges(1).YValues(i)
                        sum = sum + VariedValue
                        ' Series 2, 3 and 4 are read as accepted value, upper limit and lower
                        ' limit. A series with an upper bound of 1 or less turns that part of the
                        ' report off. The graph must hold at least four series, or the index error
                        ' is reported through FormatError.
                        If UBound(GraphRanges(2).YValues) > 1 Then
                            AcceptedXBarValue = GraphRanges(2).YValues(i)
                        Else
                            accepted = False
                        End If
                        If UBound(GraphRanges(3).YValues) > 1 Then
                            xBarULimit = GraphRanges(3).YValues(i)
                        Else
                            ULimit = False
                        End If
                        If UBound(GraphRanges(4).YValues) > 1 Then
                            xBarLLimit = GraphRanges(4).YValues(i)
                        Else
                            LLimit = False
                        End If
                        ' Each value is counted against the limits at its own index. If a limit
                        ' series is turned off, its value stays 0, but the counts are only
                        ' reported when the upper-limit series is present.
                        If VariedValue > xBarULimit Then valueabove = valueabove + 1
                        If VariedValue < xBarLLimit Then valuebelow = valuebelow + 1
                        If VariedValue > MaxValue Then MaxValue = VariedValue
                        If VariedValue < MinValue Then MinValue = VariedValue
                    Next i

                    ' The mean uses the measured count as divisor. For values 2, 4 and 6 the mean
                    ' is 4.
                    XBarValue = sum / UBound(GraphRanges(1).YValues)
                    For i = 1 To UBound(GraphRanges(1).YValues)
                        meanduplicate = meanduplicate + (GraphRanges(1).YValues(i) - XBarValue) ^ 2
                    Next i

                    ' This standard deviation and variance divide by n, not n − 1. For 2, 4 and 6
                    ' the squared deviations sum to 8, giving a variance of 2.667 and an SD of
                    ' about 1.633.
                    MeanSD = (meanduplicate / UBound(GraphRanges(1).YValues)) ^ 0.5
                    MeanSS = meanduplicate / UBound(GraphRanges(1).YValues)

                    Dim CV As Decimal
                    ' The coefficient of variation is SD over mean, about 0.408 in the example. A
                    ' mean of 0 makes the Decimal division throw, which FormatError reports.
                    CV = MeanSD / XBarValue
                    notedialog.AppendBoldText("Standard : " & vbCr)
                    If accepted Then notedialog.AppendRegularText("Accepted Value = " & AcceptedXBarValue)
                    If ULimit Then notedialog.AppendRegularText(" : Limits (" & xBarLLimit & "-" & xBarULimit & ")" & vbCr)
                    notedialog.AppendRegularText(vbCr)

                    notedialog.AppendBoldText("Results : " & vbCr)
                    notedialog.AppendRegularText("n = " & UBound(GraphRanges(1).YValues) & vbCr)
                    notedialog.AppendRegularText("Range = (" & MinValue & "-" & MaxValue & ")" & vbCr)
                    notedialog.AppendRegularText("Mean = " & Format(XBarValue, "0.00000") & vbCr)
                    notedialog.AppendRegularText("Standard Deviation = " & Format(MeanSD, "0.00000") & vbCr)
                    notedialog.AppendRegularText("Variance = " & Format(MeanSS, "0.00000") & vbCr)
                    notedialog.AppendRegularText("Coefficient of Variation = " & Format(CV, "0.00000") & vbCr)
                    notedialog.AppendRegularText(vbCr)

                    notedialog.AppendBoldText("Grubbs Test for Outliers : " & vbCr)
                    Dim n As Integer = UBound(GraphRanges(1).YValues)
                    ' Grubbs' test is run only for more than six values; smaller samples get a
                    ' note instead.
                    If n <= 6 Then
                        notedialog.AppendRegularText("Too few samples(n = " & n & ")" & vbCr)
                    Else
                        ' This value is passed to InvCDF as the cumulative probability and printed
                        ' as the percentage in the result text.
                        Dim alpha As Double = 0.95
                        Dim extrememinusaverage As Double
                        If XBarValue - MinValue > MaxValue - XBarValue Then
                            extrememinusaverage = Math.Abs(XBarValue - MinValue)
                        Else
                            extrememinusaverage = Math.Abs(MaxValue - XBarValue)
                        End If
                        ' This is the Student t quantile with location 0, scale 1 and n − 2
                        ' degrees of freedom at the given probability.
                        Dim ttest As Double = MathNet.Numerics.Distributions.StudentT.InvCDF(0, 1, n - 2, alpha)
                        ' The critical value is G = (n − 1)/√n × √(t²/(n − 2 + t²)). With n = 10
                        ' and t ≈ 1.860 this gives about 2.846 × 0.549 ≈ 1.56.
                        Dim g As Double = (n - 1) / Math.Sqrt(n) * Math.Sqrt(ttest ^ 2 / (n - 2 + ttest ^ 2))
                        Dim OutliersExist As Boolean = False
                        ' The value farthest from the mean, in SD units, is compared with the
                        ' critical value; exceeding it reports outliers.
                        If extrememinusaverage / MeanSD > g Then
                            OutliersExist = True
                            notedialog.AppendRegularText("Outliers exist at the " & Int(alpha * 100) & "% significance level" & vbCr)
                        Else
                            OutliersExist = False
                            notedialog.AppendRegularText("No outliers exist at the " & Int(alpha * 100) & "% significance level" & vbCr)
                        End If

                    End If

                    notedialog.AppendRegularText(vbCr)

                    If accepted Then
                        ' The deviation percentage divides by the accepted value, so it is shown
                        ' only when that value is positive. The accepted value used is the one at
                        ' the last index.
                        If AcceptedXBarValue > 0 Then
                            notedialog.AppendBoldText("Failure Rate : " & vbCr)
                            notedialog.AppendRegularText("Deviation from Accepted Value = " & Format(XBarValue - AcceptedXBarValue, "0.00000") & " (" & Format((XBarValue - AcceptedXBarValue) / AcceptedXBarValue * 100, "0.00") & "%)" & vbCr)
                        End If
                    End If

                    If ULimit Then

                        ' The failure rate counts values above the upper or below the lower limit
                        ' over all n: 3 of 20 prints 15.00%.
                        notedialog.AppendRegularText("Failure Rate = " & valueabove + valuebelow & " of " & n & " (" & Format((valueabove + valuebelow) / n * 100, "0.00") & "%)" & vbCr)

                    End If
                    ' The report window is placed flush against this form's right edge, at the
                    ' same top and height.
                    notedialog.Left = Me.Left + Me.Width
                    notedialog.Height = Me.Height
                    notedialog.Top = Me.Top
                    notedialog.Show()

                Catch ex As Exception
                    FormatError(ex, "", True, 0)
                End Try

            Case "XY"
                Dim i As Integer
                Dim seta As Double
                Dim setb As Double
                Dim setasum As Double = 0
                Dim setbsum As Double = 0
                Dim sum As Double = 0
                Dim ssum As Double = 0
                Dim carryover As Integer
                Dim totalcount As Integer
                Try
                    ' The unfiltered pair count is kept for the report before it is replaced by
                    ' the filtered count.
                    If UBound(GraphRanges(1).YValues) < 2 Then Exit Sub
                    totalcount = UBound(GraphRanges(1).YValues)
                    For i = 1 To UBound(GraphRanges(1).YValues)
                        ' The same strict filter as the fit lines selects the pairs, with X read
                        ' as the original and Y as the duplicate.
                        If Ranges(1).XValues(i) > xFilterMin And Ranges(1).XValues(i) < xFilterMax And
                         Ranges(1).YValues(i) > yFilterMin And Ranges(1).YValues(i) < yFilterMax Then
                            seta = GraphRanges(1).XValues(i)
                            setb = GraphRanges(1).YValues(i)
                            setasum = setasum + seta
                            setbsum = setbsum + setb
                            ' Despite its name, sum holds one pair's scaled relative difference,
                            ' 2|a − b|/(a + b) × √2. For (10, 12) that is 4/22 × 1.414 ≈ 0.257,
                            ' and its square, about 0.066, is added to ssum. A pair summing to 0
                            ' gives an infinite or NaN term.
                            sum = 2 * Math.Abs(seta - setb) / (seta + setb) * Math.Sqrt(2)
                            ssum = ssum + sum ^ 2
                            carryover = carryover + 1
                        End If
                    Next i
                    Dim notedialog As NoteDialogBox
                    notedialog = New NoteDialogBox
                    notedialog.MdiParent = frmVelneBex

                    Dim windowtitle As String
                    windowtitle = GraphTitle
                    notedialog.Text = windowtitle
                    notedialog.AppendBoldUnderlineText(windowtitle & vbCr & vbCr)
                    notedialog.AppendRegularText("All pairs : n = " & totalcount & vbCr)
                    notedialog.AppendRegularText("Applied Limits - X axis : (" & xFilterMin & "-" & xFilterMax & ")  y axis : (" & yFilterMin & "-" & yFilterMax & ")" & vbCr)
                    ' From here the averages use the filtered count. With no filtered pairs they
                    ' divide by 0 and print NaN.
                    totalcount = carryover
                    notedialog.AppendBoldText("Filtered pairs : n = " & totalcount & vbCr & vbCr)
                    notedialog.AppendRegularText("Average Original Assay : " & SigFig(setasum / totalcount, 5) & vbCr)
                    notedialog.AppendRegularText("Average Duplicate Assay : " & SigFig(setbsum / totalcount, 5) & vbCr & vbCr)

                    ' The coefficient of variation is the root mean square of the per-pair terms.
                    ' The following figures are fixed multiples of it: relative precision ×2,
                    ' absolute relative difference ×√2, and half that.
                    notedialog.AppendRegularText("Coefficient of Variation : " & SigFig(Math.Sqrt(ssum / totalcount), 5) & vbCr)
                    notedialog.AppendRegularText("Relative Precision : " & SigFig(Math.Sqrt(ssum / totalcount) * 2, 5) & vbCr)

                    notedialog.AppendRegularText("Relative Variance : " & SigFig(ssum / totalcount, 2) & vbCr)

                    notedialog.AppendRegularText("Absolute Relative Difference : " & SigFig(Math.Sqrt(ssum / totalcount) * Math.Sqrt(2), 5) & vbCr)
                    notedialog.AppendRegularText("Half Absolute Relative Difference : " & SigFig(Math.Sqrt(ssum / totalcount) * Math.Sqrt(2) / 2, 5) & vbCr)

                    notedialog.Left = Me.Left + Me.Width
                    notedialog.Height = Me.Height
                    notedialog.Top = Me.Top
                    notedialog.Show()
                Catch ex As Exception
                    FormatError(ex, "", True, 0)
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' Finds the first-series point on a line graph nearest the mouse. It uses the scale and
    ''' margins left by the last paint and sets ClosestPoint and ClosestRange for MouseMove. For
    ''' other graph types the fields are only reset.
    ''' </summary>
    Private Sub GetClosestPoint()

        ' The reset comes first so a failed or skipped search leaves no stale match.
        ClosestPoint = 0
        ClosestRange = 1
        ClosestPointDist = 1.0E+40

        Try 'create a filter control later to include filtered points only
            If GraphType = "Line" Then
                Dim rangecounter As Integer
                Dim ycounter As Integer
                Dim px As Integer
                Dim py As Integer
                For rangecounter = 1 To UBound(Ranges)
                    Try
                        For ycounter = 1 To UBound(Ranges(rangecounter).YValues)

                            py = CInt((PlotHeight - TopMargin - BottomMargin) / (YScaleMax - YScaleMin) * (YScaleMax - Ranges(rangecounter).YValues(ycounter)) + TopMargin)
                            ' Point positions follow Paint's slot rule, with the series' own Y
                            ' upper bound as the slot count. With 10 points over 490 pixels, point
                            ' 3 is at LeftMargin + 49 × 2.5 = LeftMargin + 122.5.
                            px = CInt(LeftMargin + (PlotWidth - LeftMargin - RightMargin) / UBound(Ranges(rangecounter).YValues) * (ycounter - 0.5))
                            ' Every series is looped over, but only the first is compared,
                            ' matching the tooltip data read from Ranges(ClosestRange).
                            If rangecounter = 1 Then
                                If Distance2D(px, py, MouseHoverX, MouseHoverY) < ClosestPointDist Then
                                    ClosestPointDist = Distance2D(px, py, MouseHoverX, MouseHoverY)

                                    ' Here the match index is the point itself, ycounter. A match
                                    ' needs the point within 10 pixels of the cursor.
                                    If ClosestPointDist < 10 Then
                                        ClosestPoint = ycounter
                                        ClosestRange = rangecounter

                                    Else

                                        ClosestPoint = 0
                                        ClosestRange = rangecounter
                                    End If
                                End If
                            End If

                        Next

                    Catch ex As Exception

                    End Try
                Next
            End If

        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

    End Sub

    Private Sub frmGraph_ContextMenuStripChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ContextMenuStripChanged

    End Sub
End Class
