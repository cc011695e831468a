''' <summary>
''' A window that runs a configured SQL query and plots each row's pair of values as a precision
''' chart. The pair is taken from the X column and the first Y column, and the chart plots their
''' mean against half their absolute difference on log–log axes. Points are coloured into 0–5, 5–10,
''' 10–20 and over-20 percent bands of half-difference to mean, with guide lines at those ratios and
''' a custom legend giving the count in each band. Callers set the query, title and column
''' properties before the form loads. The Load handler then sizes the form from an INI file, applies
''' the toolbar state and calls LoadData. The toolbar menu item flips a flag that ConfigureForm
''' reads, and closing the form writes the current size back to the same INI keys.
''' </summary>
Public Class sfPrecisionGraph

#Region "Declarations"
    ' Default values for Class
    Private SQLString As String ' SQL to retrieve records 
    ''' <summary>
    ''' Shown twice by LoadData, as the window caption and as the chart's own title.
    ''' </summary>
    Private Title As String ' The Chart Title
    ''' <summary>
    ''' Column ordinals into each result row of the query; ColX supplies the first value of every
    ''' plotted pair.
    ''' </summary>
    Private ColX, ColLabel As Integer ' the data columns to be entered for the X axis && Labels for points
    ''' <summary>
    ''' Only the first entry, ColY(0), is read by LoadData, as the second value of each pair; an
    ''' empty list makes that index throw, which lands in LoadData's Catch.
    ''' </summary>
    Private ColY As List(Of Integer) ' the data columns to be entered for the Y axis

#End Region

#Region "Properties"

    ''' <summary>
    ''' Must be set before the form loads, because the Load handler runs this query straight away.
    ''' </summary>
    Public Property SQLStr() As String
        Get
            Return SQLString
        End Get
        Set(ByVal value As String)
            SQLString = value
        End Set
    End Property
    ''' <summary>
    ''' Read by LoadData for both the window text and the chart title.
    ''' </summary>
    Public Property ChartTitle() As String
        Get
            Return Title
        End Get
        Set(ByVal value As String)
            Title = value
        End Set
    End Property
    ''' <summary>
    ''' The list is kept by reference, so changes the caller makes to it before loading are what
    ''' LoadData sees.
    ''' </summary>
    Public Property YCol() As List(Of Integer)
        Get
            Return ColY
        End Get
        Set(ByVal value As List(Of Integer))
            ColY = value
        End Set
    End Property
    ''' <summary>
    ''' Ordinal of the column giving the first value of each pair.
    ''' </summary>
    Public Property XCol() As Integer
        Get
            Return ColX
        End Get
        Set(ByVal value As Integer)
            ColX = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in ColLabel; LoadData reads only the X and first Y columns.
    ''' </summary>
    Public Property LabelCol() As Integer
        Get
            Return ColLabel
        End Get
        Set(ByVal value As Integer)
            ColLabel = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Reads every row of SQLString, converts both columns through RemoveSpaces and
    ''' CalculateHalfBDL, and keeps rows where both results are numeric. Each kept row becomes a
    ''' mean x and half-difference y; positive pairs go into one of four band series by y/x, and the
    ''' rest are only counted. It then styles the chart, draws the ratio lines across the range of
    ''' plotted means and builds a legend from the band counts. Any exception is passed to
    ''' FormatError, leaving the chart with whatever was set before the failure.
    ''' </summary>
    Private Sub LoadData()

        Try
            Dim GoodPointsCount As Integer = 0
            Dim x As Double
            Dim y As Double

            Dim ymax As Double = 0
            Dim xmax As Double = 0
            ' xmin starts high and xmax starts at zero, so the first plotted point replaces both.
            ' If no row gives a positive x and y, they keep these starting values and no guide
            ' lines are drawn.
            Dim ymin As Double = 1.0E+33
            Dim xmin As Double = 1.0E+33

            Dim sdTemp As System.ComponentModel.BindingList(Of ScatterData) = New System.ComponentModel.BindingList(Of ScatterData)

            Dim ChtSeriesPrecision As New Syncfusion.Windows.Forms.Chart.ChartSeries("Precision")
            ChtSeriesPrecision.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter

            'Create new series for Parity line
            Dim ChtSeriesParity As New Syncfusion.Windows.Forms.Chart.ChartSeries("Parity")
            ChtSeriesParity.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line

            'Create new series for Limit line
            Dim chtseriesLimit As New Syncfusion.Windows.Forms.Chart.ChartSeries("Limit")
            ' Drawn along y = x, the highest ratio reachable when both values are non-negative:
            ' a=10 and b=0 give x=5 and y=5, a ratio of 1.
            chtseriesLimit.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line

            'Create new series for 5% line
            Dim ChtSeries5 As New Syncfusion.Windows.Forms.Chart.ChartSeries("5%")
            ChtSeries5.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line

            'Create new series for 10% line
            Dim ChtSeries10 As New Syncfusion.Windows.Forms.Chart.ChartSeries("10%")
            ChtSeries10.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line

            'Create new series for 20% line
            Dim ChtSeries20 As New Syncfusion.Windows.Forms.Chart.ChartSeries("20%")
            ChtSeries20.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line

            'Create new series for >20% points
            Dim ChtSeriesGt20 As New Syncfusion.Windows.Forms.Chart.ChartSeries(">20%")
            ' The four scatter series hold the plotted points, split by y/x so each band gets its
            ' own symbol and legend count.
            ChtSeriesGt20.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter

            'Create new series for 0-5% points
            Dim ChtSeries0To5 As New Syncfusion.Windows.Forms.Chart.ChartSeries("0-5%")
            ChtSeries0To5.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter

            'Create new series for 5-10% points
            Dim ChtSeries5To10 As New Syncfusion.Windows.Forms.Chart.ChartSeries("5-10%")
            ChtSeries5To10.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter

            'Create new series for 10-20% points
            Dim ChtSeries10To20 As New Syncfusion.Windows.Forms.Chart.ChartSeries("10-20%")
            ChtSeries10To20.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter

            ' Counts numeric pairs whose mean or half-difference is zero or negative; a log axis
            ' cannot place them, so they only appear as the "not plotted" legend count.
            Dim NumberNoPoints As Integer = 0

            ' The Using block disposes this connection whether the read ends normally, exits early
            ' or throws.
            Dim MyDBConnection As New MyDBConnection

            Using MyDBConnection.Connection
                With MyDBConnection.Connection.CreateCommand
                    .CommandText = SQLString
                    With .ExecuteReader
                        ' An empty result closes the form before any chart setup; Exit Sub still
                        ' passes through the Using block, so the connection is disposed.
                        If .HasRows = False Then
                            MsgBox("No records returned", MsgBoxStyle.Exclamation, "VelneBex")
                            Me.Close()
                            Exit Sub
                        End If
                        ' Rows where either converted value is not numeric are skipped entirely
                        ' and are counted nowhere.
                        Do While .Read
                            'If Both data to plot is not blank
                            If IsNumeric(CalculateHalfBDL(RemoveSpaces(.Item(ColX)))) And IsNumeric(CalculateHalfBDL(RemoveSpaces(.Item(ColY(0))))) Then
                                'Calculate X and Y values
                                x = (CalculateHalfBDL(RemoveSpaces(.Item(ColX))) + CalculateHalfBDL(RemoveSpaces(.Item(ColY(0))))) / 2
                                ' Worked example: a=12 and b=8 give x=10 and y=2; equal values
                                ' such as a=b=3 give y=0, so the row is counted in NumberNoPoints
                                ' and not plotted.
                                y = Math.Abs(CalculateHalfBDL(RemoveSpaces(.Item(ColX))) - CalculateHalfBDL(RemoveSpaces(.Item(ColY(0))))) / 2
                                ' Discount ZERO VALUES & negatives
                                If (x <= 0.0# Or y <= 0.0#) Then
                                    NumberNoPoints = NumberNoPoints + 1
                                Else
                                    'Find ymax, xmax, ymin and xmin
                                    If x > xmax Then
                                        ' xmin and xmax end up as the smallest and largest plotted
                                        ' mean; the guide lines below run between them.
                                        xmax = x
                                        If y > ymax Then
                                            ymax = y
                                        End If
                                    End If
                                    ' Because xmin starts very high, the first plotted mean always
                                    ' replaces it.
                                    If x < xmin Then
                                        xmin = x
                                        If y < ymin Then
                                            ymin = y
                                        End If
                                    End If
                                    'Find appropriate series for point
                                    If (y / x) < 0.05 Then
                                        ' The bounds are strict: a=10.5 and b=9.5 give x=10 and
                                        ' y=0.5, a ratio of exactly 0.05, which falls into the
                                        ' 5–10% band rather than 0–5%. x is positive here, so the
                                        ' division is defined.
                                        ChtSeries0To5.Points.Add(x, y)
                                    ElseIf (y / x) < 0.1 Then
                                        ChtSeries5To10.Points.Add(x, y)
                                    ElseIf (y / x) < 0.2 Then
                                        ChtSeries10To20.Points.Add(x, y)
                                    Else
                                        ' Takes every ratio of 0.2 or more, including ratios above
                                        ' 1 when the two values have opposite signs (a=-2 and b=10
                                        ' give x=4, y=6).
                                        ChtSeriesGt20.Points.Add(x, y)
                                    End If
                                End If
                                'Add point to series
                                ChtSeriesPrecision.Points.Add(x, y)
                                'Increment GoodPointsCount
                                GoodPointsCount = GoodPointsCount + 1
                            End If
                        Loop
                        'Close the reader and the command
                        .Close()
                    End With
                    ' Disposes the command after its reader has been closed, still inside the
                    ' connection's Using block.
                    .Dispose()
                End With
            End Using

            'Clear out the chart control's series collection
            ChartControl1.Series.Clear()

            ' setting the title again here
            Me.Text = Title

            'set title and its properties
            ChartControl1.Title.Text = Title
            ChartControl1.Title.Alignment = Syncfusion.Windows.Forms.Chart.ChartAlignment.Center   ' set title alignment in chart.
            ChartControl1.Title.Position = Syncfusion.Windows.Forms.Chart.ChartDock.Left            ' set title position in chart
            ChartControl1.Title.Enabled = True                                                      ' shows / hides the title
            ChartControl1.Title.Visible = True
            ChartControl1.Title.BackColor = Color.White                                             ' set background color of title
            ChartControl1.Title.ForeColor = Color.Black                                             ' set foreground color of title
            ChartControl1.Title.Font = New Font("Arial", 14)                                        ' set font of title

            ' Check If This Is An Evaluation Version
            If EvaluationVersion = True Then
                ' Only when the EvaluationVersion flag is set is the "evaluation1" resource image
                ' laid faintly over the plot area.
                ChartControl1.ChartArea.Watermark.Image = CType(My.Resources.ResourceManager.GetObject("evaluation1"), Image)
                ChartControl1.ChartArea.Watermark.Opacity = 20
                ChartControl1.ChartArea.Watermark.HorizontalAlignment = Syncfusion.Windows.Forms.Chart.ChartAlignment.Center
                ChartControl1.ChartArea.Watermark.VerticalAlignment = Syncfusion.Windows.Forms.Chart.ChartAlignment.Near
            End If
            'Set the Axis scales and numbers
            ChartControl1.PrimaryXAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.Logarithmic
            ' Both axes are logarithmic, which is why the loop keeps only points with positive x
            ' and y.
            ChartControl1.PrimaryXAxis.Title = "Mean (x1+x2)/2"
            ChartControl1.PrimaryXAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.Auto
            ChartControl1.PrimaryXAxis.GridLineType.ForeColor = Color.Black
            ChartControl1.PrimaryXAxis.ForeColor = Color.Black
            ChartControl1.PrimaryXAxis.GridLineType.Width = 1.0F
            ChartControl1.PrimaryXAxis.DrawGrid = True

            ChartControl1.PrimaryYAxis.ValueType = Syncfusion.Windows.Forms.Chart.ChartValueType.Logarithmic
            ' Labels the Y axis with the half-difference that the loop computes as y.
            ChartControl1.PrimaryYAxis.Title = "HAD |x1-x2|/2"
            ChartControl1.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.Auto
            ChartControl1.PrimaryYAxis.GridLineType.ForeColor = Color.Black
            ChartControl1.PrimaryYAxis.ForeColor = Color.Black
            ChartControl1.PrimaryYAxis.GridLineType.Width = 1.0F
            ChartControl1.PrimaryYAxis.DrawGrid = True
            'set border interior styles
            ChartControl1.BorderAppearance.Interior.ForeColor = Color.Black
            ChartControl1.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            ChartControl1.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(Color.White)
            ChartControl1.ChartArea.BorderColor = Color.Black
            ChartControl1.ChartArea.BorderStyle = BorderStyle.FixedSingle
            ChartControl1.ChartArea.BorderWidth = 1
            ChartControl1.BorderAppearance.SkinStyle = Syncfusion.Windows.Forms.Chart.ChartBorderSkinStyle.None
            ChartControl1.ChartInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.White, Color.White)
            ChtSeriesPrecision.Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.None, Color.DarkGray, Color.Black)

            'Set parameters for points
            Dim MySym00To05 As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo 'Create instance of a symbol
            ' Symbol sizes grow with the band, 8 to 11 pixels, and the colours match the guide
            ' line that closes each band.
            MySym00To05.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            MySym00To05.Size = New Size(8, 8)
            MySym00To05.Color = Color.DarkGreen

            Dim MySym005To10 As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo 'Create instance of a symbol
            MySym005To10.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            MySym005To10.Size = New Size(9, 9)
            MySym005To10.Color = Color.DarkGoldenrod

            Dim MySym010To20 As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo 'Create instance of a symbol
            MySym010To20.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            MySym010To20.Size = New Size(10, 10)
            MySym010To20.Color = Color.DarkOrange

            Dim MySymGT020 As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo 'Create instance of a symbol
            MySymGT020.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            MySymGT020.Size = New Size(11, 11)
            MySymGT020.Color = Color.DarkRed

            ChtSeries0To5.Style.Symbol = MySym00To05
            ChtSeries5To10.Style.Symbol = MySym005To10
            ChtSeries10To20.Style.Symbol = MySym010To20
            ChtSeriesGt20.Style.Symbol = MySymGT020

            'Add points to lines
            If xmax > 0 Then
            ' Skipped when nothing was plotted, since xmax then stays 0 and xmin stays at its high
            ' start. Each line is y = k·x, so it is straight on log–log axes: with xmin=2 and
            ' xmax=50, the 5% line runs from (2, 0.1) to (50, 2.5).
            ChtSeries5.Points.Add(xmin, xmin * 0.05)
            ChtSeries5.Points.Add(xmax, xmax * 0.05)
            ChtSeries10.Points.Add(xmin, xmin * 0.1)
            ChtSeries10.Points.Add(xmax, xmax * 0.1)
            ChtSeries20.Points.Add(xmin, xmin * 0.2)
            ChtSeries20.Points.Add(xmax, xmax * 0.2)
            chtseriesLimit.Points.Add(xmin, xmin)
            chtseriesLimit.Points.Add(xmax, xmax)
            End If

            ' Setting colours for lines
            ChtSeries5.Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.None, Color.DarkGreen, Color.DarkGreen)
            ' Each line takes the colour of the band lying just below it, so the line marks that
            ' band's upper edge.
            ChtSeries10.Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.None, Color.DarkGoldenrod, Color.DarkGoldenrod)
            ChtSeries20.Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.None, Color.DarkOrange, Color.DarkOrange)
            chtseriesLimit.Style.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.PatternStyle.None, Color.Black, Color.Black)

            'Add series to chart
            ChartControl1.Series.Add(ChtSeries0To5)
            ' Each band series is added next to the line that bounds it; the chart shows only what
            ' is added here.
            ChartControl1.Series.Add(ChtSeries5)
            ChartControl1.Series.Add(ChtSeries5To10)
            ChartControl1.Series.Add(ChtSeries10)
            ChartControl1.Series.Add(ChtSeries10To20)
            ChartControl1.Series.Add(ChtSeries20)
            ChartControl1.Series.Add(ChtSeriesGt20)

            'Zero series for Limit line
            ChartControl1.Series.Add(chtseriesLimit)

            'Hide the default legend
            ChartControl1.Legends(0).Visible = False

            ' Create new legend
            Dim NewLegend As New Syncfusion.Windows.Forms.Chart.ChartLegend
            NewLegend.Name = "legend2"
            ChartControl1.Legends.Add(NewLegend)
            ' Index 1 is the legend just added, which assumes the chart held exactly one legend
            ' before; index 0 was hidden above.
            ChartControl1.Legends(1).Position = Syncfusion.Windows.Forms.Chart.ChartDock.Top
            ChartControl1.Legends(1).Font = New Font("Arial", 10, FontStyle.Bold)
            ChartControl1.Legends(1).ForeColor = Color.Black

            ' Add "0%" points to legend
            Dim CustomItem0 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
            ' No symbol is shown because these rows are not drawn on the chart; the text carries
            ' their count.
            CustomItem0.ItemStyle.ShowSymbol = False
            CustomItem0.ItemStyle.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            CustomItem0.ItemStyle.Symbol.Color = Color.DarkGreen
            CustomItem0.Text = "0% : n=" & CStr(NumberNoPoints) & " (not plotted)"

            ' Add "0-5%" points to legend
            Dim CustomItem1 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
            CustomItem1.ItemStyle.ShowSymbol = True
            CustomItem1.ItemStyle.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            CustomItem1.ItemStyle.Symbol.Color = Color.DarkGreen
            ' Counts come straight from each band series, so they always equal the number of
            ' points drawn in that colour.
            CustomItem1.Text = ">0-5% : n=" & CStr(ChtSeries0To5.Points.Count)

            ' Add "5-10%" points to legend
            Dim CustomItem2 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
            CustomItem2.ItemStyle.ShowSymbol = True
            CustomItem2.ItemStyle.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            CustomItem2.ItemStyle.Symbol.Color = Color.DarkGoldenrod
            CustomItem2.Text = "5-10% : n=" & CStr(ChtSeries5To10.Points.Count)

            ' Add "10-20%" points to legend
            Dim CustomItem3 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
            CustomItem3.ItemStyle.ShowSymbol = True
            CustomItem3.ItemStyle.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            CustomItem3.ItemStyle.Symbol.Color = Color.DarkOrange
            CustomItem3.Text = "10-20% : n=" & CStr(ChtSeries10To20.Points.Count)

            ' Add ">20%" points to legend
            Dim CustomItem4 As New Syncfusion.Windows.Forms.Chart.ChartLegendItem
            CustomItem4.ItemStyle.ShowSymbol = True
            CustomItem4.ItemStyle.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Circle
            CustomItem4.ItemStyle.Symbol.Color = Color.DarkRed
            CustomItem4.Text = ">20% : n=" & CStr(ChtSeriesGt20.Points.Count)

            ' Show legend items
            ChartControl1.Legends(1).CustomItems = New Syncfusion.Windows.Forms.Chart.ChartLegendItem() {CustomItem0, CustomItem1, CustomItem2, _
                                                                                                         CustomItem3, CustomItem4}
            ChartControl1.ChartArea.BorderColor = Color.Black
            ChartControl1.BorderAppearance.BaseColor = Color.Black
            ' Add zooming capability to chart
            ChartControl1.EnableXZooming = True
            ChartControl1.EnableYZooming = True
            ' Zoom is on for both axes and driven by mouse action, letting users spread out dense
            ' clusters on the log scales.
            ChartControl1.ZoomType = Syncfusion.Windows.Forms.Chart.ZoomType.ZoomMode
            'Set the minimum distance a user can zoom in
            ChartControl1.ZoomOutIncrement = 0.001
            ChartControl1.MouseAction = Syncfusion.Windows.Forms.Chart.ChartMouseAction.Zoom
            ChartControl1.PrimaryXAxis.ZoomActions = Syncfusion.Windows.Forms.Chart.ChartZoomingAction.Zoom
            ChartControl1.PrimaryYAxis.ZoomActions = Syncfusion.Windows.Forms.Chart.ChartZoomingAction.Zoom

            ' Determine how to show minor gridlines as the user zooms in
            ChartControl1.PrimaryXAxis.DrawMinorGrid = True
            ' Minor grid lines are drawn on the X axis only, ten small ticks per interval, so they
            ' fill in as the user zooms.
            ChartControl1.PrimaryXAxis.MinorGridLineType.DashStyle = Drawing2D.DashStyle.Dash
            ChartControl1.PrimaryXAxis.MinorGridLineType.Width = 0.1
            ChartControl1.PrimaryXAxis.MinorGridLineType.ForeColor = Color.Gray
            ChartControl1.PrimaryXAxis.SmallTicksPerInterval = 10
            ChartControl1.ShowToolbarInImage = False

        Catch ex As Exception
            FormatError(ex, " While Loading Chart Data", False, 0)

        End Try

    End Sub

    ''' <summary>
    ''' ConfigureForm sets the menu item's check from this flag, and the click handler sets the flag
    ''' from the check, so each click updates state in one direction only.
    ''' </summary>
    Dim ToolBarVisible = True '// needed to stop stack overflow
#Region "Put all formatting in a procedure"

    ''' <summary>
    ''' The order matters: the form is sized from saved settings, then the toolbar is applied, then
    ''' the data is loaded. The cursor is reset afterwards even when LoadData closed the form on an
    ''' empty result.
    ''' </summary>
    Private Sub sfPrecisionGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WaitCursor()

        ' Width and height fall back to 500 when no saved size exists in the definition file.
        Dim ObjIniFile As New IniFile(CurrentDBDefFile)

        Me.Width = CInt(ObjIniFile.GetInteger("Defaults", "sfPrecisionXSize", 500))
        Me.Height = CInt(ObjIniFile.GetInteger("Defaults", "sfPrecisionYSize", 500))

        ConfigureForm()

        LoadData()

        DefaultCursor1()

    End Sub

    Private Sub ConfigureForm()
        ' Applies the stored flag to both the chart toolbar and the menu check, then repaints the
        ' chart.
        If ToolBarVisible = True Then
            ChartControl1.ToolBar.Show()
            HideToolbarToolStripMenuItem.Checked = True
        Else
            ChartControl1.ToolBar.Hide()
            HideToolbarToolStripMenuItem.Checked = False
        End If
        ChartControl1.Invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' Copies the menu item's current check state into ToolBarVisible and reapplies it through
    ''' ConfigureForm.
    ''' </summary>
    Private Sub HideToolbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolbarToolStripMenuItem.Click

        If HideToolbarToolStripMenuItem.Checked = True Then

            ToolBarVisible = True

        Else
            ToolBarVisible = False

        End If

        ConfigureForm()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing raises FormClosing, which saves the window size.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the current size under the keys the Load handler reads, so the next precision chart
    ''' opens at this size. This also runs when LoadData closes the form on an empty result.
    ''' </summary>
    Private Sub sfPrecisionGraph_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ObjIniFile As New IniFile(CurrentDBDefFile)
        ObjIniFile.WriteInteger("Defaults", "sfPrecisionXSize", CInt(Me.Width))
        ObjIniFile.WriteInteger("Defaults", "sfPrecisionYSize", CInt(Me.Height))

    End Sub

End Class
